' Reads the one-dimensional dimension results of a measurement routine and splits them into cuts
' or pallet positions. It grades each result against its tolerance band and reports a pass or
' reject for each position. GET_FLAGS must run first: it advances the shared CMD_INDEX through
' PCD_CMDS, fills FLAG.FLG_VAL from index 1 up to IFlag, and stores per-cut counts in EACH_CUT,
' with ICUT as the last cut number. SET_FLAG then reads those shared arrays and writes a flag code
' back into each entry. It prints a result table and a flag summary both through PRINT_MSG and
' into MainPage.DISP_DATA.
Option Strict Off
Option Explicit On
Imports System.Math
Imports DORLALIN.HS_PCDMIS
Partial Module HS_MeasurementProcess
	
	''' <summary>
	''' Copies each dimension with a nonzero tolerance into the next FLAG.FLG_VAL slot as formatted
	''' text, and uses command IDs that start with SEQ_NAME as cut boundaries. It resumes from the
	''' current CMD_INDEX and adds to IFlag, IPNTS and ICUT without resetting them, so callers set
	''' their starting values.
	''' </summary>
	Public Sub GET_FLAGS()
        Dim TmpString As String
        Dim END_N As Double
        ' ReDim without Preserve discards entries from any earlier call; when the end marker is
        ' reached the array is shrunk so its upper bound equals IFlag.
        ReDim FLAG.FLG_VAL(200)
        Dim LIMIT As Short ' The num of line in PCDMIS file
        Dim ONEDIM_ACTIVE As Boolean = False ' If we are in a 1D dimension
        LIMIT = PCD_CMDS.Count ' Get the num of line in PCD file
        Do While CMD_INDEX < LIMIT ' Loop thru PCD file looking for 1 dim to get reading,flags
            ' Incrementing first means the command after the current CMD_INDEX is read, and the
            ' last read is at index LIMIT.
            CMD_INDEX += 1
            PCD_CMD = PCD_CMDS.Item(CMD_INDEX)
            Dim CmdID As String = PCD_CMD.ID
            If PCD_CMD.IsDimension = True Then ' Line is 1d so deal with it
                If ONEDIM_ACTIVE = False Then ' 1 Dim is NOT active yet
                    DIMENSIONS = PCD_CMD.DimensionCommand ' Set the object to the dim
                    ' A dimension with both tolerances zero is skipped without counting, so it
                    ' takes no FLG_VAL slot and adds nothing to the cut's point count.
                    If DIMENSIONS.Minus = 0 And DIMENSIONS.Plus = 0 Then GoTo NEXT_LINE ' Make sure its not a txt line 
                    IFlag += 1 ' increment the num of 1 dim in this cut
                    IPNTS += 1 ' increment pointon
                    FLAG.FLG_VAL(IFlag).NOMIN = FormatNumber(DIMENSIONS.NOMINAL, DecimalPlaces, TriState.True, TriState.False, TriState.UseDefault).PadLeft(9)
                    ' Field widths grow with DecimalPlaces; with 4 decimals the measured value is
                    ' padded to 10 characters and the deviation to 8, keeping columns aligned.
                    FLAG.FLG_VAL(IFlag).MVAL = FormatNumber(DIMENSIONS.Measured, DecimalPlaces, TriState.True, TriState.False, TriState.UseDefault).PadLeft(9 + DecimalPlaces - 3)
                    FLAG.FLG_VAL(IFlag).MTOL = Format(DIMENSIONS.Minus, "#0.000")
                    FLAG.FLG_VAL(IFlag).PTOL = Format(DIMENSIONS.Plus, "#0.000")
                    FLAG.FLG_VAL(IFlag).DEV = FormatNumber(DIMENSIONS.Deviation, DecimalPlaces, TriState.True, TriState.False, TriState.UseDefault).PadLeft(7 + DecimalPlaces - 3)
                    FLAG.FLG_VAL(IFlag).OOT = Format(DIMENSIONS.OutTol, "##0.000")
                End If
NEXT_LINE:
            Else ' Look for dimension end
                ' InStr returning 1 means the ID starts with SEQ_NAME; such commands mark cut
                ' boundaries rather than holding results.
                END_N = InStr(1, CmdID, SEQ_NAME, CompareMethod.Binary)
                If END_N = 1 Then ' we have reached the end of a cut
                    TmpString = CStr(InStr(1, CmdID, SEQ_END, CompareMethod.Binary))
                    ' Option Strict Off makes this a numeric comparison with 1, so it tests
                    ' whether the ID also starts with SEQ_END, which closes the whole sequence.
                    If TmpString = 1 Then
                        ' ICUT is forced to at least 1, so a sequence with no numbered markers
                        ' still stores its count in EACH_CUT(1).
                        If ICUT = 0 Then ICUT = 1
                        EACH_CUT(ICUT) = IPNTS
                        IPNTS = 0
                        ReDim Preserve FLAG.FLG_VAL(IFlag)
                        ' Leaving through GET_OUT skips the ICUT decrement below.
                        GoTo GET_OUT
                    Else
                        ' The cut number is the numeric text after the first underscore; an ID
                        ' ending in _3 gives ICUT = 3.
                        ICUT = Val(Right(CmdID, Len(CmdID) - InStr(1, CmdID, "_", CompareMethod.Binary)))
                        ' A new marker closes the previous cut, so the points counted since the
                        ' last marker are stored one slot below the new cut number; with no
                        ' points, the new cut's own slot is set to 0 instead.
                        If IPNTS = 0 Then
                            EACH_CUT(ICUT) = 0
                        Else
                            EACH_CUT(ICUT - 1) = IPNTS
                            IPNTS = 0
                        End If
                    End If
                End If
            End If
        Loop
        ' Reached only when the commands run out without an end marker, leaving ICUT one below the
        ' last marker's number.
        ICUT -= 1 ' Subtract 1 from the cut
GET_OUT:
    End Sub
	
    ''' <summary>
    ''' Grades each stored dimension, prints the table and flag summary, and sets
    ''' CMM_RESPONSE.PARTCHK for occupied pallet positions. ActPosNo is the number of positions to
    ''' report; it is ByRef, so the ELE case also resets the caller's variable to 1.
    ''' </summary>
    Public Sub SET_FLAG(Optional ByRef ActPosNo As Short = 1)
        Dim TolValue As Double
        Dim CalValue As Double
        Dim OutOfTol As Double

        Dim PartID As Short
        Dim PartCount As Short
        Dim CNT As Short
        Dim FLG As Short
        Dim PDIWkp As Boolean
        Dim InspString As String
        Dim NomiString As String
        Dim MValString As String
        Dim PtolString As String
        Dim MtolString As String
        Dim DEV As String
        Dim OOT As String
        Dim TEMP1 As Double
        Dim TEMP2 As Double
        Dim FLAG_CODE As Short
        Dim FloatToString As String
        Dim FloatNom As Double
        Dim FloatPtol As Double
        Dim FloatMtol As Double
        Dim FloatMval As Double
        Dim INTO, OUTOF, IntOOT As Double
        Dim TmpText As String

        Dim RIGTJUST As String = "     "
        Dim StandError, StandError1 As String


        StandError = ""
        PRINT_MSG(StandError)
        StandError = LANG(9151) + Space(6) + LANG(9152) + Space(7) + LANG(9153) + Space(5) + LANG(9154) + Space(5) + LANG(9155) + Space(6) + LANG(9156) + Space(8) + LANG(9157)
        PRINT_MSG(StandError)
        StandError = "-----------------------------------------------------------------------"
        PRINT_MSG(StandError)
        MainPage.DISP_DATA.Text = ""
        MainPage.DISP_DATA.Text = MainPage.DISP_DATA.Text & LANG(9151) & Space(8) & LANG(9152) & Space(8) & LANG(9153) & Space(8) & LANG(9154) & Space(8) & LANG(9155) & Space(8) & LANG(9156) & Space(8) & LANG(9157) & Space(8) & vbCrLf
        MainPage.DISP_DATA.Text = MainPage.DISP_DATA.Text & "----------------------------------------------------------------------" & vbCrLf
        Select Case MeasType
            Case "ELE"
                ' For ELE, PartOffNo takes the last cut number found by GET_FLAGS and only one
                ' position is reported.
                PartOffNo = ICUT
                ActPosNo = 1

            Case "WKP", "QUA"

                If CMM_RESPONSE.POSITION = "ALL" Then
                    PartCount = 1
                Else
                    PartCount = PalletLocationsNo
                End If

        End Select
        PartID = 0


        For I = 1 To ActPosNo
            Select Case MeasType
                Case "ELE"
                Case "WKP"
                    StandError = ""
                    PRINT_MSG(StandError)
                    If WKP_LOC(I) > 0 Then
                        StandError = LANG(2108) + ": " & Str(I) & "   S/N: " + PALLET_SN(I)
                        PRINT_MSG(StandError)
                        MainPage.DISP_DATA.Text = MainPage.DISP_DATA.Text & LANG(2108) & ": " & Str(I) & "   S/N: " & PALLET_SN(I) & vbCrLf
                    End If
            End Select

            ' Positions whose WKP_LOC is 0 print no rows.
            If WKP_LOC(I) = 0 Then GoTo Next_I
            StandError = "EDM " & Str(I)
            PRINT_MSG(StandError)
            MainPage.DISP_DATA.Text = MainPage.DISP_DATA.Text & SEQ_NAME & " " & Str(I) & vbCrLf
            For CNT = 1 To EACH_CUT(I) ' Loop thru Number of cut to print header then flags
                ' Entries are indexed as if every position held EACH_CUT(I) entries placed one
                ' position after another; with 5 per position, position 2's third entry is 5 × 1 +
                ' 3 = 8.
                FLG = (EACH_CUT(I) * (I - 1)) + CNT
                TmpText = ""
                ' Measured and nominal are compared as magnitudes, so a negative nominal is graded
                ' by size; the minus tolerance is negated, turning a stored -0.020 into 0.020.
                CalValue = Abs(Val(FLAG.FLG_VAL(FLG).MVAL))
                FloatNom = Abs(Val(FLAG.FLG_VAL(FLG).NOMIN))
                FloatPtol = Val(FLAG.FLG_VAL(FLG).PTOL)
                FloatMtol = -Val(FLAG.FLG_VAL(FLG).MTOL)

                ' INTO and OUTOF are the tolerance limits, and TEMP2 and TEMP1 sit three quarters
                ' of the way from nominal to each limit.
                INTO = FloatNom + Abs(FloatPtol)
                OUTOF = FloatNom - Abs(FloatMtol)
                TEMP2 = FloatNom + Abs(FloatPtol) * 3 / 4
                TEMP1 = FloatNom - Abs(FloatMtol) * 3 / 4
                ' With nominal 10.000 and tolerances +0.020/-0.020 the bounds are 10.020, 10.015,
                ' 9.985 and 9.980: 10.025 gives 3, 10.017 gives 2, 9.990 gives -1 and 9.970 gives
                ' -3. The tests run in order and later ones win, so a value exactly at nominal
                ' ends as -1, not 1.
                If CalValue > INTO Then FLAG_CODE = 3
                If CalValue <= INTO And CalValue >= TEMP2 Then FLAG_CODE = 2
                If CalValue < TEMP2 And CalValue >= FloatNom Then FLAG_CODE = 1
                If CalValue < OUTOF Then FLAG_CODE = -3
                If CalValue >= OUTOF And CalValue <= TEMP1 Then FLAG_CODE = -2
                If CalValue > TEMP1 And CalValue <= FloatNom Then FLAG_CODE = -1

                ' A negative plus tolerance flips the code's sign; a zero one leaves the code as
                ' computed.
                If FloatPtol <> 0 Then
                    FLAG.FLG_VAL(FLG).FLG = CStr(FLAG_CODE * Sign(FloatPtol))
                Else
                    FLAG.FLG_VAL(FLG).FLG = CStr(FLAG_CODE)
                End If
                ' At least two digits, so entry 7 prints as 07.
                InspString = Format(FLG, "0#") 'inspection number

                NomiString = FormatNumber((FLAG.FLG_VAL(FLG).NOMIN), DecimalPlaces, TriState.True, TriState.False, TriState.UseDefault).PadLeft(9) & vbTab 'nominal
                MValString = FormatNumber((FLAG.FLG_VAL(FLG).MVAL), DecimalPlaces, TriState.True, TriState.False, TriState.UseDefault).PadLeft(9 + DecimalPlaces - 3) 'measure
                PtolString = FormatNumber((FloatPtol), 3, TriState.True, TriState.False, TriState.UseDefault).PadLeft(7) & vbTab
                MtolString = FormatNumber((FloatMtol), 3, TriState.True, TriState.False, TriState.UseDefault).PadLeft(6) & vbTab 'mtol
                ' Deviation and out-of-tolerance are printed as magnitudes carrying the flag's
                ' sign, so their sign always agrees with the flag code.
                DEV = FormatNumber((Abs(Val(FLAG.FLG_VAL(FLG).DEV))) * Sign(CDbl(FLAG.FLG_VAL(FLG).FLG)), DecimalPlaces, TriState.True, TriState.False, TriState.UseDefault).PadLeft(7 + DecimalPlaces - 3) & vbTab
                OOT = FormatNumber((Abs(Val(FLAG.FLG_VAL(FLG).OOT))) * Sign(CDbl(FLAG.FLG_VAL(FLG).FLG)), 3, TriState.True, TriState.False, TriState.UseDefault).PadLeft(7) & vbTab '##0.000
                StandError = InspString & RIGTJUST & NomiString & MValString & PtolString & MtolString & DEV & OOT
                PRINT_MSG(StandError)
                MainPage.DISP_DATA.Text = MainPage.DISP_DATA.Text & InspString & RIGTJUST & NomiString & MValString & PtolString & MtolString & DEV & OOT & vbCrLf

            Next
Next_I:
        Next

        ' Now we will display the 1D number as an error in /CHGFLGS  FLG(i) = #

        StandError = ""
        PRINT_MSG(StandError)
        StandError = LANG(9125) & vbCrLf & "******************" & vbCrLf & "                   "
        PRINT_MSG(StandError)
        MainPage.DISP_DATA.Text = MainPage.DISP_DATA.Text & vbCrLf & LANG(9125) & vbCrLf
        MainPage.DISP_DATA.Text = MainPage.DISP_DATA.Text + "******************" + vbCrLf

        I = 0
        Do While I < IFlag
            PartID = (I / 6) + 1

            If WKP_LOC(PartID) = 0 Then
                I += 6
            Else
                TmpText = ""
                For CNT = 1 To 6

                    I = I + 1
                    If I <= IFlag Then
                        ' Str puts a leading space before a positive number; it is kept for
                        ' one-digit indexes and trimmed for larger ones, so FLG( 7) and FLG(12)
                        ' take the same width.
                        If I <= 9 Then
                            TmpText = TmpText & "FLG(" & Str(I) & ")= " & Str(CDbl(FLAG.FLG_VAL(I).FLG)) & "   "
                        Else
                            TmpText = TmpText & "FLG(" & Trim(Str(I)) & ")= " & Str(CDbl(FLAG.FLG_VAL(I).FLG)) & "   "
                        End If
                    End If
                Next

                PRINT_MSG(TmpText)
                MainPage.DISP_DATA.Text = MainPage.DISP_DATA.Text + TmpText + vbCrLf + vbCrLf

            End If

        Loop
        For CNT = 1 To PalletLocationsNo
            If WKP_LOC(CNT) > 0 Then
                PDIWkp = False
                ' First entry of this position, using the same layout as the table loop: with 5
                ' entries per position, position 3 starts at entry 11.
                PartID = ((CNT - 1) * EACH_CUT(CNT)) + 1
                TmpText = ""
                For I = PartID To PartID + EACH_CUT(CNT) - 1
                    ' FLG is stored as text but compared as a number under Option Strict Off, so
                    ' only codes 3 and -3, beyond the tolerance limits, reject the part.
                    If FLAG.FLG_VAL(I).FLG = -3 Or FLAG.FLG_VAL(I).FLG = 3 Then

                        If MeasType = "WKP" Or MeasType = "QUA" Then
                            ' For this part, get the 1D number
                            FLG = I Mod EACH_CUT(CNT)
                            ' The position number is the entry index divided by the count per
                            ' position, rounded up: with 5 per position, entry 7 gives Int(1.4) +
                            ' 1 = 2 and entry 10 gives 10 / 5 = 2.
                            If FLG > 0 Then
                                FLG = (Int(I / EACH_CUT(CNT))) + 1
                            Else
                                FLG = Int(I / EACH_CUT(CNT))
                            End If

                            ' With more than one position the message names the position and its
                            ' serial number; otherwise only the reject text is shown.
                            If ActPosNo > 1 Then
                                StandError = LANG(2106) & ": " + Str(FLG) & "   S/N: " + PALLET_SN(FLG) & " :" & LANG(2104)
                                PRINT_MSG(StandError)
                                StandError = ""
                                PRINT_MSG(StandError)
                                MainPage.DISP_DATA.Text = MainPage.DISP_DATA.Text + LANG(2108) + ": " + Str(FLG) + "   S/N: " + PALLET_SN(FLG) + " :" + LANG(2104) + vbCrLf & vbCrLf
                            Else
                                StandError = LANG(2104)
                                PRINT_MSG(StandError)
                                StandError = ""
                                PRINT_MSG(StandError)
                                MainPage.DISP_DATA.Text = MainPage.DISP_DATA.Text & LANG(2104) & vbCrLf & vbCrLf
                            End If


                            I = FLG * PartOffNo

                            PDIWkp = True


                        Else
                            ' For other measurement types, the first out-of-tolerance flag marks
                            ' this position as an error and stops the check.
                            CMM_RESPONSE.PARTCHK(CNT) = "CMM_PART_ERR"
                            Msg = LANG(2104)
                            DISPLAY_MSG((Msg))
                            MainPage.MESS(0).Text = Msg
                            MainPage.MESS(1).Text = ""
                            ' Leaving the sub here means later positions keep whatever PARTCHK
                            ' value they already had.
                            GoTo GET_OUT
                        End If
                    End If
                    ' This test runs after every flag. The first rejected flag marks this position
                    ' as an error and ends its check; the next position is checked on its own
                    ' flags. Until then, each passing flag sets CMM_PART_OK again.
                    If PDIWkp = True Then
                        CMM_RESPONSE.PARTCHK(CNT) = "CMM_PART_ERR"
                        Msg = LANG(2104)
                        DISPLAY_MSG((Msg))
                        MainPage.MESS(0).Text = Msg
                        MainPage.MESS(1).Text = ""
                        Exit For
                    Else
                        CMM_RESPONSE.PARTCHK(CNT) = "CMM_PART_OK"
                        Msg = LANG(2105)
                        DISPLAY_MSG((Msg))
                        MainPage.MESS(0).Text = Msg
                        MainPage.MESS(1).Text = ""
                    End If
                Next
            End If
        Next

        Select Case SEQ_NAME
            Case "EDM"

            Case "WKP"

        End Select
GET_OUT:
    End Sub
End Module
