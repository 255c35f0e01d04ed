' Runs a PC-DMIS part program that measures offsets, then reads the DATA_MEAS.DAT file it leaves
' behind as a flat list of values, six per offset (X, Y, Z, A, B, C). It works out which pallet
' slots hold real data, shows each offset in DISP_DATA and the message log, and passes each one to
' PP_Output. It then moves MY_CMM_OFF to the offsets file and can also build an Excel report.
' State is shared through module-level globals such as CWords, WKP_LOC, PalletLocationsNo,
' PartOffNo and CMM_RESPONSE. The function returns True unless a step fails, and each failure path
' also stores its text in CMM_RESPONSE.MESSAGE.
Imports PCDLRN
Imports Microsoft.Office.Interop
Imports Microsoft.VisualBasic.FileIO
Imports System.IO

Partial Module HS_MeasurementProcess

	'------------------------------------------------------------------------------------------------------------------------
	' MEASUREMENT OF THE PART PROGRAM DPOC TEMPLATE FOR OFFSETS
	'------------------------------------------------------------------------------------------------------------------------

	Public Function RunPartProgramOffsets() As Boolean
		Dim PalletsCount As Short
		Dim arr_parts() As String
		Dim pcmdcnt As Short
		Dim OffsDir As String
		Dim n As Short, k As Short
		Dim part_name As String, TmpFile As String
		Dim isPartial As Boolean
		Dim msgLine As String, Elapsed_Time As TimeSpan
		' sign_offs is the 1-based offset number handed to PP_Output.
		Dim sign_offs As Short, StartPos As Short
		Dim l As Integer
		Dim MyWatch As Stopwatch
		Dim IntTime As Integer
		Dim PartOkFile As String

		' Any exception sets the result to False, quits PC-DMIS and shows a top-most box with the
		' message and a line number.
		Try

			MainPage.ProgramNameText.Text = Obj_Messung.Prg_Full
			' Record the start date and time for execution time picture
			part_name = Obj_Messung.Prg_Full

			' Times the whole run so the end of the function can pad short runs to about ten
			' seconds.
			MyWatch = New Stopwatch
			MyWatch.Start()

			START_TIME = Now()

			MainPage.TIME_ON.Item(0).Text = Format(Today, "dddd, MMM d yyyy")
			MainPage.TIME_ON.Item(1).Text = Format(TimeOfDay, "HH:mm:ss")

			'First, test if the file is already open, and close it
			FileClose(4)

			OPEN_MESSAGES()

			If MeasType = "ELE" Then
				PalletLocationsNo = 1
				Msg = "ELE Offsets Measurement"
			Else
				Msg = "WKP Offsets Measurement"
			End If

			MainPage.SLMESS.Item(1).Text = LANG(2103) & " " & Msg & vbCrLf

			PRINT_MSG((Msg))
			DISPLAY_MSG((Msg))
			' Starts as True; each failure branch below turns it to False.
			RunPartProgramOffsets = True

			If DetectPCDMIS() = False Then
				MainPage.ERRORS.Text = LANG(2109)
				msgLine = LANG(2110) & " : " & part_name & " " & LANG(2111) & vbCrLf
				PRINT_MSG(msgLine)
				RunPartProgramOffsets = False
				CMM_RESPONSE.MESSAGE = msgLine
			Else

				' Deleting the old DATA_MEAS.DAT means that, after execution, the file exists only
				' if this run wrote it, and that existence is the success test used below.
				TmpFile = ROOT_DIR & "TEMP\DATA_MEAS.DAT"

				If chk_if_exists(TmpFile) = True Then
					DeleteFile(TmpFile)
				End If

				'  '' Open the PartProgram
				APP_PCDMIS.Visible = My.Settings.PCD_AlwaysVisible
				PCD_PARTS = APP_PCDMIS.PartPrograms
				PCD_PART = PCD_PARTS.Open(part_name, CMM_NAME)

				'' The commands collection of the part program
				PCD_CMDS = PCD_PART.Commands

				'Insert par for Offsets
				InsertParameters(False) 'False - No R axis; True - with R axis

				' Return the results of the measure

				MainPage.ERRORS.Text = LANG(2112) & "... "

				' Marks every command so the whole part program executes.
				PCD_CMDS.MarkAll(True)

				' Execute Partprogram
				PCD_PART.ExecuteDialogVisible = True
				' A False result means execution did not end normally, so nothing is read and the
				' part program is closed.
				If HappyEndExec(part_name) = False Then
					RunPartProgramOffsets = False
					msgLine = LANG(2113) & " : " & part_name & " " & LANG(2114)
					PRINT_MSG(msgLine & vbCrLf)
					PCD_PART.Close()
					CMM_RESPONSE.MESSAGE = msgLine
				Else
					msgLine = LANG(2113) & " : " & part_name & " " & LANG(2115) & vbCrLf
					PRINT_MSG(msgLine)
					If chk_if_exists(TmpFile) = True Then
						MainPage.MESS.Item(2).Text = LANG(2116) & " " & TmpFile & " " & LANG(2117) & "..."

						' CLEARING THE DISPLAY_DATA SCREEN
						MainPage.DISP_DATA.Visible = True

						MainPage.DISP_DATA.Text = MainPage.DISP_DATA.Text & vbCrLf & vbCrLf

						' Holds up to 50 slots: WKP_LOC(0) is the slot count and WKP_LOC(1..n)
						' flags each slot as 1 (measured) or 0.
						ReDim WKP_LOC(50), CMM_RESPONSE.PARTCHK(50)

						AllData = GetFileContents(TmpFile) ' read the file into a string 

						' Splitting on CR leaves the LF of each CRLF at the start of the next
						' piece; a piece that is only an LF, such as the one after the final line
						' break, is dropped below, and the rest are trimmed of spaces.
						CWords = Split(AllData, vbCr)

						k = 0
						ReDim Preserve arr_parts(k)
						For n = 0 To CWords.Length - 1
							If CWords(n) <> vbLf Then
								ReDim Preserve arr_parts(k)
								arr_parts(k) = Trim(CWords(n))
								k += 1
							End If
						Next

						l = arr_parts.Length
						ReDim CWords(l)
						CWords = arr_parts

						'LETTURA DEL NUMERO DI POSIZIONI DI MISURA
						If CMM_RESPONSE.POSITION = "ALL" Then
							WKP_LOC(0) = 0 ' Slots measured
							CMD_INDEX = 0
							pcmdcnt = PCD_CMDS.Count
							While (CMD_INDEX < pcmdcnt)
								CMD_INDEX += 1
								PCD_CMD = PCD_CMDS.Item(CMD_INDEX)
								If InStr(1, PCD_CMD.ID, "EDM_", CompareMethod.Text) <> 1 Then Continue While
								If PCD_CMD.ID = "EDM_END" Then Exit While
								WKP_LOC(0) += 1
							End While
							PalletLocationsNo = WKP_LOC(0)
							' Assumes one extra trailing value in CWords. Example: 2 slots with 3
							' offsets each give 36 values plus 1, so (37 - 1) / 6 = 6, and 6 / 2 =
							' 3 offsets per slot.
							PartOffNo = (CWords.Length - 1) / 6 ' Number of readouts per slot. 6 fields: X,Y,Z,A,B,C
							PartOffNo = PartOffNo / PalletLocationsNo
							For I = 1 To PalletLocationsNo
								'Check if a position has been measured or not
								k = (I - 1) * 6 * PartOffNo
								Console.WriteLine("K= " & CStr(k) & "   WORDS(K) = " & CWords(k))

								' A value of 999.0 in the slot's first X field marks a slot that was
								' not measured. Only slots set to 1 here are printed and written later.
								If CDbl(CWords(k)) = 999.0# Then
									WKP_LOC(I) = 0
								Else
									WKP_LOC(I) = 1
								End If
							Next

						Else ' MEASURE ONLY SELECTED POSITION
							' ONLY ONE POSITION MEASURED
							WKP_LOC(0) = CShort(CMM_RESPONSE.POSITION)
							PalletLocationsNo = WKP_LOC(0)
							PartOffNo = (CWords.Length - 1) / 6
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


						'_____________________________________PRINTING THE DATA____________________________________________________


						MainPage.DISP_DATA.Text = ""

						MainPage.ERRORS.Text = LANG(2124) '"Read Data File..."

						' Getting the file
						pcmdcnt = PCD_CMDS.Count

						' Resets these globals, then scans the whole command list again, calling
						' GET_FLAGS for each command whose ID is "PROCESS".
						ICUT = 0
						IPNTS = 0
						IFlag = 0

						CMD_INDEX = 0

						' Show in the DISP_DATA window
						MainPage.DISP_DATA.Visible = True

						'Loop for all the elements in this command collection
						While (CMD_INDEX < pcmdcnt)

							'Increment from 0 to N-1
							CMD_INDEX += 1

							'Get the command at position i
							PCD_CMD = PCD_CMDS.Item(CMD_INDEX)

							If PCD_CMD.ID = "PROCESS" Then
								GET_FLAGS()
							End If
						End While

						' In both modes PalletsCount ends equal to PalletLocationsNo. WKP also
						' fills PALLET_SN with the labels "1" to "n" used in the slot headers. Any
						' other MeasType leaves PalletsCount at its default of 0, so the print
						' loop is skipped.
						Select Case MeasType
							Case "ELE"
								PalletsCount = PalletLocationsNo
							Case "WKP"
								ReDim PALLET_SN(PalletLocationsNo)
								Select Case PalletLocationsNo
									Case 1
										PALLET_SN(1) = CStr(PalletLocationsNo)
									Case Else
										For k = 1 To PalletLocationsNo
											PALLET_SN(k) = CStr(k)
										Next
								End Select
								PalletsCount = PalletLocationsNo
						End Select

						SET_FLAG((PalletsCount))

						' GETTING THE STATUS OF THE PART. PART_OK_FLAG = TRUE (GOOD PART), = FALSE (WRONG PART)
						isPartial = False
						' A failed status check only writes a message; processing continues.
						If CHK_PART_STATUS() = False Then
							PRINT_MSG(LANG(2104))
						End If

						If isPartial = True Then
						Else
							OffsDir = EDMDIR
						End If

						If CMM_RESPONSE.POSITION = "ALL" Then
							StartPos = 1
						Else
							StartPos = PalletLocationsNo
						End If

						For I = 1 To PalletsCount
							' Only slots flagged 1 above are printed and written.
							If WKP_LOC(I) > 0 Then
								Select Case MeasType
									Case "ELE"
										' NOTHING TO BE WRITTEN
									Case "WKP"
										If PalletsCount > 1 Then
											PRINT_MSG("")
											PRINT_MSG(LANG(2108) & ": " & Str(I) & "   S/N: " & PALLET_SN(I))
											MainPage.DISP_DATA.Text = MainPage.DISP_DATA.Text & vbCrLf & LANG(2108) & ": " & Str(I) & "   S/N: " & PALLET_SN(I) & vbCrLf
										Else
											PRINT_MSG("")
											MainPage.DISP_DATA.Text = MainPage.DISP_DATA.Text & vbCrLf
										End If
								End Select

								For n = 1 To PartOffNo

									If CMM_RESPONSE.POSITION = "ALL" Then
										' With "ALL", for example, PartOffNo = 3, I = 2 and n = 2
										' give k = 18 + 6 = 24. For a single position, the values
										' start at 0.
										k = (I - 1) * 6 * PartOffNo + (n - 1) * 6
									Else
										k = (n - 1) * 6
									End If

									Obj_Messung.VALX = CWords(k)
									Obj_Messung.VALY = CWords(k + 1)
									Obj_Messung.VALZ = CWords(k + 2)

									Obj_Messung.VALA = CWords(k + 3)
									Obj_Messung.VALB = CWords(k + 4)
									Obj_Messung.VALC = CWords(k + 5)

									' An X of 999 marks an unmeasured offset: only its [EDM_n] tag
									' is shown, and PP_Output is not called for it.
									If Obj_Messung.VALX = 999.0# Then
										MyText(1) = "[EDM_" & Trim(Str(n)) & "]"
										MainPage.DISP_DATA.Text = MainPage.DISP_DATA.Text & MyText(1) & vbCrLf & vbCrLf
										MyText(1) = "[EDM_" & Trim(Str(n)) & "] "
										msgLine = MyText(1) & vbCrLf
										PRINT_MSG(msgLine)
									Else

										' The screen line separates fields with tabs. The Y
										' padding grows with DecimalPlaces; for example, 4 places
										' pad to 10 characters.
										MyText(1) = "[EDM_" & Trim(Str(n)) & "]" & vbTab & vbTab

										MyText(2) = "X = " & FormatNumber(Obj_Messung.VALX, DecimalPlaces, TriState.True, TriState.False, TriState.UseDefault).PadLeft(9) & vbTab
										MyText(3) = "Y = " & FormatNumber(Obj_Messung.VALY, DecimalPlaces, TriState.True, TriState.False, TriState.UseDefault).PadLeft(9 + DecimalPlaces - 3) & vbTab
										MyText(4) = "Z = " & FormatNumber(Obj_Messung.VALZ, DecimalPlaces, TriState.True, TriState.False, TriState.UseDefault).PadLeft(7) & vbTab
										MyText(5) = "A = " & FormatNumber(Obj_Messung.VALA, DecimalPlaces, TriState.True, TriState.False, TriState.UseDefault).PadLeft(7) & vbTab
										MyText(6) = "B = " & FormatNumber(Obj_Messung.VALB, DecimalPlaces, TriState.True, TriState.False, TriState.UseDefault).PadLeft(7) & vbTab
										MyText(7) = "C = " & FormatNumber(Obj_Messung.VALC, DecimalPlaces, TriState.True, TriState.False, TriState.UseDefault).PadLeft(7) & vbTab

										MainPage.DISP_DATA.Text = MainPage.DISP_DATA.Text & MyText(1) & MyText(2) & MyText(3) & MyText(4) & MyText(5) & MyText(6) & MyText(7) & vbCrLf & vbCrLf
										' The log label is padded to 9 characters so the columns
										' line up: "[EDM_1]" plus two spaces, or "[EDM_10]" plus
										' one space.
										If n <= 9 Then
											MyText(1) = "[EDM_" & Trim(Str(n)) & "]  "
										Else
											MyText(1) = "[EDM_" & Trim(Str(n)) & "] "
										End If

										MyText(2) = "X = " & FormatNumber(Obj_Messung.VALX, DecimalPlaces, TriState.True, TriState.False, TriState.UseDefault).PadLeft(9) & vbTab
										MyText(3) = "Y = " & FormatNumber(Obj_Messung.VALY, DecimalPlaces, TriState.True, TriState.False, TriState.UseDefault).PadLeft(9) & vbTab
										MyText(4) = "Z = " & FormatNumber(Obj_Messung.VALZ, DecimalPlaces, TriState.True, TriState.False, TriState.UseDefault).PadLeft(9) & vbTab

										msgLine = MyText(1) & MyText(2) & MyText(3) & MyText(4)
										PRINT_MSG(msgLine)

										If n <= 9 Then
										Else
											MyText(1) = "        "
										End If

										' Indents the A/B/C line by 9 spaces so it sits under the
										' X/Y/Z values of the line above.
										MyText(1) = Space(9)
										MyText(5) = "A = " & FormatNumber(Obj_Messung.VALA, DecimalPlaces, TriState.True, TriState.False, TriState.UseDefault).PadLeft(9) & vbTab
										MyText(6) = "B = " & FormatNumber(Obj_Messung.VALB, DecimalPlaces, TriState.True, TriState.False, TriState.UseDefault).PadLeft(9) & vbTab
										MyText(7) = "C = " & FormatNumber(Obj_Messung.VALC, DecimalPlaces, TriState.True, TriState.False, TriState.UseDefault).PadLeft(9) & vbTab
										msgLine = MyText(1) & MyText(5) & MyText(6) & MyText(7)

										PRINT_MSG(msgLine)

										' *****************************************************************************************************************
										'PRINTING OF THE OFFSETS FILE
										'*****************************************************************************************************************

										If CMM_RESPONSE.POSITION = "ALL" Then
											' Numbers offsets across all slots. For example, with
											' "ALL", I = 2, PartOffNo = 3 and n = 1 give 4. For a
											' single position, numbering restarts at 1.
											sign_offs = (I - 1) * PartOffNo + n
										Else
											sign_offs = n
										End If

										If isPartial = False Then
											PP_Output(sign_offs)
										End If

									End If
								Next n

							End If
						Next 'I PALLET NUMBER

						'********************************************************************************************************
						' HERE ESCAPE IF THE PARTPROGRAM IS PARTIAL
						If isPartial = True Then
						Else
							'FOR NORMAL PP EXECUTION

							If CMM_RESPONSE.OFFSETS = "" Then
								' An empty OFFSETS falls back to EDMDIR and the file name
								' OFFSET3R.TXT, and OFFSETS is overwritten with that folder.
								' Otherwise OFFSETS is used as the full file path.
								CMM_RESPONSE.OFFSETS = EDMDIR
								OffsetsFile = CMM_RESPONSE.OFFSETS & "OFFSET3R.TXT"
							Else
								OffsetsFile = CMM_RESPONSE.OFFSETS
							End If

							' Any existing target is removed before MY_CMM_OFF is renamed onto it.
							If chk_if_exists(OffsetsFile) = True Then Kill(OffsetsFile)
							PartOkFile = GetShortFileName(OffsetsFile)
							If PartOkFile = "MISSING" Then PartOkFile = EDMDIR & "\OFFSET3R.TXT"

							' If MY_CMM_OFF is missing, the run fails, but it still goes on to
							' close files, build the report and close the part program.
							If chk_if_exists(MY_CMM_OFF) = True Then
								RenameFile(MY_CMM_OFF, OffsetsFile)
							Else
								MsgBox("The file " & MY_CMM_OFF & " doesn't exist!")
								RunPartProgramOffsets = False
								CMM_RESPONSE.MESSAGE = "The file " & MY_CMM_OFF & " doesn't exist!"
							End If

						End If

						PRINT_MSG("")

						' Closes the file numbers 12 and 4, in case they are still open.
						FileClose(12)
						FileClose(4)

						'Printing the OffsetFile

						'"LOADING REPORTS..."

						If SkipXLS = False Then

							' The Excel report is built only when SkipXLS is False, and the
							' workbook is then copied to bEXCEL_FILE_F.
							PAGE_NAME = "OFFSETS"
							DISPLAY_MSG(LANG(2120))

							EXCEL_GEN((EXCEL_FILE_F))

							CopyFile(EXCEL_FILE_F, bEXCEL_FILE_F)

						End If

						' Closes the part program, releases the objects, and returns HOME unless a
						' waiting loop is running.
						PCD_PART.Close()
						DEL_OBJECTS()

						If WaitingLoopIsActive = False Then HOME()
					Else
						MainPage.MESS.Item(2).Text = LANG(2116) & " " & TmpFile & " " & LANG(2118)
						MainPage.MESS.Item(3).Text = LANG(2119)
						RunPartProgramOffsets = False
						msgLine = LANG(2116) & " " & TmpFile & " " & LANG(2118) & " " & LANG(2119)
						PRINT_MSG(msgLine)
						PCD_PART.Close()
						CMM_RESPONSE.MESSAGE = msgLine
					End If
				End If

				' Reached by every path after PC-DMIS was detected, whether it succeeded or
				' failed, so the application is always hidden and quit.
				APP_PCDMIS.Visible = False
				DEL_OBJECTS()
				APP_PCDMIS.Quit()
			End If ' END DETECT CMM PRESENCE

			'----------------------------------------------------------------------------------------------------------------------
			MyWatch.Stop()

			Elapsed_Time = MyWatch.Elapsed
			GET_ALL_TIME(Elapsed_Time)

			'Verifica tempo di esecuzione > di 10 secondi
			IntTime = Decimal.Divide(Math.Round(New Decimal(Elapsed_Time.TotalMilliseconds)), 1000)
			If IntTime < 10 Then
				Sleep((10 - IntTime) * 1000)
			End If

		Catch ex As Exception
			RunPartProgramOffsets = False
			' Closes the programs left open in PC-DMIS.
			If Not APP_PCDMIS Is Nothing Then APP_PCDMIS.Quit()
			' Frame 0 is the frame where the exception was thrown, which may be inside a called
			' method; its line number is 0 when no symbol information is available.
			Dim st As New StackTrace(ex, True)
			clsTopMostMessageBox.Show("Part Program Quality", ex.Message & vbCrLf & "Error in RunPartProgramOffsets - Line number: " & st.GetFrame(0).GetFileLineNumber().ToString(), MessageBoxButtons.OK, MessageBoxIcon.Hand)
		End Try

	End Function

End Module
