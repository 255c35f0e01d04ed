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
    Private m_Page As MainPage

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
        For Each value In {("PDFDirectory", CObj(CellFolder("rep"))), ("PCD_LastStatus", CObj(1)), ("CMM_LastStatus", CObj(1))}
            Microsoft.Win32.Registry.SetValue("HKEY_CURRENT_USER\DORLALIN\Options", value.Item1, value.Item2)
        Next
        Shown.Clear()
        Dim page As MainPage = DORLALIN.My.MyProject.Forms.MainPage
        Dim load As MethodInfo = GetType(MainPage).GetMethod("MainPage_Load", BindingFlags.NonPublic Or BindingFlags.Instance)
        GetType(Form).GetEvent("Load").RemoveEventHandler(page, [Delegate].CreateDelegate(GetType(EventHandler), page, load))
        page.LoadAfterLicenceCheck()
        m_Page = page
        Return page
    End Function

    ' Runs the action on the thread that owns the program's forms.
    Private Sub RunOnUiThread(action As Action)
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

    ' What the message boxes said while OnUi answered them.
    Public ReadOnly Shown As New List(Of String)

    ' Runs the action on the UI thread while a timer there answers what the program shows: each
    ' message box in turn gets the next of replies (one more fails the action); any other form
    ' besides the main form is handed to onForm, again on later ticks until it returns True.
    Sub OnUi(action As Action, Optional replies As DialogResult() = Nothing, Optional onForm As Func(Of Form, Boolean) = Nothing)
        RunOnUiThread(Sub()
                 Dim answers As New Queue(Of DialogResult)(If(replies, {}))
                 Dim handled As New HashSet(Of Form)
                 ' A form is answered from its second tick on, once its Load and Activated have run.
                 Dim seen As New HashSet(Of Form)
                 Dim failure As Exception = Nothing
                 Dim timer As New Windows.Forms.Timer With {.Interval = 200}
                 AddHandler timer.Tick,
                     Sub()
                         For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                             If Not f.Visible OrElse handled.Contains(f) OrElse TypeOf f Is MainPage OrElse failure IsNot Nothing Then Continue For
                             If seen.Add(f) Then Continue For
                             handled.Add(f)
                             If f.GetType().Name = "MessageBoxForm" Then
                                 Shown.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                                 If answers.Count = 0 Then failure = New Exception("Unexpected message: " & Shown.Last())
                                 f.DialogResult = If(answers.Count = 0, DialogResult.OK, answers.Dequeue())
                             ElseIf onForm IsNot Nothing Then
                                 ' Outside the tick, so that dialogs the form opens get answered too.
                                 Dim form As Form = f
                                 form.BeginInvoke(Sub()
                                                      Try
                                                          If Not onForm(form) Then handled.Remove(form)
                                                      Catch ex As Exception
                                                          failure = ex
                                                      End Try
                                                  End Sub)
                             End If
                         Next
                     End Sub
                 timer.Start()
                 Try
                     action()
                 Finally
                     timer.Dispose()
                 End Try
                 If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
             End Sub)
    End Sub

    ' Runs the request loop (option 2) while a cell controller on another thread writes each
    ' request into EXDIR\CMM_CMD.TXT and then CMM_BREAK. Each request is the answer file to wait for, then the request's lines. Returns each request's
    ' answers: ACK, then the keys of CMM_RES.TXT and CMM_END.TXT.
    Function Exchange(page As MainPage, ParamArray requests As String()()) As List(Of Dictionary(Of String, String))
        Return Exchange(page, {}, requests)
    End Function

    ' As above, while the message boxes the jobs show get replies, as in OnUi.
    Function Exchange(page As MainPage, replies As DialogResult(), ParamArray requests As String()()) As List(Of Dictionary(Of String, String))
        Dim ex As String = CellFolder("ex")
        Dim answers As New List(Of Dictionary(Of String, String))
        Dim controller As New Thread(
            Sub()
                For Each request As String() In requests
                    For Each name As String In {"CMM_ACK.TXT", "CMM_RES.TXT", "CMM_END.TXT"}
                        File.Delete(ex & name)
                    Next
                    File.WriteAllLines(ex & "CMM_CMD.TMP", request.Skip(1))
                    File.Move(ex & "CMM_CMD.TMP", ex & "CMM_CMD.TXT")
                    WaitUntil(Function() File.Exists(ex & request(0)) AndAlso Not File.Exists(ex & "CMM_CMD.TXT"), 90)
                    Thread.Sleep(500)
                    Dim answer As New Dictionary(Of String, String)
                    For Each name As String In {"CMM_ACK.TXT", "CMM_RES.TXT", "CMM_END.TXT"}
                        If Not File.Exists(ex & name) Then Continue For
                        For Each line As String In File.ReadAllLines(ex & name).Where(Function(l) l.Trim() <> "")
                            If line.Contains("=") Then answer(line.Split("="c)(0)) = line.Substring(line.IndexOf("="c) + 1) Else If name = "CMM_ACK.TXT" Then answer("ACK") = line
                        Next
                    Next
                    answers.Add(answer)
                Next
                File.WriteAllText(ex & "CMM_CMD.TXT", "REQUEST=CMM_BREAK")
            End Sub)
        controller.Start()
        OnUi(Sub() page.OptionChk(2).Checked = True, replies)
        controller.Join()
        Assert.Equal(99, HS_PCDMIS.ActiveOption)
        Return answers
    End Function

    ' Runs the operator's clicks on a thread of their own while the forms' thread goes on with the
    ' program, and returns once they are done. Message boxes get replies, as in OnUi.
    Sub WhileOperatorClicks(clicks As Action, Optional replies As DialogResult() = Nothing)
        Dim failure As Exception = Nothing
        Dim operatorThread As New Thread(Sub()
                                              Try
                                                  clicks()
                                              Catch ex As Exception
                                                  failure = ex
                                              End Try
                                          End Sub)
        operatorThread.Start()
        OnUi(Sub()
                 While operatorThread.IsAlive
                     Application.DoEvents()
                     Thread.Sleep(20)
                 End While
             End Sub, replies)
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    ' Reads or does something on the forms' thread, from the operator's.
    Function OnForms(Of T)(read As Func(Of T)) As T
        Return CType(m_Page.Invoke(read), T)
    End Function

    ' A real mouse click on the control's middle, through the X server, from the operator's thread.
    Sub XClick(control As Control)
        Dim middle As Drawing.Point = OnForms(Function() control.PointToScreen(New Drawing.Point(control.Width \ 2, control.Height \ 2)))
        Process.Start(New ProcessStartInfo("xdotool", "mousemove " & middle.X & " " & middle.Y & " click 1") With {.UseShellExecute = False}).WaitForExit()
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

    ' Ends the PC-DMIS stand-in's process, as a test's clean-up.
    Sub ClosePcdmis()
        For Each running As Process In Process.GetProcessesByName("PCDLRN")
            running.Kill()
        Next
        WaitUntil(Function() Not HS_OfficeFunctions.DetectPCDMIS())
    End Sub
End Module
