Imports System.Threading
Imports ClosedXML.Excel
Imports DORLALIN
Imports DORLALIN.HS_PCDMIS

' The cell request loop (option 2) as a cell controller uses it: each request is written into
' EXDIR\CMM_CMD.TXT from another thread, its answer files are read, and CMM_BREAK ends the loop.
Public Class LoopTests
    Implements IDisposable

    Private m_Page As MainPage
    ''' <summary>
    ''' Job writes this block at the top of every part program, ahead of the test's own lines.
    ''' </summary>
    Private Shared ReadOnly ParamBlock As String() = {"LABEL|PARAM", "COMMENT||DORLALIN parameters", "ASSIGN||PAM|""x""", "ASSIGN||COMM|""y""", "LABEL|END_PARAM"}

    Public Sub New()
        ' xUnit builds a new instance for each test, so every test starts its own main page.
        OnUi(Sub() m_Page = StartMainPage())
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ClosePcdmis()
    End Sub

    ' A part program in the cell's program folder, named in requests with backslashes as on Windows.
    Private Shared Function Job(name As String, ParamArray lines As String()) As String
        IO.File.WriteAllLines(CellFolder("prg") & name, ParamBlock.Concat(lines))
        ' The file is written with this machine's separators, but requests carry Windows paths: a
        ' folder /x/prg/ and P100_ELE.PRG give \x\prg\P100_ELE.PRG.
        Return (CellFolder("prg") & name).Replace("/"c, "\"c)
    End Function

    Private Function Exchange(ParamArray requests As String()()) As List(Of Dictionary(Of String, String))
        ' Going by the tests, each inner array gives the answer file's name first and the request
        ' lines after it, and one dictionary of answer keys comes back per request, in the same
        ' order.
        Return Session.Exchange(m_Page, requests)
    End Function

    ' The sheets of a report the answer names, each as its used cells' text by address.
    Private Shared Function Workbook(answered As String) As Dictionary(Of String, Dictionary(Of String, String))
        ' Only the file name of the answered path is kept, because the answer holds a Windows
        ' path; the workbook is looked up in the cell's rep folder.
        Using book As New XLWorkbook(New MemoryStream(File.ReadAllBytes(CellFolder("rep") & Path.GetFileName(answered))))
            ' Cells are keyed by their relative address, so a test reads a cell as "C16".
            Return book.Worksheets.ToDictionary(Function(sheet) sheet.Name, Function(sheet) sheet.CellsUsed().ToDictionary(Function(c) c.Address.ToStringRelative(), Function(c) c.GetString()))
        End Using
    End Function

    <Fact>
    Public Sub StatusAndRefusedRequestsAreAnswered()
        ' Four requests: a status request, one without a REQUEST line, a CMM_GO without a JOB, and
        ' a CMM_GO naming a program that does not exist.
        Dim a = Exchange({"CMM_RES.TXT", "REQUEST=CMM_STATUS"}, {"CMM_ACK.TXT", "JOB=X.PRG"}, {"CMM_ACK.TXT", "REQUEST=CMM_GO", "OFFSETS=x"},
                         {"CMM_RES.TXT", "REQUEST=CMM_GO", "JOB=" & CellFolder("prg").Replace("/"c, "\"c) & "NONE_ELE.PRG", "OFFSETS=x"})
        Assert.Equal({"CMM_ACK_OK", "CMM_READY"}, {a(0)("ACK"), a(0)("STATUS")})
        Assert.Equal("CMM_ACK_ERR", a(1)("ACK"))
        Assert.Equal("CMM_ACK_ERR", a(2)("ACK"))
        ' The unknown program is still acknowledged; only RESULT reports it as not found, and the
        ' loop stays ready.
        Assert.Equal({"CMM_ACK_OK", "CMM_PRG_NFD", "CMM_READY"}, {a(3)("ACK"), a(3)("RESULT"), a(3)("STATUS")})
    End Sub

    <Fact>
    Public Sub HomeRequestRunsTheParkingProgram()
        ' HOME needs no JOB line; the answer names the parking program it ran.
        Dim a = Exchange({"CMM_END.TXT", "REQUEST=CMM_HOME"})(0)
        Assert.Equal({"CMM_ACK_OK", "CMM_PRG_OK", "CMM_PART_OK"}, {a("ACK"), a("RESULT"), a("PARTCHECK")})
        Assert.EndsWith("STANDARD\HOME_ParkingBridge.PRG", a("JOB"))
    End Sub

    <Fact>
    Public Sub StopEndsTheWaitForRequests()
        Dim stopped As Boolean
        WhileOperatorClicks(Sub()
                                XClick(m_Page.OptionImg(2))
                                WaitUntil(Function() ActiveOption = 2)
                                XClick(m_Page.StopButton)
                                ' After the short wait, a loop that did not stop on the button is
                                ' ended through CMM_BREAK, so the test fails at the assert rather
                                ' than leaving the loop running.
                                WaitUntil(Function() ActiveOption = 99, 10)
                                stopped = ActiveOption = 99
                                ' Else the cell ends the loop.
                                If Not stopped Then File.WriteAllText(CellFolder("ex") & "CMM_CMD.TXT", "REQUEST=CMM_BREAK")
                                WaitUntil(Function() ActiveOption = 99)
                            End Sub)
        Assert.True(stopped)
        Assert.False(WaitingLoopIsActive)
    End Sub

    <Fact>
    Public Sub AlignmentJobChecksTheSphereFirstAndRereadsTheReferenceSystem()
        ' The sphere check is forced on and its data file deleted before the first alignment job.
        DORLALIN.My.MySettings.Default.AlwaysCheck_SPH = True
        File.Delete(ROOT_DIR & "Customer/CMM_SPHERE.DAT")
        Dim a = Exchange({"CMM_END.TXT", "REQUEST=CMM_GO", "JOB=" & Job("P400_ALN.PRG", "LOADPROBE||PROBE_A"), "OFFSETS=x"})(0)
        Assert.Equal("CMM_PRG_OK", a("RESULT"))
        Assert.Equal(250.002, CUSTOMER.CMMX)
        ' The job's probe command is copied into the update program, and the active holder into
        ' the reference system program.
        Assert.Contains("LOADPROBE||PROBE_A", File.ReadAllLines(ROOT_DIR & "STANDARD/CMM_UPDATE.PRG"))
        Assert.Contains("ASSIGN||HOLDER| " & ActiveHolder, File.ReadAllLines(ROOT_DIR & "STANDARD/GET_REFSYS_DATA.PRG"))
        ' A program that loads no probe, and a sphere program without its probe command.
        a = Exchange({"CMM_END.TXT", "REQUEST=CMM_GO", "JOB=" & Job("P410_ALN.PRG", "COMMENT||no probe"), "OFFSETS=x"})(0)
        Assert.Equal("CMM_PRG_OK", a("RESULT"))
        Dim update As String = ROOT_DIR & "STANDARD/CMM_UPDATE.PRG"
        Dim saved As String() = File.ReadAllLines(update)
        Try
            ' Without its PROBE lines the update program brings one message box, answered OK;
            ' Finally puts the file back for later tests.
            File.WriteAllLines(update, saved.Where(Function(l) Not l.Contains("PROBE")))
            a = Session.Exchange(m_Page, {DialogResult.OK}, {"CMM_END.TXT", "REQUEST=CMM_GO", "JOB=" & Job("P420_ALN.PRG", "LOADPROBE||PROBE_A"), "OFFSETS=x"})(0)
        Finally
            File.WriteAllLines(update, saved)
        End Try
        Assert.Equal("CMM_PRG_OK", a("RESULT"))
        ' Shown holds the boxes that came up, so exactly one box is expected across this test.
        Assert.Single(Shown)
    End Sub

    <Fact>
    Public Sub ElectrodeJobWritesOffsetsAndReports()
        Dim target As String = CellFolder("off") & "OFFSET.TXT"
        Dim a = Exchange({"CMM_END.TXT", "REQUEST=CMM_GO", "PALLETPOSITION=1", "OFFSETS=" & target.Replace("/"c, "\"c),
                          "JOB=" & Job("P100_ELE.PRG", "LABEL|PROCESS", "LABEL|EDM_1", "DIM|LOC1|1000|CIR1||0|0|0|0", "DIM||1002|CIR1||10|0.02|0.02|10.012",
                                       "DIM||1001|||0|0|0|0", "LABEL|EDM_END", "FILE||{PAM}\TEMP\DATA_MEAS.DAT|0.012\n-0.005\n0\n0\n0\n0.25\n")})(0)
        Assert.Equal({"CMM_PRG_OK", "CMM_PART_OK"}, {a("RESULT"), a("PARTCHECK")})
        Assert.Equal(target.Replace("/"c, "\"c), a("OFFSETS"))
        ' The six values come back with four decimals: 0.012 is written as X=0.0120 and 0.25 as
        ' C=0.2500.
        Assert.Equal("[OFFSETS] X=0.0120 Y=-0.0050 Z=0.0000 A=0.0000 B=0.0000 C=0.2500", String.Join(" ", File.ReadAllLines(target)))
        Dim report As String = Path.GetFileName(a("FILE1"))
        Assert.Matches("^P100_.*\.TXT$", report)
        ' Substring(5, Length - 9) drops "P100_" (5 characters) and ".TXT" (4): P100_ABC.TXT, 12
        ' long, gives ABC, hence P100_F_ABC.XLS.
        Assert.Equal("P100_F_" & report.Substring(5, report.Length - 9) & ".XLS", Path.GetFileName(a("FILE2")))
        ' Each report is kept both in the cell's rep folder and in a TEMP folder named after the
        ' day, as MMM_dd_yyyy.
        Dim dated As String = ROOT_DIR & "TEMP/" & Today.ToString("MMM_dd_yyyy") & "/"
        For Each name As String In {report, Path.GetFileName(a("FILE2"))}
            Assert.True(File.Exists(CellFolder("rep") & name), name)
            Assert.True(File.Exists(dated & name), name)
        Next
        Assert.Contains("[EDM_1]", File.ReadAllText(CellFolder("rep") & report))
    End Sub

    <Fact>
    Public Sub WorkpieceJobOnAllPositionsLeavesOutAnUnmeasuredOne()
        Dim target As String = CellFolder("off") & "OFF_WKP.TXT"
        Dim a = Exchange({"CMM_END.TXT", "REQUEST=CMM_GO", "OFFSETS=" & target.Replace("/"c, "\"c),
                          "JOB=" & Job("P200_WKP.PRG", "LABEL|PROCESS", "LABEL|EDM_1", "DIM|D1|1002|P1||10|0.02|0.02|10.005", "LABEL|EDM_2", "DIM|D2|1002|P2||10|0.02|0.02|10.01",
                                       "LABEL|EDM_3", "DIM|D3|1002|P3||10|0.02|0.02|9.99", "LABEL|EDM_END",
                                       "FILE||{PAM}\TEMP\DATA_MEAS.DAT|0.005\n0\n0\n0\n0\n0\n999\n0\n0\n0\n0\n0\n-0.01\n0\n0\n0\n0\n0\n")})(0)
        Assert.Equal({"CMM_PRG_OK", "CMM_PART_OK", "CMM_PART_OK"}, {a("RESULT"), a("PARTCHECK"), a("PARTCHECK3")})
        ' The unmeasured second slot gets no PARTCHECK2, no offsets section and no sheet, while
        ' slots 1 and 3 keep their own numbers.
        Assert.False(a.ContainsKey("PARTCHECK2"))
        Dim sections = File.ReadAllLines(target).Where(Function(l) l.StartsWith("[")).ToArray()
        Assert.Equal({"[OFFSETS]", "[OFFSETS3]"}, sections)
        ' Each measured slot's sheet holds its own dimensions and offsets.
        Dim report = Workbook(a("FILE2"))
        Assert.Equal({"OFFSETS_1_1", "OFFSETS_3_1"}, report.Keys.ToArray())
        Assert.Equal({"P1", "0.005"}, {report("OFFSETS_1_1")("C16"), report("OFFSETS_1_1")("B23")})
        ' Each sheet holds its own slot's feature in C16 and its own X offset in B23: 0.005 for
        ' slot 1, -0.01 for slot 3.
        Assert.Equal({"P3", "-0.01"}, {report("OFFSETS_3_1")("C16"), report("OFFSETS_3_1")("B23")})
    End Sub

    <Fact>
    Public Sub QualityJobFromDimensionsGivesEachPositionItsStatus()
        Dim a = Exchange({"CMM_END.TXT", "REQUEST=CMM_GO", "OFFSETS=x",
                          "JOB=" & Job("P300_QUA.PRG", "LABEL|PROCESS", "LABEL|WKP_1", "DIM|D1|1005|H1||8|0.02|0.02|8.004", "LABEL|WKP_2", "DIM|D2|1005|H2||8|0.02|0.02|8.03",
                                       "LABEL|WKP_3", "DIM|D3|1005|H3||8|0.02|0.02|7.97", "LABEL|WKP_END",
                                       "FILE||{PAM}\TEMP\DATA_MEAS.DAT|1\n1\n0\n0\n0\n0\n2\n2\n0\n0\n0\n0\n3\n3\n0\n0\n0\n0\n")})(0)
        Assert.Equal({"CMM_PRG_OK", "CMM_PART_OK", "CMM_PART_RWK", "CMM_PART_ERR"}, {a("RESULT"), a("PARTCHECK"), a("PARTCHECK2"), a("PARTCHECK3")})
        Assert.Matches("P300_Q_.*\.XLS$", a("FILE2"))
        ' Each serial's workbook holds its own position's dimensions.
        For Each serial As String In {"1", "2", "3"}
            ' Each serial has a workbook of its own, named serial.XLS, with a sheet
            ' QUALITY_serial_1.
            Assert.Equal("H" & serial, Workbook(serial & ".XLS")("QUALITY_" & serial & "_1")("C16"))
        Next
        OnUi(Sub() Assert.True(m_Page.PartStatusImg.Visible))
    End Sub

    <Fact>
    Public Sub QualityJobFromTheReportFile()
        ' With QualityCheck_PCD off, the job's statuses are taken from REPORT_FILE.DAT and not
        ' from the program's dimensions.
        DORLALIN.My.MySettings.Default.QualityCheck_PCD = False
        Dim a = Exchange({"CMM_END.TXT", "REQUEST=CMM_GO", "OFFSETS=x",
                          "JOB=" & Job("P310_QUA.PRG", "FILE||{PAM}\TEMP\DATA_MEAS.DAT|1\n1\n0\n0\n0\n0\n2\n2\n0\n0\n0\n0\n",
                                       "FILE||{PAM}\TEMP\PALLET_FILE.DAT|[PALLET]\nPALLETPOSITION=2\n",
                                       "FILE||{PAM}\TEMP\REPORT_FILE.DAT|1,8,8.004,0.02,0.02,0.004,0\n2,8,7.95,0.02,0.02,-0.05,-0.03\n")})(0)
        Assert.Equal({"CMM_PRG_OK", "CMM_PART_OK", "CMM_PART_ERR"}, {a("RESULT"), a("PARTCHECK"), a("PARTCHECK2")})
        ' A pallet file that gives no number fails the evaluation.
        a = Session.Exchange(m_Page, {DialogResult.OK}, {"CMM_END.TXT", "REQUEST=CMM_GO", "OFFSETS=x",
                          "JOB=" & Job("P320_QUA.PRG", "FILE||{PAM}\TEMP\DATA_MEAS.DAT|1\n1\n0\n0\n0\n0\n", "FILE||{PAM}\TEMP\PALLET_FILE.DAT|[PALLET]\nPALLETPOSITION=two\n")})(0)
        Assert.Equal("CMM_PRG_ERR", a("RESULT"))
    End Sub

    <Fact>
    Public Sub CancelledJobAnswersErrorAndTheLoopGoesOn()
        Dim program As String = Job("P500_ANY.PRG", "CANCEL|STOP")
        ' CANCEL|STOP cancels the run; the status request after it shows the loop still answers.
        Dim a = Exchange({"CMM_END.TXT", "REQUEST=CMM_GO", "JOB=" & program, "OFFSETS=x"}, {"CMM_RES.TXT", "REQUEST=CMM_STATUS"})
        Assert.Equal("CMM_PRG_ERR", a(0)("RESULT"))
        Assert.Equal(EDM_Languages.LANG(2113) & " : " & program & " " & EDM_Languages.LANG(2114), a(0)("MESSAGE"))
        Assert.Equal("CMM_READY", a(1)("STATUS"))
    End Sub

    <Fact>
    Public Sub JobWithoutUsableDataOrWithoutPcdmisAnswersError()
        ' The cut holds no dimensions and the program writes no measured data, which gives the
        ' message LANG(2116).
        Dim program As String = Job("P600_ELE.PRG", "LABEL|PROCESS", "LABEL|EDM_1", "LABEL|EDM_END")
        Dim a = Exchange({"CMM_END.TXT", "REQUEST=CMM_GO", "JOB=" & program, "OFFSETS=x"})(0)
        Assert.Equal("CMM_PRG_ERR", a("RESULT"))
        Assert.StartsWith(EDM_Languages.LANG(2116), a("MESSAGE"))
        ' Data that is no number, and data of unmeasured cuts only, which give no offsets (here
        ' without the Excel report).
        Dim cut As String() = {"LABEL|PROCESS", "LABEL|EDM_1", "DIM||1002|C1||10|0.02|0.02|10.01", "LABEL|EDM_END"}
        a = Session.Exchange(m_Page, {DialogResult.OK}, {"CMM_END.TXT", "REQUEST=CMM_GO", "OFFSETS=x",
                     "JOB=" & Job("P610_ELE.PRG", cut.Concat({"FILE||{PAM}\TEMP\DATA_MEAS.DAT|0.0l2\n0\n0\n0\n0\n0\n"}).ToArray())})(0)
        Assert.Equal("CMM_PRG_ERR", a("RESULT"))
        SkipXLS = True
        a = Session.Exchange(m_Page, {DialogResult.OK}, {"CMM_END.TXT", "REQUEST=CMM_GO", "OFFSETS=x",
                     "JOB=" & Job("P620_ELE.PRG", cut.Concat({"FILE||{PAM}\TEMP\DATA_MEAS.DAT|999\n999\n999\n999\n999\n999\n"}).ToArray())})(0)
        Assert.Equal("CMM_PRG_ERR", a("RESULT"))
        Assert.EndsWith("MY_CMM_OFF.TXT doesn't exist!", a("MESSAGE"))
        ' With the CMM program closed, the same job fails with LANG(2110).
        ClosePcdmis()
        a = Exchange({"CMM_END.TXT", "REQUEST=CMM_GO", "JOB=" & program, "OFFSETS=x"})(0)
        Assert.Equal("CMM_PRG_ERR", a("RESULT"))
        Assert.StartsWith(EDM_Languages.LANG(2110), a("MESSAGE"))
    End Sub

    <Fact>
    Public Sub PcdmisIsRestartedWhenItsObjectsPassTheLimit()
        ' As MainPage_Load sets them from a first argument "2"; the stand-in process holds 3 handles.
        ReloadPCD = True : MaxObjects = 2
        Try
            Dim before As Integer = Process.GetProcessesByName("PCDLRN").Single().Id
            Dim a = Exchange({"CMM_END.TXT", "REQUEST=CMM_GO", "JOB=" & Job("P700_ANY.PRG", "COMMENT||move"), "OFFSETS=x"}, {"CMM_RES.TXT", "REQUEST=CMM_STATUS"})
            Assert.Equal("CMM_PRG_OK", a(0)("RESULT"))
            Assert.Equal("CMM_READY", a(1)("STATUS"))
            ' The restart shows as a new process id for the single PCDLRN process.
            Assert.NotEqual(before, Process.GetProcessesByName("PCDLRN").Single().Id)
        Finally
            ReloadPCD = False
        End Try
    End Sub
End Class
