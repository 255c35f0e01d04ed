Imports System.Collections.Concurrent
Imports System.Reflection
Imports System.Threading
Imports DORLALIN

' The tests begin right behind the licence check: MainPage_Load's lines before the check, then the
' sub that Load calls once the check has answered. Load itself would run the check, which ends the
' program here. The program's forms live on one thread, as they do in the program.
Friend Module Session
    Public ReadOnly Cell As String = Path.Combine(Path.GetTempPath(), "dorlalin-cell")
    Private ReadOnly Work As New BlockingCollection(Of Action)
    Private m_UiThread As Thread

    Sub BeforeLicenceCheck()
        HS_GLOBAL.MATRIX_ENHANCED = True
        Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-GB")
        HS_PCDMIS.ROOT_DIR = HS_PCDMIS.GetAppPath
        HS_PCDMIS.ComputerName = "\\" & HS_PCDMIS.GetMyComputerName() & "\"
        EDM_Languages.DefineLanguage()
    End Sub

    ' The cell's folders, emptied: ex (exchange), off (offsets), rep (reports), prg (programs).
    Function CellFolder(name As String) As String
        Return Path.Combine(Cell, name) & Path.DirectorySeparatorChar
    End Function

    Function StartMainPage() As MainPage
        If Directory.Exists(Cell) Then Directory.Delete(Cell, True)
        For Each name As String In {"ex", "off", "rep", "prg"}
            Directory.CreateDirectory(CellFolder(name))
        Next
        BeforeLicenceCheck()
        With DORLALIN.My.MySettings.Default
            .ChangeVersionRequest = False : .PCD_Version = "2019.2.0.0" : .PCD_Folder = HS_PCDMIS.ROOT_DIR
            .DataExchangeFolder = CellFolder("ex") : .OffsetsFolder = CellFolder("off") : .ReportsFolder = CellFolder("rep")
            .SkipXLS_output = False : .AlwaysCheck_SPH = False : .QualityCheck_PCD = True : .DefPark = True
        End With
        Microsoft.Win32.Registry.SetValue("HKEY_CURRENT_USER\DORLALIN\Options", "PDFDirectory", CellFolder("rep"))
        Dim page As MainPage = DORLALIN.My.MyProject.Forms.MainPage
        Dim load As MethodInfo = GetType(MainPage).GetMethod("MainPage_Load", BindingFlags.NonPublic Or BindingFlags.Instance)
        GetType(Windows.Forms.Form).GetEvent("Load").RemoveEventHandler(page, [Delegate].CreateDelegate(GetType(EventHandler), page, load))
        page.LoadAfterLicenceCheck()
        Return page
    End Function

    ' Runs the action on the thread that owns the program's forms.
    Sub OnUi(action As Action)
        If m_UiThread Is Nothing Then
            m_UiThread = New Thread(Sub()
                                        For Each item As Action In Work.GetConsumingEnumerable()
                                            item()
                                        Next
                                    End Sub) With {.IsBackground = True}
            m_UiThread.SetApartmentState(ApartmentState.STA)
            m_UiThread.Start()
        End If
        Dim failure As Exception = Nothing
        Using done As New ManualResetEventSlim()
            Work.Add(Sub()
                         Try
                             action()
                         Catch ex As Exception
                             failure = ex
                         End Try
                         done.Set()
                     End Sub)
            done.Wait()
        End Using
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    Function Program(ParamArray lines As String()) As String
        Dim file As String = Path.Combine(Path.GetTempPath(), "test-" & Guid.NewGuid().ToString("N") & ".PRG")
        IO.File.WriteAllLines(file, lines)
        Return file
    End Function

    Sub WaitUntil(condition As Func(Of Boolean), Optional seconds As Integer = 20)
        Dim giveUp As Date = Now.AddSeconds(seconds)
        While Not condition() AndAlso Now < giveUp
            Thread.Sleep(50)
        End While
    End Sub

    Sub ClosePcdmis()
        Try
            HS_OfficeFunctions.ClosePCDMIS()
        Catch ex As InvalidOperationException
            ' KillProcessNet reads every process; one that ended meanwhile throws. Try once more.
            HS_OfficeFunctions.ClosePCDMIS()
        End Try
        WaitUntil(Function() Not HS_OfficeFunctions.DetectPCDMIS())
    End Sub
End Module
