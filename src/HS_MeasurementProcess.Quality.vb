' Runs one quality measurement through PC-DMIS automation: it opens the part program, marks every
' command, executes it, then checks that the measurement data file was written (and the pallet
' file too, unless QualityCheck_PCD is set). From the data file it works out how many pallet
' locations were measured and which hold a part. It then loads flag values either from the PC-DMIS
' "PROCESS" commands or from REPORT_FILE.DAT, sets rework flags and part status, and can build and
' copy the Excel quality chart. Results go to module state such as WKP_LOC, CMM_RESPONSE, FLAG,
' EACH_CUT, PalletLocationsNo and PartOffNo for the other routines. Each path that opens PC-DMIS
' ends by hiding and quitting it.
Imports Microsoft.VisualBasic
Imports System
Imports System.IO
Imports System.Diagnostics
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Convert
Imports VB = Microsoft.VisualBasic
Imports Excel = Microsoft.Office.Interop.Excel

Partial Module HS_MeasurementProcess

#Region "Part Program Quality"
    ''' <summary>
    ''' Runs the quality part program in PC-DMIS, reads the result files, sets which pallet
    ''' locations hold parts, loads the flag values and optionally writes the Excel chart. It
    ''' returns False when PC-DMIS is not found, execution fails, a result file is missing or the
    ''' evaluation throws.
    ''' </summary>
    Public Function RunPartProgramQuality() As Boolean
        Dim PART_PROGRAM_FULL, FILE_NAME As String
        Dim TEMP_FILE As String
        Dim PALLET_FILE As String
        Dim ReportData As String
        Dim CUT_NO_OLD As Double
        Dim title() As String
        Dim CutWords() As String
        ' These are Short, so command counts, row indexes and the pallet count stay within the
        ' Short range.
        Dim MNo, CurrentNo, Pallet As Short
        Dim PalletName As String
        Dim Msg2 As String
        ' End Variables
        ' Start Stopwatch function
        Dim watch As New Stopwatch()
        Dim time As TimeSpan
        Dim RunTime As Integer
        ' Any exception below makes the function return False, quits PC-DMIS if the application
        ' object exists and shows a top-most message box.
        Try
            watch.Start()
            ' End Stopwatch function

            ' Get Program Name 
            MainPage.ProgramNameText.Text = Obj_Messung.Prg_Full
            ' The same full path is used to open the program in PC-DMIS and in every message
            ' below.
            PART_PROGRAM_FULL = Obj_Messung.Prg_Full
            ' Get Time 
            START_TIME = DateAndTime.Now
            MainPage.TIME_ON(0).Text = Format(Today, "dddd, MMM d yyyy")
            MainPage.TIME_ON(1).Text = Format(TimeOfDay, "HH:mm:ss")
            MainPage.DISP_DATA.Text = ""
            ' ......................................................................
            FileClose(4)
            ' ...........   Open Messages layer and Clear output
            OPEN_MESSAGES()
            CLEAR_MESS()
            Msg = "WKP Quality Measurement"
            MainPage.SLMESS(1).Text = LANG(2103) & " " & Msg
            ' ...........   Print and Display Messages
            PRINT_MSG(Msg)
            DISPLAY_MSG(Msg)

            ' The result starts as success and each failure branch below sets it back to False.
            RunPartProgramQuality = True


            ' Start PCD Lrn 
            If Not DetectPCDMIS() Then
                MainPage.ERRORS.Text = LANG(2109) ' "ERROR!"
                Msg2 = LANG(2110) & " : " & PART_PROGRAM_FULL & " " & LANG(2111) & vbCrLf
                '....... Print MEssage 
                PRINT_MSG(Msg2)
                RunPartProgramQuality = False
                CMM_RESPONSE.MESSAGE = Msg2
            Else

                APP_PCDMIS.Visible = My.Settings.PCD_AlwaysVisible
                PCD_PARTS = APP_PCDMIS.PartPrograms
                PCD_PART = PCD_PARTS.Open(PART_PROGRAM_FULL, CMM_NAME)
                PCD_CMDS = PCD_PART.Commands
                ' Parameters are inserted after the command list is fetched and before the
                ' commands are marked and run.
                InsertParameters(False)

                MainPage.ERRORS.Text = LANG(2112) & "... " ' "Marking All Pcd's Commands for Execution ... "

                PCD_CMDS.MarkAll(True) 'mark all commands for execution 
                TEMP_FILE = ROOT_DIR & "TEMP\DATA_MEAS.DAT"
                ' Old output files are deleted first so that their presence after execution shows
                ' they were written by this run, not left from an earlier one.
                If chk_if_exists(TEMP_FILE) = True Then DeleteFile(TEMP_FILE)
                PALLET_FILE = ROOT_DIR & "TEMP\PALLET_FILE.DAT"
                If chk_if_exists(PALLET_FILE) = True Then DeleteFile(PALLET_FILE)
                PCD_PART.ExecuteDialogVisible = True

                ' On failure the part program is closed and control still reaches QuitPcdmis
                ' below, which quits PC-DMIS.
                If Not HappyEndExec(PART_PROGRAM_FULL) Then
                    '........................ ERROR
                    RunPartProgramQuality = False
                    Msg2 = LANG(2113) & " : " & PART_PROGRAM_FULL & " " & LANG(2114)
                    PRINT_MSG(Msg2 & vbCrLf)
                    PCD_PART.Close()
                    CMM_RESPONSE.MESSAGE = Msg2
                Else
                    Msg2 = LANG(2113) & " : " & PART_PROGRAM_FULL & " " & LANG(2115) & vbCrLf
                    '....... Print MEssage 
                    PRINT_MSG(Msg2)
                    If chk_if_exists(TEMP_FILE) Then
                        MainPage.MESS(2).Text = LANG(2116) & " " & TEMP_FILE & " " & LANG(2117) & "..."
                    Else
                        MainPage.MESS(2).Text = LANG(2116) & " " & TEMP_FILE & " " & LANG(2118)
                        MainPage.MESS(3).Text = LANG(2123) 'Err Evaluation"
                        RunPartProgramQuality = False
                        Msg2 = LANG(2116) & " " & TEMP_FILE & " " & LANG(2118) & " " & LANG(2119)
                        PRINT_MSG(Msg2)
                        PCD_PART.Close()
                        CMM_RESPONSE.MESSAGE = Msg2
                        ' Jumping to QuitPcdmis skips all evaluation but still hides and quits
                        ' PC-DMIS.
                        GoTo QuitPcdmis
                    End If

                    ' The pallet file is needed only when the location count comes from that file
                    ' rather than from the PC-DMIS command list.
                    If Not My.Settings.QualityCheck_PCD Then
                        If chk_if_exists(PALLET_FILE) Then
                            MainPage.MESS(2).Text = LANG(4022) & " " & PALLET_FILE & " " & LANG(2117) & "..."
                        Else
                            MainPage.MESS(2).Text = LANG(4022) & " " & PALLET_FILE & " " & LANG(2118)
                            MainPage.MESS(3).Text = LANG(2123) 'Err Evaluation"
                            RunPartProgramQuality = False
                            Msg2 = LANG(4022) & " " & PALLET_FILE & " " & LANG(2118) & " " & LANG(2119)
                            PRINT_MSG(Msg2)
                            PCD_PART.Close()
                            CMM_RESPONSE.MESSAGE = Msg2
                            GoTo QuitPcdmis
                        End If
                    End If

                    MainPage.DISP_DATA.Visible = True
                    MainPage.DISP_DATA.Text = MainPage.DISP_DATA.Text & vbCrLf & vbCrLf

                    ' Both arrays get 51 slots; WKP_LOC(0) holds the location count and slots 1 to
                    ' 50 hold 1 when a location has a part and 0 when it is empty.
                    ReDim WKP_LOC(50)
                    ReDim CMM_RESPONSE.PARTCHK(50) ' Repeats per Part in order to Calculate the total of Diam
                    AllData = GetFileContents(TEMP_FILE)
                    CWords = Split(AllData, vbCr)

                    ' POSITION is either "ALL" or the number of a single pallet location.
                    If CMM_RESPONSE.POSITION = "ALL" Then ' All Pallet Locations are Measured
                        If My.Settings.QualityCheck_PCD Then
                            WKP_LOC(0) = 0
                            CMD_INDEX = 0
                            MNo = PCD_CMDS.Count
                            ' Counts commands whose ID starts with "WKP_" in any letter case and
                            ' stops at WKP_END, which is not counted; WKP_1, WKP_2, WKP_3, WKP_END
                            ' gives 3.
                            Do Until CMD_INDEX >= MNo
                                CMD_INDEX = CMD_INDEX + 1
                                PCD_CMD = PCD_CMDS.Item(CMD_INDEX)
                                If InStr(1, PCD_CMD.ID, "WKP_", CompareMethod.Text) = 1 Then 'Sequence name
                                    If PCD_CMD.ID = "WKP_END" Then Exit Do
                                    WKP_LOC(0) = WKP_LOC(0) + 1
                                End If
                            Loop
                            PalletLocationsNo = WKP_LOC(0)
                            ' Six rows per record. With 37 pieces and 3 locations: 36 / 6 = 6
                            ' records, then 6 / 3 = 2 per location, so the first rows checked are
                            ' 1, 13 and 25; a 999 there marks the location empty.
                            PartOffNo = (CWords.Length - 1) / 6 ' We read every 6th row of data for each part
                            ' Repeats per Part in order to Calculate the total of Diameters
                            PartOffNo = PartOffNo / PalletLocationsNo ' Total parts measured / Total location measured
                            For I = 1 To PalletLocationsNo
                                CurrentNo = (I - 1) * 6 * PartOffNo + 1
                                If CWords(CurrentNo) = 999 Then
                                    WKP_LOC(I) = 0
                                Else
                                    WKP_LOC(I) = 1
                                End If
                            Next
                        Else
                            ' The literal "ERROR" is the failure value checked here, and the
                            ' fallback assumes one location.
                            PalletName = GetValueFromFile("PALLET", "PALLETPOSITION", PALLET_FILE)
                            If PalletName = "ERROR" Then
                                PalletLocationsNo = 1 ' If something takes place then take 1 part
                            Else
                                ' The text read from the file is converted implicitly to the
                                ' numeric location count.
                                PalletLocationsNo = PalletName
                            End If
                            PartOffNo = (CWords.Length - 1) / 6 ' We read every 6th row of data for each part
                            ' Repeats per Part in order to Calculate the total of Diameters
                            PartOffNo = PartOffNo / PalletLocationsNo ' Total parts measured / Total location measured
                            For I = 1 To PalletLocationsNo
                                CurrentNo = (I - 1) * 6 * PartOffNo + 1
                                If CWords(CurrentNo) = 999 Then
                                    WKP_LOC(I) = 0
                                Else
                                    WKP_LOC(I) = 1
                                End If
                            Next
                        End If

                    Else
                        ' Only the named location is marked as holding a part. For POSITION "3",
                        ' WKP_LOC(0) = 3, slots 1 and 2 are 0 and slot 3 is 1; PartOffNo is not
                        ' divided by the location count on this path.
                        WKP_LOC(0) = CShort(CMM_RESPONSE.POSITION)
                        PalletLocationsNo = WKP_LOC(0)
                        PartOffNo = (CWords.Length - 1) / 6 ' We read every 6th row of data for each part

                        Select Case PalletLocationsNo
                            Case 1
                                WKP_LOC(PalletLocationsNo) = 1
                            Case Else
                                For I = 1 To PalletLocationsNo - 1
                                    WKP_LOC(I) = 0
                                Next
                                WKP_LOC(PalletLocationsNo) = 1
                        End Select
                    End If

                    MainPage.DISP_DATA.Text = ""
                    MainPage.ERRORS.Text = LANG(2124) ' "Reading File Data and Printing Measurement results "
                    ' Cut, point and flag counters restart at zero so that both flag-loading paths
                    ' below fill from the start.
                    ICUT = 0
                    IPNTS = 0
                    IFlag = 0
                    MainPage.DISP_DATA.Visible = True
                    If My.Settings.QualityCheck_PCD Then
                        MNo = PCD_CMDS.Count : CMD_INDEX = 0
                        SEQ_NAME = "WKP" : SEQ_END = "WKP_END"
                        Do Until CMD_INDEX >= MNo
                            CMD_INDEX = CMD_INDEX + 1
                            PCD_CMD = PCD_CMDS.Item(CMD_INDEX)
                            ' PROCESS SEQUENCE  
                            If PCD_CMD.ID = "PROCESS" Then
                                ' GET_FLAGS runs once for each command whose ID is exactly
                                ' "PROCESS", after SEQ_NAME and SEQ_END have been set.
                                Call GET_FLAGS()
                            End If
                        Loop
                    Else
                        FILE_NAME = ROOT_DIR & "\TEMP\REPORT_FILE.DAT"
                        ' Flags are stored from index 1, so at most 200 report rows fit.
                        ReDim FLAG.FLG_VAL(200)
                        For I = 0 To EACH_CUT.Length - 1
                            EACH_CUT(I) = 0
                        Next
                        ReportData = GetFileContents(FILE_NAME)
                        CutWords = Split(ReportData, vbCr)
                        CUT_NO_OLD = 0
                        ' Each row is "cut,nominal,measured,minus tol,plus tol,deviation,out of
                        ' tolerance". The loop stops at the first row with no comma, such as the
                        ' empty piece after the final vbCr.
                        For I = 0 To CutWords.Length - 1
                            title = Split(CutWords(I), ",")
                            If title.Length = 1 Then Exit For
                            ICUT = title(0)
                            ' The point counter restarts whenever the cut number changes, so rows
                            ' with cuts 1,1,2 give EACH_CUT(1) = 2 and EACH_CUT(2) = 1.
                            If ICUT <> CUT_NO_OLD Then
                                IPNTS = 0
                            End If
                            IPNTS += 1
                            EACH_CUT(ICUT) = IPNTS
                            IFlag = IFlag + 1
                            ' Nominal, measured and deviation use DecimalPlaces with a leading
                            ' zero and no digit grouping. Nominal is always padded to 9, while
                            ' measured and deviation widen as decimals are added: with 4 decimals
                            ' they pad to 10 and 8. Tolerances and out of tolerance always keep
                            ' three decimals.
                            FLAG.FLG_VAL(IFlag).NOMIN = FormatNumber(CDbl(title(1)), DecimalPlaces, TriState.True, TriState.False).PadLeft(9)   '0.2 Decimals
                            FLAG.FLG_VAL(IFlag).MVAL = FormatNumber(CDbl(title(2)), DecimalPlaces, TriState.True, TriState.False).PadLeft(9 + DecimalPlaces - 3)   '0.2 Decimals
                            FLAG.FLG_VAL(IFlag).MTOL = Format$(CDbl(title(3)), "#0.000")
                            FLAG.FLG_VAL(IFlag).PTOL = Format$(CDbl(title(4)), "#0.000")
                            FLAG.FLG_VAL(IFlag).DEV = FormatNumber(CDbl(title(5)), DecimalPlaces, TriState.True, TriState.False).PadLeft(7 + DecimalPlaces - 3)  '0.2 Decimals
                            FLAG.FLG_VAL(IFlag).OOT = Format$(CDbl(title(6)), "##0.000")
                            CUT_NO_OLD = CDbl(title(0))
                        Next I
                    End If

                    ' Next : Print Results in File and Display To screen
                    'CMMER : Part Quality Control Chart 
                    ReDim PALLET_SN(PalletLocationsNo + 1)
                    ' Slots 1 to n get their own location numbers, so a single location yields
                    ' PALLET_SN(1) = 1.
                    Select Case PalletLocationsNo
                        Case 1
                            PALLET_SN(1) = PalletLocationsNo
                        Case Else
                            For CurrentNo = 1 To PalletLocationsNo
                                PALLET_SN(CurrentNo) = CurrentNo
                            Next
                    End Select
                    Pallet = PalletLocationsNo
                    ' The location count is passed as a Short copy in Pallet.
                    Call SET_REWORK_FLAG(Pallet)

                    ' this is for Pcdmis only 
                    If Not CHK_PART_STATUS() Then
                        PRINT_MSG(LANG(2104)) '"In Control"
                        MainPage.ERRORS.Text = PART_STATUS
                        MainPage.MESS(1).Text = PART_STATUS
                    End If

                    ' Two blank lines separate the chart output from later display text.
                    MainPage.DISP_DATA.Text = MainPage.DISP_DATA.Text & vbCrLf & vbCrLf
                    ' END of CMMER : Part Quality Control Chart 

                    ' Part Program Quality Chart
                    If Not SkipXLS Then
                        PAGE_NAME = "QUALITY"
                        DISPLAY_MSG(LANG(2120))
                        Call EXCEL_GEN(EXCEL_FILE_Q)
                        Call CopyFile(EXCEL_FILE_Q, bEXCEL_FILE_Q)
                    End If
                    ' On success the part program is closed and objects are released here, and
                    ' then control falls through into QuitPcdmis, which releases them again and
                    ' quits PC-DMIS.
                    PCD_PART.Close()
                    DEL_OBJECTS()
                    If Not WaitingLoopIsActive Then HOME()
                End If

' Reached by the execution-failure path, both missing-file jumps and the normal success path.
QuitPcdmis:
                APP_PCDMIS.Visible = False
                DEL_OBJECTS()
                APP_PCDMIS.Quit()
            End If

            ' Stop Stopwatch function
            watch.Stop()
            time = watch.Elapsed
            ' The elapsed time is handed on before it is used here for padding.
            GET_ALL_TIME(time)

            ' Time is rounded to whole seconds. For example, 4.3 s gives 4.
            RunTime = Math.Round(CDec(time.TotalMilliseconds)) / 1000

            ' A normal run is padded to at least ten seconds: a RunTime of 4 sleeps 6000 ms, and
            ' 10 or more does not wait.
            If RunTime < 10 Then
                Sleep((10 - RunTime) * 1000)
            End If

            ' End Stopwatch function

        Catch e As Exception
            ' The exception path skips the timing padding and returns False.
            RunPartProgramQuality = False
            ' Closes the programs left open in PC-DMIS.
            If Not APP_PCDMIS Is Nothing Then APP_PCDMIS.Quit()
            ' With file information requested, GetFileLineNumber gives the line of frame 0, or 0
            ' when no debug symbols are available.
            Dim st As StackTrace = New StackTrace(e, True)
            clsTopMostMessageBox.Show("Part Program Quality", e.Message & vbCrLf & "Error in RunPartProgramQuality - Line number: " & st.GetFrame(0).GetFileLineNumber.ToString, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try

    End Function


#End Region


End Module
