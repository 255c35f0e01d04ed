Imports System.Threading
Imports DORLALIN
Imports DORLALIN.HS_PCDMIS

' The jobs that end the program (End) run in a process of their own: the real program for its
' start, else this assembly, which starts the main form right behind the licence check.
Friend Module ChildProcess
    Sub Main(args As String())
        Dim page As MainPage = Nothing
        OnUi(Sub() page = StartMainPage())
        Select Case args(0)
            Case "exit"
                CUSTOMER.HOME_X = 33
                ' The main form runs in an application context, as in the program, so message boxes are
                ' owned by it. With the Word output chosen and no results file, option 4 shows LANG(9050).
                OnUi(Sub()
                         page.BeginInvoke(Sub()
                                              page.OptionChk(0).Checked = True
                                              MESS_FILE_F = ""
                                              page.OptionChk(4).Checked = True
                                              page.ExitMenu.PerformClick()
                                          End Sub)
                         Application.Run(New ApplicationContext(page))
                     End Sub, {DialogResult.OK}, Function(f)
                                                     CType(f, STARTUP_DLG).Enable_WORD.Checked = True
                                                     CType(f, STARTUP_DLG).OKButton.PerformClick()
                                                     Return True
                                                 End Function)
            Case "hasp"
                RegisterWindow("#32770", "HASP Protection System")
                Thread.Sleep(Timeout.Infinite)
        End Select
    End Sub
End Module

Public Class ChildProcessTests
    Implements IDisposable

    ' The child's PC-DMIS outlives it.
    Public Sub Dispose() Implements IDisposable.Dispose
        ClosePcdmis()
    End Sub

    ' Starts the program (with MONO_IOMAP from this process), presses Enter on each message box
    ' titled DORLALIN (DORLALIN.Tests in the tests' own process) until it goes, and returns how
    ' many boxes it answered before the process ended, and its exit code in exitCode.
    Private Shared Function AnswerUntilEnd(program As String, arguments As String, Optional ByRef exitCode As Integer = 0) As Integer
        Dim child As Process = Process.Start(New ProcessStartInfo("mono", program & " " & arguments) With {.UseShellExecute = False, .WorkingDirectory = ROOT_DIR})
        Dim answered As New HashSet(Of String)
        Dim giveUp As Date = Now.AddSeconds(90)
        While Not child.HasExited AndAlso Now < giveUp
            Dim search As Process = Process.Start(New ProcessStartInfo("xdotool", "search --onlyvisible --name ^DORLALIN(.Tests)?$") With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Dim box As String = search.StandardOutput.ReadToEnd().Split(ChrW(10))(0)
            If box <> "" Then
                answered.Add(box)
                Process.Start(New ProcessStartInfo("xdotool", "windowfocus " & box & " key Return") With {.UseShellExecute = False}).WaitForExit()
            End If
            child.WaitForExit(500)
        End While
        child.WaitForExit(5000)
        Dim ended As Boolean = child.HasExited
        If Not ended Then child.Kill()
        Assert.True(ended)
        exitCode = child.ExitCode
        Return answered.Count
    End Function

    <Fact>
    Public Sub StartEndsAtTheLicenceCheckAfterTheRestartLimitIsSet()
        BeforeLicenceCheck()
        Dim exitCode As Integer = -1
        Assert.Equal(1, AnswerUntilEnd(ROOT_DIR & "DORLALIN.exe", "", exitCode))
        Assert.Equal(0, exitCode)
        Assert.Equal(2, AnswerUntilEnd(ROOT_DIR & "DORLALIN.exe", "7000 -f n", exitCode))
        Assert.Equal(0, exitCode)
    End Sub

    <Fact>
    Public Sub ExitSavesTheConfigurationAndClosesPcdmis()
        BeforeLicenceCheck()
        Dim config As String = ROOT_DIR & "Customer/CMM.CFG"
        Dim saved As String = File.ReadAllText(config)
        Dim exitCode As Integer = -1
        Try
            AnswerUntilEnd(ROOT_DIR & "DORLALIN.Tests.exe", "exit", exitCode)
            Assert.Equal(0, exitCode)
            Assert.Equal("33", HS_OfficeFunctions.GetValueFromFile("HOME", "X_VAL", config))
        Finally
            File.WriteAllText(config, saved)
        End Try
        WaitUntil(Function() Process.GetProcessesByName("PCDLRN").Length = 0)
        Assert.Empty(Process.GetProcessesByName("PCDLRN"))
    End Sub

    <Fact>
    Public Sub HaspDialogEndsTheProgramOnceTheWatchRuns()
        ' This process's own watch would see the child's dialog too.
        iWatch = Nothing
        BeforeLicenceCheck()
        Assert.InRange(AnswerUntilEnd(ROOT_DIR & "DORLALIN.Tests.exe", "hasp"), 1, 2)
    End Sub
End Class
