' Sorts each measured cut into a signed tolerance band from -3 to 3 and stores the band in
' FLAG.FLG_VAL. It writes a results table and a list of the non-zero bands to both PRINT_MSG and
' the main page text box, then sets CMM_RESPONSE.PARTCHK for each position. CHK_PART_STATUS reads
' the FLG values that SET_REWORK_FLAG writes to choose a status text, an image and a PARTCHK value
' for each position. Both methods walk FLG_VAL in the same order: one run of EACH_CUT(position)
' entries per position, with no entries for positions whose WKP_LOC is 0.
Imports System.Math

Partial Module HS_MeasurementProcess
    Public Sub SET_REWORK_FLAG(Optional ByRef ActPosNo As Short = 1)

        Dim RW, THS As Double
        Dim ITOL, MTOL, NOMIN, mVAL, PTOL As Double
        Dim FlgNo, EachCut, NoCuts, FlgNum As Short
        Dim iWKP As Double
        Dim CutNumFmt, NOMINFmt, MVALFmt, PTOLFmt, MTOLFmt, DEVFmt, OOTFmt As String
        Const SPC = "     "
        Dim FLG, B As Short
        Dim Text_Msg As String = ""

        PRINT_MSG(Text_Msg)

        Text_Msg = LANG(9151) & Space(6) & LANG(9152) & Space(7) & LANG(9153) & Space(5) _
                   & LANG(9154) & Space(5) & LANG(9155) & Space(6) & LANG(9156) & Space(8) & LANG(9157)
        PRINT_MSG(Text_Msg)
        Text_Msg = "-----------------------------------------------------------------------"
        PRINT_MSG(Text_Msg)

        ' The box is cleared first so that the header, table, flag list and verdict lines below
        ' all append to an empty text.
        MainPage.DISP_DATA.Text = ""
        MainPage.DISP_DATA.Text = MainPage.DISP_DATA.Text _
                                  & LANG(9151) & Space(8) & LANG(9152) & Space(8) & LANG(9153) & Space(8) _
                                  & LANG(9154) & Space(8) & LANG(9155) & Space(8) & LANG(9156) & Space(8) _
                                  & LANG(9157) & Space(8) _
                                  & vbCrLf
        MainPage.DISP_DATA.Text = MainPage.DISP_DATA.Text _
                                  & "----------------------------------------------------------------------" _
                                  & vbCrLf

        If (CMM_RESPONSE.POSITION = "ALL") Then
            NoCuts = 1
        Else
            NoCuts = PalletLocationsNo
        End If
        ' FlgNum is never reset between positions, so the flags of all positions sit back to back
        ' in FLG_VAL.
        FlgNo = 0 : FlgNum = 0
        For i = 1 To ActPosNo
            Text_Msg = ""
            PRINT_MSG(Text_Msg)

            If (WKP_LOC(i)) > 0 Then
                PRINT_MSG(LANG(2108) & ": " & Str(i) & "   S/N: " & PALLET_SN(i))
                MainPage.DISP_DATA.Text = MainPage.DISP_DATA.Text & LANG(2108) & ": " & Str(i) & "   S/N: " & PALLET_SN(i) & vbCrLf
            End If
            ' A position with WKP_LOC of 0 gets no header and uses no flag slots, so later
            ' positions keep their flag indices.
            If (WKP_LOC(i)) = 0 Then
                GoTo L111
            End If
            For EachCut = 1 To EACH_CUT(i)
                FlgNum = FlgNum + 1
                Text_Msg = ""
                ' Measured and nominal values are compared as magnitudes. MTOL is negated, so the
                ' printed minus tolerance shows the opposite sign of the stored one.
                mVAL = Abs(Val(FLAG.FLG_VAL(FlgNum).MVAL))
                NOMIN = Abs(Val(FLAG.FLG_VAL(FlgNum).NOMIN))
                PTOL = Val(FLAG.FLG_VAL(FlgNum).PTOL)
                MTOL = -Val(FLAG.FLG_VAL(FlgNum).MTOL)
                ' Example: NOMIN 10, PTOL 0.02, MTOL 0.02 gives THS 10.02, ITOL 10.015, iWKP 9.985
                ' and RW 9.98. A value of 10.017 falls in band 2, and 9.99 falls in band -1.
                THS = NOMIN + Abs(PTOL) : RW = NOMIN - Abs(MTOL)
                ITOL = NOMIN + Abs(PTOL) * 3 / 4 : iWKP = NOMIN - Abs(MTOL) * 3 / 4

                ' The tests run in order and a later match overrides an earlier one. At mVAL =
                ' NOMIN the line for band 1 matches, but band -1 replaces it whenever MTOL is
                ' non-zero.
                If (mVAL > THS) Then FLG = 3
                If (mVAL <= THS And mVAL >= ITOL) Then FLG = 2
                If (mVAL < ITOL And mVAL >= NOMIN) Then FLG = 1
                If (mVAL < RW) Then FLG = -3
                If (mVAL >= RW And mVAL <= iWKP) Then FLG = -2
                If (mVAL > iWKP And mVAL <= NOMIN) Then FLG = -1

                ' A negative PTOL flips the sign of the stored band, so band 2 with PTOL -0.02 is
                ' stored as -2.
                If (PTOL <> 0) Then
                    FLAG.FLG_VAL(FlgNum).FLG = FLG * Sign(PTOL)
                Else
                    FLAG.FLG_VAL(FlgNum).FLG = CStr(FLG)
                End If

                ' The "0#" format gives two digits, so cut 3 prints as "03".
                CutNumFmt = Format(FlgNum, "0#")
                NOMINFmt = FormatNumber(FLAG.FLG_VAL(FlgNum).NOMIN, DecimalPlaces, TriState.True, TriState.False).PadLeft(9) & vbTab
                ' The padding grows by DecimalPlaces - 3, which keeps the columns aligned when
                ' more than three decimals are shown.
                MVALFmt = FormatNumber(FLAG.FLG_VAL(FlgNum).MVAL, DecimalPlaces, TriState.True, TriState.False).PadLeft(9 + DecimalPlaces - 3)
                PTOLFmt = FormatNumber(CDbl(PTOL), 3, TriState.True, TriState.False).PadLeft(7) & vbTab
                MTOLFmt = FormatNumber(CDbl(MTOL), 3, TriState.True, TriState.False).PadLeft(6) & vbTab
                ' DEV and OOT are printed as magnitudes with the sign of the stored band, not the
                ' sign of the raw deviation.
                DEVFmt = FormatNumber(Abs(Val(FLAG.FLG_VAL(FlgNum).DEV)) * Sign(CDbl(FLAG.FLG_VAL(FlgNum).FLG)), DecimalPlaces, TriState.True, TriState.False).PadLeft(7 + DecimalPlaces - 3) & vbTab
                OOTFmt = FormatNumber(Abs(Val(FLAG.FLG_VAL(FlgNum).OOT)) * Sign(CDbl(FLAG.FLG_VAL(FlgNum).FLG)), 3, TriState.True, TriState.False).PadLeft(7) & vbTab
                PRINT_MSG(CutNumFmt & SPC & NOMINFmt & MVALFmt & PTOLFmt & MTOLFmt & DEVFmt & OOTFmt)
                MainPage.DISP_DATA.Text = MainPage.DISP_DATA.Text & CutNumFmt & SPC & NOMINFmt & MVALFmt & PTOLFmt & MTOLFmt & DEVFmt & OOTFmt & vbCrLf
            Next EachCut
L111:
        Next i

        PRINT_MSG("")
        PRINT_MSG(LANG(9125))
        PRINT_MSG("******************")
        PRINT_MSG("                   ")

        MainPage.DISP_DATA.Text = MainPage.DISP_DATA.Text _
            & vbCrLf _
            & LANG(9125) & vbCrLf
        MainPage.DISP_DATA.Text = MainPage.DISP_DATA.Text _
            & "******************" & vbCrLf

        I = 0
        Do While I <= IFlag
            Text_Msg = ""
            For B = 1 To 6
                I = I + 1
                If (I <= IFlag) Then
                    If (CDbl(FLAG.FLG_VAL(I).FLG) <> 0) Then
                        ' Str puts a leading space before a positive number, so one-digit indices
                        ' print as "FLG( 5)", the same width as the trimmed "FLG(12)".
                        If (I <= 9) Then
                            Text_Msg = Text_Msg & "FLG(" & Str(I) & ") = " & Str(CDbl(FLAG.FLG_VAL(I).FLG)) & "   "
                        Else
                            Text_Msg = Text_Msg & "FLG(" & Trim(Str(I)) & ") = " & Str(CDbl(FLAG.FLG_VAL(I).FLG)) & "   "
                        End If
                    End If
                End If
            Next B

            If (Text_Msg <> "") Then
                PRINT_MSG(Text_Msg)
                MainPage.DISP_DATA.Text = MainPage.DISP_DATA.Text + Text_Msg & vbCrLf & vbCrLf
            End If
        Loop

        Dim p As Boolean = False
        ' FlgNo is the first flag index of the current position. It follows the same back-to-back
        ' layout the table loop used.
        FlgNo = 1
        For B = 1 To PalletLocationsNo
            If (WKP_LOC(B)) > 0 Then
                Text_Msg = ""
                p = False
                For I = FlgNo To FlgNo + EACH_CUT(B) - 1
                    If (CDbl(FLAG.FLG_VAL(I).FLG) = -3 Or CDbl(FLAG.FLG_VAL(I).FLG) = 3) Then
                        ' For other measurement types, the first band of -3 or 3 marks its position
                        ' as an error and leaves the method at once. Positions after it keep their
                        ' earlier PARTCHK.
                        If (MeasType = "WKP" Or MeasType = "QUA") Then
                            ' With more than one position, the rejection message names the
                            ' position and its serial number. With one position, only the message
                            ' is shown.
                            If (ActPosNo > 1) Then
                                PRINT_MSG(LANG(2106) & ": " & Str(B) & "   S/N: " & PALLET_SN(B) & " : " & LANG(2104))
                                PRINT_MSG("")
                                MainPage.DISP_DATA.Text = MainPage.DISP_DATA.Text & LANG(2108) & ": " & Str(B) & "   S/N: " & PALLET_SN(B) & " : " & LANG(2104) & vbCrLf & vbCrLf
                            Else
                                PRINT_MSG(LANG(2104))
                                PRINT_MSG("")
                                MainPage.DISP_DATA.Text = MainPage.DISP_DATA.Text & LANG(2104) & vbCrLf & vbCrLf
                            End If
                            ' Once set, p stays True for every later flag of this position.
                            p = True
                        Else
                            CMM_RESPONSE.PARTCHK(B) = "CMM_PART_ERR"
                            Msg = LANG(2104)
                            DISPLAY_MSG(Msg)
                            MainPage.MESS(0).Text = Msg
                            MainPage.MESS(1).Text = ""
                            GoTo MEAS_UPDATE
                        End If
                    End If
                    If (p = True) Then
                        CMM_RESPONSE.PARTCHK(B) = "CMM_PART_ERR"
                        Msg = LANG(2104)
                        DISPLAY_MSG(Msg)
                        MainPage.MESS(0).Text = Msg
                        MainPage.MESS(1).Text = ""
                    Else
                        ' A position already marked CMM_PART_ERR, whether earlier in this call or
                        ' before it, is never set back to OK here.
                        If (CMM_RESPONSE.PARTCHK(B) <> "CMM_PART_ERR") Then
                            CMM_RESPONSE.PARTCHK(B) = "CMM_PART_OK"
                            Msg = LANG(2105)
                            DISPLAY_MSG(Msg)
                            MainPage.MESS(0).Text = Msg
                            MainPage.MESS(1).Text = ""
                        End If
                    End If
                Next I
                FlgNo = I
            End If
        Next B

        Select Case SEQ_NAME
            Case "EDM"

            Case "WKP"

            Case Else

        End Select

MEAS_UPDATE:

    End Sub
    ''' <summary>
    ''' Returns False if any position is rejected or the check fails. A position whose flags are
    ''' all 1, -1, 2 or -2 ends as 9217 and is marked OK.
    ''' </summary>
    Public Function CHK_PART_STATUS() As Boolean

        Dim STR_FLG As String
        Dim PalletNo As String
        Dim PalletIdx As Short

        Dim INSP_CMPL As String = False
        Dim REW_CMPL As String = False
        Dim SCRAP_REW As String = False
        CHK_PART_STATUS = True

        Try

            ' The status starts as the text of LANG(9217). Each processed position then sets it
            ' again before it is tested.
            PART_STATUS = LANG(9217)

            Dim FN1 As Short = 1
            I = 1
            For PalletIdx = 1 To PalletLocationsNo

                ' The three markers are reset for each position, so each verdict depends only on
                ' that position's flags.
                INSP_CMPL = False : REW_CMPL = False : SCRAP_REW = False
                If (WKP_LOC(PalletIdx)) > 0 Then
                    For I = FN1 To FN1 + EACH_CUT(PalletIdx) - 1
                        If CDbl(FLAG.FLG_VAL(I).FLG) = -3 Then
                            INSP_CMPL = True
                        End If

                        If (CDbl(FLAG.FLG_VAL(I).FLG) = 3) Then
                            REW_CMPL = True
                        End If

                        If CDbl(FLAG.FLG_VAL(I).FLG) = 2 Or CDbl(FLAG.FLG_VAL(I).FLG) = -2 Then
                            SCRAP_REW = True
                        End If
                    Next

                    PART_STATUS = LANG(9217)
                    ' A band of -3 takes precedence. With a 3 as well it gives 9225, and on its
                    ' own it gives 9210. A 3 with no -3 gives 9226. Bands of ±1 or ±2 alone leave
                    ' 9217.
                    If INSP_CMPL Then
                        If (REW_CMPL) Then
                            PART_STATUS = LANG(9225)
                        Else
                            PART_STATUS = LANG(9210)
                        End If
                    ElseIf (REW_CMPL) Then
                        PART_STATUS = LANG(9226)
                    ElseIf (SCRAP_REW) Then
                        PART_STATUS = LANG(9217)
                    End If

                    MainPage.LogoMain.Visible = False

                    ' 9210 and 9225 mark the position as an error and make the function return
                    ' False. 9226 marks it for rework but leaves the return value True, and 9217
                    ' marks it OK.
                    Select Case PART_STATUS
                        Case LANG(9210)
                            ' Image.FromFile throws if the bitmap is missing. The catch then stops
                            ' the remaining positions and returns False.
                            MainPage.PartStatusImg.Image = System.Drawing.Image.FromFile(ROOT_DIR & "GRAPHICS\PART_OOT.bmp")
                            MainPage.PartStatusImg.Visible = True
                            CHK_PART_STATUS = False
                            CMM_RESPONSE.PARTCHK(PalletIdx) = "CMM_PART_ERR"
                        Case LANG(9225)
                            MainPage.PartStatusImg.Image = System.Drawing.Image.FromFile(ROOT_DIR & "GRAPHICS\PART_OOT.bmp")
                            MainPage.PartStatusImg.Visible = True
                            CHK_PART_STATUS = False
                            CMM_RESPONSE.PARTCHK(PalletIdx) = "CMM_PART_ERR"
                        Case LANG(9226)
                            MainPage.PartStatusImg.Image = System.Drawing.Image.FromFile(ROOT_DIR & "GRAPHICS\PART_OOT.bmp")
                            MainPage.PartStatusImg.Visible = True
                            CMM_RESPONSE.PARTCHK(PalletIdx) = "CMM_PART_RWK"
                        Case LANG(9217)
                            MainPage.PartStatusImg.Image = System.Drawing.Image.FromFile(ROOT_DIR & "GRAPHICS\PART_OK.bmp")
                            MainPage.PartStatusImg.Visible = True
                            CMM_RESPONSE.PARTCHK(PalletIdx) = "CMM_PART_OK"
                    End Select

                    ' With a single position, the verdict line leaves out the position number and
                    ' serial number.
                    Select Case PalletLocationsNo
                        Case 1
                            ERR_MSG = LANG(2107) & ": " & PART_STATUS
                            DISPLAY_MSG(ERR_MSG)
                            PRINT_MSG((ERR_MSG))
                            MainPage.DISP_DATA.Text = MainPage.DISP_DATA.Text + "   " & ERR_MSG & vbCrLf
                        Case Else
                            ERR_MSG = LANG(2107) & ": " & PART_STATUS
                            DISPLAY_MSG(ERR_MSG)
                            ' The position number is formatted with no decimals and padded to
                            ' three characters, so position 2 shows as "  2".
                            PalletNo = FormatNumber(PalletIdx, 0, TriState.True, TriState.False, TriState.False).PadLeft(3)
                            ' PALLET_SN must be numeric here. Otherwise FormatNumber throws, and
                            ' the catch ends the loop for the remaining positions and returns False.
                            STR_FLG = FormatNumber(PALLET_SN(PalletIdx), 0, TriState.True, TriState.False, TriState.False).PadLeft(3)
                            ERR_MSG = LANG(2108) & ": " & PalletNo & "   S/N: " & STR_FLG & "   " & ERR_MSG
                            PRINT_MSG((ERR_MSG))
                            MainPage.DISP_DATA.Text = MainPage.DISP_DATA.Text + "   " & ERR_MSG & vbCrLf
                    End Select
                End If

                FN1 = I
            Next PalletIdx


        Catch ex As Exception
            ' Any exception, including ones from the file or format calls above, makes the result
            ' False and shows the message together with the line number of the top stack frame.
            CHK_PART_STATUS = False
            Dim stackTrace = New StackTrace(ex, True)
            clsTopMostMessageBox.Show("Check Part Status", ex.Message & vbCrLf & "Error in CHK_PART_STATUS - Line number: " & stackTrace.GetFrame(0).GetFileLineNumber().ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
End Module
