' Runs one requested measurement job and reports its outcome by writing INI entries into the
' command file MY_CMM_CMD, which is then renamed to CMM_END. ExecuteThisJob starts a helper
' process, can re-check the reference sphere, and picks a part-program runner by MyProg. It then
' writes the result, part checks, offsets and report file paths. RunPartProgram and GetRefsysData
' follow the same sequence: detect the measurement application, open a program into the shared
' PCD_PARTS, PCD_PART and PCD_CMDS objects, mark every command, execute through HappyEndExec,
' close, release the objects and quit. RunPartProgram sets PROG_NO, PART_ID and the report file
' names that ExecuteThisJob reads afterwards, so the runner must finish before those names are
' used. PP_Output writes six formatted offset values into MY_CMM_OFF.
Partial Module HS_MeasurementProcess
    Public Function ExecuteThisJob(ByRef MyProg As Short) As Boolean
        Dim Msg As String
        Dim execcmd As String
        ' CMM_CMD is passed to the helper as its argument; WinExec returns without waiting, so the
        ' job carries on while the helper runs.
        execcmd = ROOT_DIR & "\OPTION\WaitForRequest.EXE " & CMM_CMD
        Call WinExec(execcmd, 10)
        Dim DIFX, DIFY, DIFZ As Double
        Dim NEWX, NEWY, NEWZ As Double
        If My.Settings.AlwaysCheck_SPH Then
            ' The sphere position is saved before CHECK_REF so the differences afterwards show how
            ' far it moved; e.g. CMMX 100.000 before and 100.030 after, with a tolerance of 0.02,
            ' gives DIFX 0.030 and the warning.
            NEWX = CUSTOMER.CMMX : NEWY = CUSTOMER.CMMY : NEWZ = CUSTOMER.CMMZ
            CHECK_REF()
            DIFX = CUSTOMER.CMMX - NEWX
            DIFY = CUSTOMER.CMMY - NEWY
            DIFZ = CUSTOMER.CMMZ - NEWZ
            ' Each axis is tested on its own, and any one axis out of tolerance prints the
            ' message; the job is not stopped here.
            If Math.Abs(DIFX) > My.Settings.SPHERE_TOLERANCE Or _
               Math.Abs(DIFY) > My.Settings.SPHERE_TOLERANCE Or _
               Math.Abs(DIFZ) > My.Settings.SPHERE_TOLERANCE Then
                Msg = "Sphere position outside tolerance! Reference systems will be updated automatically" & vbCrLf
                Call PRINT_MSG(Msg)
            End If
        End If
        ' MyProg 0, 4 and 5 use the plain runner, 1 and 2 the offsets runner, and 3 the quality
        ' runner; any other value runs nothing and still reaches the OK result below.
        Select Case MyProg
            Case 0
                If Not RunPartProgram() Then GoTo Execution_Failed
            Case 1
                If Not RunPartProgramOffsets() Then GoTo Execution_Failed
            Case 2
                If Not RunPartProgramOffsets() Then GoTo Execution_Failed
            Case 3
                If Not RunPartProgramQuality() Then GoTo Execution_Failed
            Case 4
                If Not RunPartProgram() Then GoTo Execution_Failed
            Case 5
                If Not RunPartProgram() Then GoTo Execution_Failed
            Case Else
        End Select
        ' Reached only when the chosen runner returned True or no runner was called; every False
        ' return jumps past this to Execution_Failed.
        CMM_RESPONSE.Result = "CMM_PRG_OK"
        GoTo Execution_Completed
Execution_Failed:
        CMM_RESPONSE.Result = "CMM_PRG_ERR"
Execution_Completed:
        CMM_RESPONSE.STATUS = "CMM_READY"
        Dim MyKey As String
        Dim MySect, MyEntry As String
        ' HOME jobs always report PARTCHECK as CMM_PART_OK and write no per-position checks,
        ' offsets or protocol files.
        If UCase(MeasType) = "HOME" Then
            MySect = "DATA"
            MyEntry = "JOB"
            Call WritePrivateProfileString(MySect, MyEntry, CMM_RESPONSE.JOB, MY_CMM_CMD)
            MySect = "DATA"
            MyEntry = "RESULT"
            Call WritePrivateProfileString(MySect, MyEntry, CMM_RESPONSE.Result, MY_CMM_CMD)
            MySect = "DATA"
            MyEntry = "PARTCHECK"
            MyKey = "CMM_PART_OK"
            Call WritePrivateProfileString(MySect, MyEntry, MyKey, MY_CMM_CMD)
        Else
            MySect = "DATA"
            MyEntry = "JOB"
            Call WritePrivateProfileString(MySect, MyEntry, CMM_RESPONSE.JOB, MY_CMM_CMD)
            MySect = "DATA"
            MyEntry = "RESULT"
            Call WritePrivateProfileString(MySect, MyEntry, CMM_RESPONSE.Result, MY_CMM_CMD)
            If CMM_RESPONSE.Result = "CMM_PRG_OK" Then
                ' Index 1 always goes to PARTCHECK; for higher indices a numbered key such as
                ' PARTCHECK3 is used only when POSITION is "ALL", otherwise each nonempty entry
                ' rewrites the same PARTCHECK key, so the last one wins. Empty entries are skipped
                ' and element 0 is never read.
                For I = 1 To UBound(CMM_RESPONSE.PARTCHK)
                    If CMM_RESPONSE.PARTCHK(I) <> "" Then
                        Select Case I
                            Case 1
                                MySect = "DATA"
                                MyEntry = "PARTCHECK"
                                Call WritePrivateProfileString(MySect, MyEntry, CMM_RESPONSE.PARTCHK(I), MY_CMM_CMD)
                            Case Else
                                If CMM_RESPONSE.POSITION = "ALL" Then
                                    MyEntry = "PARTCHECK" & Trim(Str(I))
                                Else
                                    MyEntry = "PARTCHECK"
                                End If
                                MySect = "DATA"
                                Call WritePrivateProfileString(MySect, MyEntry, CMM_RESPONSE.PARTCHK(I), MY_CMM_CMD)
                        End Select
                    End If
                Next
            End If
            ' Only MyProg 1 and 2, the offset runs, report OffsetsFile; 3 to 5 report only the
            ' protocol files.
            If CMM_RESPONSE.Result = "CMM_PRG_OK" And MyProg > 0 Then
                If MyProg < 3 Then
                    Call WritePrivateProfileString("DATA", "OFFSETS", OffsetsFile, MY_CMM_CMD)
                End If
                Dim File_No As Short
                Dim MyFileKey As String
                Dim FpathFname As String
                Dim TODAY_DIR As String
                File_No = 1
                MyFileKey = "FILE" & Trim(Str(File_No))
                ' The folder name is the month abbreviation, day and year joined by underscores,
                ' the same pattern RunPartProgram uses for its backup folder.
                TODAY_DIR = ROOT_DIR & "TEMP\" & Today.Date.ToString("MMM" & "_" & "dd" & "_" & "yyyy")
                If Not IfFolderExists(TODAY_DIR) Then Call MkDir(TODAY_DIR)
                If SkipPDF Then
                    FpathFname = MESS_FILE_F
                    ' With Word output chosen the text report is the job's document.
                    Call CopyFile(MY_CMM_OUT, MESS_FILE_F)
                Else
                    FpathFname = MESS_FILE_PDF
                    If PDF_Printer Then
                    End If
                    ' MESS_FILE_PDF is renamed here to a .TXT name in the protocol folder,
                    ' replacing the .PDF name built by RunPartProgram. The output is copied both
                    ' to the dated TEMP folder and to the protocol folder, but only the protocol
                    ' copy is reported.
                    MESS_FILE_PDF = CMM_RESPONSE.PROTOCOL & PROG_NO & "_" & PART_ID & ".TXT"
                    bMESS_FILE_PDF = TODAY_DIR & "\" & PROG_NO & "_" & PART_ID & ".TXT"
                    FpathFname = MESS_FILE_PDF
                    PrintLine(dbfile, " TXT File created as " & MESS_FILE_PDF)
                    Call CopyFile(MY_CMM_OUT, bMESS_FILE_PDF)
                    Call CopyFile(MY_CMM_OUT, MESS_FILE_PDF)
                End If
                On Error GoTo 0
                MySect = "PROTOCOL"
                ' FILE1 always holds the main report. The Excel files get the next numbers only if
                ' they exist, so the keys stay contiguous; with just the Q workbook present it
                ' becomes FILE2.
                MyEntry = ComputerName & GetDrive(FpathFname)
                Call WritePrivateProfileString(MySect, MyFileKey, MyEntry, MY_CMM_CMD)
                If chk_if_exists(EXCEL_FILE_F) Then
                    File_No = File_No + 1
                    MyFileKey = "FILE" & Trim(Str(File_No))
                    FpathFname = EXCEL_FILE_F
                    MySect = "PROTOCOL"
                    MyEntry = ComputerName & GetDrive(FpathFname)
                    Call WritePrivateProfileString(MySect, MyFileKey, MyEntry, MY_CMM_CMD)
                End If
                If chk_if_exists(EXCEL_FILE_Q) Then
                    File_No = File_No + 1
                    MyFileKey = "FILE" & Trim(Str(File_No))
                    FpathFname = EXCEL_FILE_Q
                    MySect = "PROTOCOL"
                    MyEntry = ComputerName & GetDrive(FpathFname)
                    Call WritePrivateProfileString(MySect, MyFileKey, MyEntry, MY_CMM_CMD)
                End If
            End If
        End If
        ' The raw output is removed only after all copies above have been made from it.
        Call DeleteFile(MY_CMM_OUT)
        If CMM_RESPONSE.Result = "CMM_PRG_ERR" Then
            MySect = "DATA"
            MyEntry = "MESSAGE"
            Call WritePrivateProfileString(MySect, MyEntry, CMM_RESPONSE.MESSAGE, MY_CMM_CMD)
        End If
        ' An old CMM_END is removed so the rename can succeed; every INI write must come before
        ' the rename, because all of them target MY_CMM_CMD.
        If chk_if_exists(CMM_END) Then
            Call DeleteFile(CMM_END)
        End If
        Call RenameFile(MY_CMM_CMD, CMM_END)
        ' Clears the shared response so the next job starts without this job's result or part
        ' checks.
        Call InitCMM_RESPONSE()
    End Function
    Public Function RunPartProgram() As Boolean
        ' Times the whole run for GET_ALL_TIME and for the minimum-duration pause at the end.
        Dim SW As System.Diagnostics.Stopwatch = New System.Diagnostics.Stopwatch()
        SW.Start()
        ' Starts as success; only the detection and execution failure paths set it to False.
        RunPartProgram = True
        Dim MyFolder As String
        Dim Msg As String
        MainPage.ProgramNameText.Text = Obj_Messung.Prg_Full
        Dim PART_PROGRAM As String = Obj_Messung.Prg_Full
        ' HOME runs keep the existing names and only reopen message channel 4.
        If UCase(MeasType) = "HOME" Then
            FileClose(4)
            Call OPEN_MESSAGES()
        Else
            START_TIME = Now()
            MainPage.TIME_ON(0).Text = Format(Today, "dddd, MMM d yyyy")
            MainPage.TIME_ON(1).Text = Format(TimeOfDay, "HH:mm:ss")
            Obj_Messung.Prg_Path = GetPath(Obj_Messung.Prg_Full)
            Obj_Messung.Prg_Short = GetShortFileName(Obj_Messung.Prg_Full)
            ' Drops the last four characters of the short name, e.g. PART12.PRG becomes PART12;
            ' PART_ID adds the date and an HHmmss time, so names differ for runs started in
            ' different seconds.
            PROG_NO = Left(Obj_Messung.Prg_Short, Len(Obj_Messung.Prg_Short) - 4)
            PART_ID = Today.Date.ToString("MMM" & "_" & "dd" & "_" & "yyyy") & "_" & Format(TimeOfDay, "HHmmss")

            If CMM_RESPONSE.PROTOCOL = "" Then
                CMM_RESPONSE.PROTOCOL = PDFDIR
            End If
            ' All report names below are built by direct concatenation onto PROTOCOL, so the
            ' folder string must end in a separator.
            CMM_RESPONSE.PROTOCOL = PDFDIR
            EXCEL_FILE_F = CMM_RESPONSE.PROTOCOL & PROG_NO & "_F_" & PART_ID & ".XLSX"
            EXCEL_FILE_Q = CMM_RESPONSE.PROTOCOL & PROG_NO & "_Q_" & PART_ID & ".XLSX"
            MESS_FILE_F = CMM_RESPONSE.PROTOCOL & PROG_NO & "_" & PART_ID & ".DOC"
            MESS_FILE_PDF = CMM_RESPONSE.PROTOCOL & PROG_NO & "_" & PART_ID & ".PDF"

            ' The b-prefixed copies go into a dated subfolder next to the part program, created on
            ' first use.
            MyFolder = Obj_Messung.Prg_Path & Today.Date.ToString("MMM" & "_" & "dd" & "_" & "yyyy")

            If Not IfFolderExists(MyFolder) Then Call MkDir(MyFolder)
            bEXCEL_FILE_F = MyFolder & "\" & PROG_NO & "_F_" & PART_ID & ".XLSX"
            bEXCEL_FILE_Q = MyFolder & "\" & PROG_NO & "_Q_" & PART_ID & ".XLSX"

            bMESS_FILE_F = MyFolder & "\" & PROG_NO & "_" & PART_ID & ".DOC"
            bMESS_FILE_PDF = MyFolder & "\" & PROG_NO & "_" & PART_ID & ".PDF"

            ' Channel 4 is closed before OPEN_MESSAGES reopens it, and closed again once the run
            ' ends.
            FileClose(4)
            Call OPEN_MESSAGES()
            MainPage.SLMESS(1).Text = LANG(2103) & " " & HS_PCDMIS.Msg
            Call PRINT_MSG(HS_PCDMIS.Msg)
            Call DISPLAY_MSG(HS_PCDMIS.Msg)
        End If
        If Not DetectPCDMIS() Then
            MainPage.ERRORS.Text = LANG(2109)
            Msg = LANG(2110) & " : " & PART_PROGRAM & " " & LANG(2111) & vbCrLf
            Call PRINT_MSG(Msg)
            RunPartProgram = False
            CMM_RESPONSE.MESSAGE = Msg
        Else
            ' These shared objects are what HappyEndExec and InsertParameters work on, so they
            ' must be set before either is called.
            APP_PCDMIS.Visible = My.Settings.PCD_AlwaysVisible
            PCD_PARTS = APP_PCDMIS.PartPrograms
            PCD_PART = PCD_PARTS.Open(Obj_Messung.Prg_Full, CMM_NAME)
            PCD_CMDS = PCD_PART.Commands
            If UCase(MeasType) = "HOME" Then
            Else
                ' Job runs insert parameters with False, while GetRefsysData passes True.
                Call InsertParameters(False)
            End If
            MainPage.ERRORS.Text = "Execution in progress..."
            ' Marking every command makes the whole program execute, not just a selection.
            PCD_CMDS.MarkAll(True)
            PCD_PART.ExecuteDialogVisible = True
            If Not HappyEndExec(PART_PROGRAM) Then
                RunPartProgram = False
                Msg = LANG(2113) & " : " & PART_PROGRAM & " " & LANG(2114) & vbCrLf
                Call PRINT_MSG(Msg)
                PCD_PART.Close()
                Call DEL_OBJECTS()
                CMM_RESPONSE.MESSAGE = Msg
            Else
                Msg = LANG(2113) & " : " & PART_PROGRAM & " " & LANG(2115) & vbCrLf
                Call PRINT_MSG(Msg)
                PCD_PART.Close()
                Call DEL_OBJECTS()
                ' Only ALN jobs with the sphere check enabled follow on with GetRefsysData, after
                ' this program has been closed and its objects released.
                Select Case MeasType
                    Case "ALN"
                        If My.Settings.AlwaysCheck_SPH Then
                            GetRefsysData()
                        End If
                    Case Else
                End Select
            End If

            If Not WaitingLoopIsActive Then
                Call HOME()
            End If
            APP_PCDMIS.Quit()
            FileClose(4)
            SW.Stop()
            Dim ExTime As TimeSpan = SW.Elapsed
            Call GET_ALL_TIME(ExTime)
            Dim T_Secs As Integer
            ' The millisecond total is divided by 1000 and rounded when stored in the Integer, so
            ' 4600 ms counts as 5 s and the pause below is 5000 ms; runs under 10 s are padded up
            ' to about 10 s.
            T_Secs = Convert.ToInt32(Math.Round(ExTime.TotalMilliseconds)) / (1000)
            If T_Secs < 10 Then
                Call Sleep(1000 * (10 - T_Secs))
            End If
        End If
    End Function
    Public Function GetRefsysData() As Boolean
        Dim PART_PROGRAM As String
        Dim Msg As String
        PART_PROGRAM = ROOT_DIR & "STANDARD\" & "GET_REFSYS_DATA.PRG"
        MainPage.ProgramNameText.Text = PART_PROGRAM
        ' Waits, with no timeout, until the application has no part programs open, pumping UI
        ' messages every 50 ms.
        While APP_PCDMIS.PartPrograms.Count <> 0
            Application.DoEvents()
            Call Sleep(50)
        End While
        ' Starts as success; detection or execution failure sets it to False and stores the
        ' message in CMM_RESPONSE.
        GetRefsysData = True
        If Not DetectPCDMIS() Then
            MainPage.ERRORS.Text = LANG(2109)
            Msg = LANG(2110) & " : " & PART_PROGRAM & " " & LANG(2111) & vbCrLf
            Call PRINT_MSG(Msg)
            GetRefsysData = False
            CMM_RESPONSE.MESSAGE = Msg
        Else
            APP_PCDMIS.Visible = My.Settings.PCD_AlwaysVisible
            PCD_PARTS = APP_PCDMIS.PartPrograms
            PCD_PART = PCD_PARTS.Open(PART_PROGRAM, CMM_NAME)

            PCD_CMDS = PCD_PART.Commands

            Call InsertParameters(True)
            PCD_CMDS.MarkAll(True)
            MainPage.ERRORS.Text = "Execution in progress..."
            PCD_CMDS.MarkAll(True)
            PCD_PART.ExecuteDialogVisible = True
            If Not HappyEndExec(PART_PROGRAM) Then
                GetRefsysData = False
                Msg = LANG(2113) & " : " & PART_PROGRAM & " " & LANG(2114) & vbCrLf
                Call PRINT_MSG(Msg)
                CMM_RESPONSE.MESSAGE = Msg
            Else
                Msg = LANG(2113) & " : " & PART_PROGRAM & " " & LANG(2115) & vbCrLf
                Call PRINT_MSG(Msg)
            End If
            ' Closing, releasing and quitting happen whether the run succeeded or not.
            PCD_PART.Close()
            Call DEL_OBJECTS()
            APP_PCDMIS.Quit()
        End If
        FileClose(4)
        If ALL_TIME.Millisecond / 1000 < 10 Then
            Call Sleep(5000)
        End If
    End Function
    Public Sub PP_Output(ByRef OffsetNo As Short)
        Dim MySec As String
        ' Offset numbers of 1 or less write to section OFFSETS, and higher ones to numbered
        ' sections such as OFFSETS2.
        If OffsetNo > 1 Then
            MySec = "OFFSETS" & Trim(Str(OffsetNo))
        Else
            MySec = "OFFSETS"
        End If
        Dim currvar As String
        ' Each value is written with four decimals, e.g. 1.23456 becomes 1.2346 and 0 becomes
        ' 0.0000.
        currvar = Trim(Format(Obj_Messung.VALX, "###0.0000"))
        Call WritePrivateProfileString(MySec, "X", currvar, MY_CMM_OFF)
        currvar = Trim(Format(Obj_Messung.VALY, "###0.0000"))
        Call WritePrivateProfileString(MySec, "Y", currvar, MY_CMM_OFF)
        currvar = Trim(Format(Obj_Messung.VALZ, "###0.0000"))
        Call WritePrivateProfileString(MySec, "Z", currvar, MY_CMM_OFF)
        currvar = Trim(Format(Obj_Messung.VALA, "###0.0000"))
        Call WritePrivateProfileString(MySec, "A", currvar, MY_CMM_OFF)
        currvar = Trim(Format(Obj_Messung.VALB, "###0.0000"))
        Call WritePrivateProfileString(MySec, "B", currvar, MY_CMM_OFF)
        currvar = Trim(Format(Obj_Messung.VALC, "###0.0000"))
        Call WritePrivateProfileString(MySec, "C", currvar, MY_CMM_OFF)
    End Sub
    Public Function HappyEndExec(ByRef MyPartProg As String) As Boolean
        ' The application window and the part window are shown or hidden together, following the
        ' same setting.
        If My.Settings.PCD_AlwaysVisible Then
            APP_PCDMIS.Visible = True
            PCD_PART.Visible = True
        Else
            APP_PCDMIS.Visible = False
            PCD_PART.Visible = False
        End If
        HappyEndExec = True

        PCD_PART.EXECUTE()

        ' Only a cancelled execution counts as failure; every other outcome of EXECUTE returns
        ' True.
        If PCD_PART.ExecutionWasCancelled Then
            MainPage.SLMESS(9).Text = LANG(2122)
            MainPage.ERRORS.Text = LANG(2122)
            HappyEndExec = False
        End If

    End Function

End Module
