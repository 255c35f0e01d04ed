' Writes measurement results from the PCD_CMDS command list into the REZULTATE Excel workbook
' through Excel Interop. It first inserts one formatted sheet for each pallet location whose
' WKP_LOC entry is above zero. It then walks the commands and writes each dimension as a header
' block followed by one row per axis, using LocationSheet to pick the target sheet. For the
' OFFSETS page it appends six offset values per part taken from CWords, and for the QUALITY page
' it copies each location's sheet into its own workbook file. The row pointer S, the sheet
' reference PAGINA_NOUA and outside state such as WKP_LOC, PALLET_SN, MeasType and SEQ_NAME run
' through all phases, so the sheet-building loop must run first, because the later loops find
' sheets by position.
Imports PCDLRN
Imports Microsoft.Office

Imports System.IO
Imports System.Math
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Reflection.Missing
Imports System.Type
Imports Excel = Microsoft.Office.Interop.Excel


Partial Module HS_MeasurementProcess

    ''' <summary>
    ''' ActiveXLSfile is only read here: it becomes every new sheet's centre header and part of the
    ''' final status text.
    ''' </summary>
    Public Sub EDMOutputXlsSheets(ByRef ActiveXLSfile As String)
        Dim CH_Page As Microsoft.Office.Interop.Excel.Worksheet
        Dim WS_Font As Microsoft.Office.Interop.Excel.Font
        Dim MyStyle As Microsoft.Office.Interop.Excel.Style

        ' S is the current row on the current sheet and X the column. Y is reused: first as a
        ' header row counter, then as the WKP sheet-switch counter, then as the location index in
        ' the offsets phase. K is the location number parsed from a command ID.
        Dim S, X, Y, L, J, K As Short
        Dim xi, yi, Lin_Ptr, maxI As Short
        Dim SHEET_END As Boolean
        Dim MESAJE As String
        Dim SeqNameL As String

        Dim DEC_FORMAT = ""

        Dim PageSetuPC As PageSetup
        Dim Exc_Workbook1 As Microsoft.Office.Interop.Excel.Workbook

        '  #2221  - Add Style to sheet - Workaround to fix Date/Time problem
        MyStyle = REZULTATE.Styles.Add("MyStyle")

        ' Locations are visited from highest to lowest and each new sheet is inserted before sheet
        ' 1. The lowest location therefore ends up as sheet 1 and the rest follow in ascending
        ' order, which is the order LocationSheet assumes.
        For I = PalletLocationsNo To 1 Step -1
            If (WKP_LOC(I) > 0) Then

                If (MeasType = "WKP") Or (MeasType = "QUA") Then
                    ' A location with no serial number gets its own number as text, so the sheet
                    ' name and the QUALITY file name are never built from an empty serial.
                    If PALLET_SN(I) = "" Then
                        PALLET_SN(I) = Trim(Str(I))
                    End If
                    SeqNameL = PAGE_NAME & "_" & PALLET_SN(I) & "_"
                Else : SeqNameL = PAGE_NAME & "_"
                End If

                ' The first sheet whose name starts with the prefix sets the next index: its
                ' trailing text plus one. For example, prefix "QUALITY_7_" and an existing sheet
                ' "QUALITY_7_2" give IDX_OFFS = 3.
                For L = 1 To REZULTATE.Worksheets.Count
                    PAGINA_NOUA = REZULTATE.Sheets(L)
                    If InStr(1, PAGINA_NOUA.Name, SeqNameL) = 1 Then
                        IDX_OFFS = CInt(Right(PAGINA_NOUA.Name, Len(PAGINA_NOUA.Name) - Len(SeqNameL)) + 1)
                        Exit For
                    End If
                Next
                ' If IDX_OFFS is still 0 here, numbering starts at 1.
                If (IDX_OFFS = 0) Then IDX_OFFS = 1

                CH_Page = REZULTATE.Worksheets(1)
                ' The new sheet is inserted before the current first worksheet, because the first
                ' argument of Worksheets.Add is the Before sheet.
                PAGINA_NOUA = REZULTATE.Worksheets.Add(CH_Page)

                If (MeasType = "WKP") Or (MeasType = "QUA") Then
                    ' The name is the page name, for WKP and QUA the serial, and the index. With
                    ' the example above this gives "QUALITY_7_3".
                    PAGINA_NOUA.Name = PAGE_NAME & "_" & PALLET_SN(I) & "_" & Format(IDX_OFFS, "#")
                Else : PAGINA_NOUA.Name = PAGE_NAME & "_" & Format(IDX_OFFS, "#")
                End If

                ' The style is reset to 10-point, non-bold Arial on every pass. Because it is a
                ' workbook style, this affects every sheet that uses it.
                With MyStyle
                    .Font.Bold = False
                    .Font.Size = 10
                    .Font.Name = "Arial"
                End With
                WS_Font = MyStyle.Font

                Call SetXLS_ColWidth()
                PageSetuPC = PAGINA_NOUA.PageSetup

                ' In the footer, "&P \ &N" is Excel's page-number code and total-pages code. The
                ' right footer repeats the same TIME_ON(1) text that row 2 shows.
                PAGINA_NOUA.PageSetup.CenterHeader = ActiveXLSfile
                PAGINA_NOUA.PageSetup.LeftFooter = PAGINA_NOUA.Name
                PAGINA_NOUA.PageSetup.CenterFooter = ("&P \ &N")
                PAGINA_NOUA.PageSetup.RightFooter = MainPage.TIME_ON(1).Text

                PAGINA_NOUA.Activate()
                ' Column 3 holds the header values, and it is left-aligned so that numbers and
                ' text line up the same way.
                For Y = 1 To 11
                    PAGINA_NOUA.Cells(Y, 3).HorizontalAlignment = Excel.Constants.xlLeft
                Next
                ' Header print
                PAGINA_NOUA.Cells(1, 1) = LANG(9120)
                ' Rows 1 to 8 each pair a LANG text in column 1 with a value in column 3.
                PAGINA_NOUA.Cells(1, 3) = MainPage.TIME_ON(0).Text

                PAGINA_NOUA.Cells(2, 1) = LANG(9134)
                PAGINA_NOUA.Cells(2, 3) = MainPage.TIME_ON(1).Text

                PAGINA_NOUA.Cells(3, 1) = LANG(9132)
                PAGINA_NOUA.Cells(3, 3) = PROG_NO

                PAGINA_NOUA.Cells(4, 1) = LANG(9131)
                ' The serial is written in row 4 only for WKP, even though QUA sheets are also
                ' named by serial.
                If MeasType = "WKP" Then PAGINA_NOUA.Cells(4, 3) = PALLET_SN(I)

                PAGINA_NOUA.Cells(5, 1) = LANG(9130)
                ' Row 5 holds the location number I, not its sheet position.
                PAGINA_NOUA.Cells(5, 3) = I

                PAGINA_NOUA.Cells(6, 1) = LANG(9129)
                PAGINA_NOUA.Cells(6, 3) = CMM_RESPONSE.UNIT

                PAGINA_NOUA.Cells(7, 1) = LANG(9128)
                PAGINA_NOUA.Cells(7, 3) = CUSTOMER.CMM_ID

                PAGINA_NOUA.Cells(8, 1) = LANG(9127)
                PAGINA_NOUA.Cells(8, 3) = CUSTOMER.OperName

                yi = PAGINA_NOUA.Cells(1, 9).value
                xi = PAGINA_NOUA.Cells(2, 9).value
                yi = yi + 1
                ' Row 13 is used only to set column widths: column 1 is 15 wide and columns 2 to 7
                ' are 11 wide.
                S = 13

                X = 1
                PAGINA_NOUA.Cells(S, X).ColumnWidth = 15
                For X = 2 To 7
                    PAGINA_NOUA.Cells(S, X).ColumnWidth = 11
                Next

                S = S + 1

                ' For WKP and QUA, row 14 shows the location and serial and S moves on to 15. For
                ' other types S stays at 14.
                If (MeasType = "WKP") Or (MeasType = "QUA") Then
                    PAGINA_NOUA.Cells(S, 1) = "Location on pallet:"
                    PAGINA_NOUA.Cells(S, 1).Font.Bold = False
                    PAGINA_NOUA.Cells(S, 1).HorizontalAlignment = Excel.Constants.xlLeft

                    PAGINA_NOUA.Cells(S, 2) = I
                    PAGINA_NOUA.Cells(S, 2).Font.Bold = True
                    PAGINA_NOUA.Cells(S, 2).HorizontalAlignment = Excel.Constants.xlCenter

                    PAGINA_NOUA.Cells(S, 3) = "S/N Number:"
                    PAGINA_NOUA.Cells(S, 3).Font.Bold = False
                    PAGINA_NOUA.Cells(S, 3).HorizontalAlignment = Excel.Constants.xlLeft

                    PAGINA_NOUA.Cells(S, 4) = PALLET_SN(I)
                    PAGINA_NOUA.Cells(S, 4).Font.Bold = True
                    PAGINA_NOUA.Cells(S, 4).HorizontalAlignment = Excel.Constants.xlLeft

                    S = S + 1
                End If

            End If
        Next

        MESAJE = ""

        ' SHEET_END gates all writing. It turns on at the "PROCESS" command or at the start of a
        ' sequence for a location whose WKP_LOC entry is above zero. It turns off at a sequence
        ' for a location whose entry is zero, so the dimensions of that location are skipped.
        SHEET_END = False
        Dim WKP_Dims As New Collection
        WKP_Dims.Add(PCD_CMDS)

        For J = 1 To PCD_CMDS.Count
            PCD_CMD = PCD_CMDS.Item(J)
            ' Once set at "PROCESS", writing continues until a sequence command for a zero
            ' location turns it off.
            If PCD_CMD.ID = "PROCESS" Then SHEET_END = True
            If InStr(1, PCD_CMD.ID, SEQ_NAME) = 1 Then
                ' K is the number after the first underscore. For example, "EDM_3" has its
                ' underscore at position 4 and length 5, so Right takes 1 character and K = 3.
                K = Val(Right(PCD_CMD.ID, Len(PCD_CMD.ID) - InStr(1, PCD_CMD.ID, "_")))
                ' K indexes WKP_LOC directly, so it must lie inside that array's bounds.
                If WKP_LOC(K) = 0 Then
                    SHEET_END = False
                Else
                    If (PCD_CMD.ID = "EDM_END") Then
                        S = S
                    Else
                        ' Each new location sequence restarts rows at 15, just below the header
                        ' written in the build loop, and clears the sheet-switch counter Y.
                        SHEET_END = True : S = 15 : Y = 0
                    End If
                End If
            End If

            If SHEET_END Then
                If PCD_CMD.IsDimension Then
                    ' A new header block starts for type 2040 commands, or when the command ID
                    ' differs from the last one recorded in MESAJE. Further axes of the same
                    ' dimension fall to the Else branch.
                    If (PCD_CMD.Type = 2040) Or (PCD_CMD.ID <> MESAJE) Then
                        If PCD_CMD.DimensionCommand.ID <> "" Then
                            If (MeasType = "WKP") Or (MeasType = "ELE") Or (MeasType = "QUA") Then
                                ' For EDM, the target sheet is chosen again for every header
                                ' block.
                                If (SEQ_NAME = "EDM") Then
                                    If (CMM_RESPONSE.POSITION = "ALL") Then
                                        ' With POSITION "ALL", each location's rows go to location
                                        ' K's sheet. Otherwise everything is written to the first
                                        ' sheet.
                                        PAGINA_NOUA = REZULTATE.Worksheets(LocationSheet(K))
                                    Else
                                        PAGINA_NOUA = REZULTATE.Worksheets(1)
                                    End If
                                    PageSetuPC = PAGINA_NOUA.PageSetup
                                    PAGINA_NOUA.Activate()
                                    Y = 1
                                End If
                                If (SEQ_NAME = "WKP") Then
                                    ' For WKP, the sheet changes only on the first of each group
                                    ' of PartOffNo locations. For example, with PartOffNo = 4, K =
                                    ' 1, 5 and 9 switch sheets, while K = 2 to 4 keep writing to
                                    ' the sheet chosen at K = 1.
                                    Y = (K - 1) Mod PartOffNo
                                    If (Y = 0) Then
                                        PAGINA_NOUA = REZULTATE.Worksheets(LocationSheet(K))
                                        PageSetuPC = PAGINA_NOUA.PageSetup
                                        PAGINA_NOUA.Activate()
                                        Y = 1
                                    End If
                                End If
                            End If

                            ' A header block takes two rows: the dimension ID with its first
                            ' feature, then the column titles.
                            S = S + 1
                            PAGINA_NOUA.Cells(S, 1) = PCD_CMD.DimensionCommand.ID
                            PAGINA_NOUA.Cells(S, 1).Font.Bold = True
                            PAGINA_NOUA.Cells(S, 1).HorizontalAlignment = Excel.Constants.xlCenter

                            PAGINA_NOUA.Cells(S, 2) = "Location of "
                            PAGINA_NOUA.Cells(S, 2).Font.Bold = False
                            PAGINA_NOUA.Cells(S, 3) = PCD_CMD.DimensionCommand.Feat1
                            PAGINA_NOUA.Cells(S, 3).Font.Bold = True
                            ' This line sets alignment through Excel's active sheet, not through
                            ' PAGINA_NOUA.
                            AppEXCEL.ActiveSheet.Cells(S, 3).HorizontalAlignment = Excel.Constants.xlLeft
                            X = 0

                            S = S + 1
                            PAGINA_NOUA.Cells(S, 1) = "AXIS"
                            PAGINA_NOUA.Cells(S, 2) = "NOMINAL"
                            PAGINA_NOUA.Cells(S, 3) = "MEAS"
                            PAGINA_NOUA.Cells(S, 4) = "UT"
                            PAGINA_NOUA.Cells(S, 5) = "LT"
                            PAGINA_NOUA.Cells(S, 6) = "DEV"
                            PAGINA_NOUA.Cells(S, 7) = "OOT"

                            For X = 1 To 7
                                PAGINA_NOUA.Cells(S, X).Font.Bold = True
                                PAGINA_NOUA.Cells(S, X).HorizontalAlignment = Excel.Constants.xlCenter
                            Next

                        End If
                        X = 0
                        ' MESAJE records this dimension's ID, so that later commands with the same
                        ' ID add axis rows instead of a new header.
                        MESAJE = PCD_CMD.ID

                        ' Start markers write no value row. Their ID still opens the header, and
                        ' the row advance at LOOP_J moves S onto the first data row.
                        If (PCD_CMD.Type <> OBTYPE.DIMENSION_TRUE_START_POSITION) And (PCD_CMD.Type <> OBTYPE.DIMENSION_START_LOCATION) Then
                            Msg = "2 " & Str(PCD_CMD.Type) & "    " & PCD_CMD.TypeDescription & "    " & PCD_CMD.DimensionCommand.ID
                            Call DEBUG_MSG(Msg)
                            ' Trace: the header is at row s+1 and the titles at s+2. A command
                            ' with an ID writes its value at s+3. A start marker skips this step,
                            ' and LOOP_J then brings S to s+3 for the next axis command.
                            If PCD_CMD.DimensionCommand.ID <> "" Then S = S + 1
                            PAGINA_NOUA.Cells(S, 1).Font.Bold = True
                            PAGINA_NOUA.Cells(S, 1).HorizontalAlignment = Excel.Constants.xlCenter

                            ' Column 1 gets a short label for the dimension type. Types not listed
                            ' here end up at LOOP_J with no values, which leaves a blank row.
                            Select Case PCD_CMD.Type
                                Case numtyp.DTXX : PAGINA_NOUA.Cells(S, 1) = "V"
                                Case numtyp.DTX : PAGINA_NOUA.Cells(S, 1) = "X"
                                Case numtyp.DTY : PAGINA_NOUA.Cells(S, 1) = "Y"
                                Case numtyp.DTZ : PAGINA_NOUA.Cells(S, 1) = "Z"
                                Case numtyp.DTD : PAGINA_NOUA.Cells(S, 1) = "D"
                                Case numtyp.DTR : PAGINA_NOUA.Cells(S, 1) = "R"
                                Case numtyp.DTA : PAGINA_NOUA.Cells(S, 1) = "A"
                                Case numtyp.DTT : PAGINA_NOUA.Cells(S, 1) = "T"
                                Case numtyp.DTPR : PAGINA_NOUA.Cells(S, 1) = "PR"
                                Case numtyp.DTPA : PAGINA_NOUA.Cells(S, 1) = "PA"
                                Case numtyp.DTLAS : PAGINA_NOUA.Cells(S, 1) = "L"   'new AUG 2004

                                Case numtyp.GEOFLT : PAGINA_NOUA.Cells(S, 1) = "FLATNESS"
                                Case numtyp.GEOPERP : PAGINA_NOUA.Cells(S, 1) = "PERP"
                                Case numtyp.GEOPAR : PAGINA_NOUA.Cells(S, 1) = "PARAL"

                                Case numtyp.DTDara : PAGINA_NOUA.Cells(S, 1) = "3D_DIST"
                                Case numtyp.DTDa : PAGINA_NOUA.Cells(S, 1) = "2D_DIST"
                                    ' For a 2D distance the value row is two rows below the header
                                    ' row (s+3 against s+1). S-2 therefore rewrites the header:
                                    ' "Distance" replaces "Location of ", and the second feature
                                    ' is added after "to ".
                                    PAGINA_NOUA.Cells(S - 2, 2) = "Distance"
                                    PAGINA_NOUA.Cells(S - 2, 4) = "to "
                                    PAGINA_NOUA.Cells(S - 2, 4).HorizontalAlignment = Excel.Constants.xlCenter
                                    PAGINA_NOUA.Cells(S - 2, 5) = PCD_CMD.DimensionCommand.Feat2
                                    PAGINA_NOUA.Cells(S - 2, 5).Font.Bold = True
                                    PAGINA_NOUA.Cells(S - 2, 5).HorizontalAlignment = Excel.Constants.xlLeft

                                Case numtyp.DTUghi3d : PAGINA_NOUA.Cells(S, 1) = "3D_ANGLE"
                                    PAGINA_NOUA.Cells(S, 1) = "3D_ANGLE"
                                Case numtyp.DTUghi2d : PAGINA_NOUA.Cells(S, 1) = "2D_ANGLE"
                                Case numtyp.GEOPARaL : PAGINA_NOUA.Cells(S, 1) = "ANGULARITY"

                                Case Else
                                    ' Jumping to LOOP_J still advances S, so the row stays empty
                                    ' instead of being overwritten.
                                    GoTo LOOP_J

                            End Select

                            DEC_FORMAT = ""
                            ' Only 3, 4 or 5 decimal places change the format. Any other value of
                            ' DecimalPlaces gives three decimals.
                            Select Case DecimalPlaces
                                Case 3 : DEC_FORMAT = "0.000"
                                Case 4 : DEC_FORMAT = "0.0000"
                                Case 5 : DEC_FORMAT = "0.00000"
                                Case Else : DEC_FORMAT = "0.000"
                            End Select
                            For X = 2 To 7
                                PAGINA_NOUA.Cells(S, X).NumberFormat = DEC_FORMAT
                            Next

                            PAGINA_NOUA.Cells(S, 2) = PCD_CMD.DimensionCommand.NOMINAL
                            PAGINA_NOUA.Cells(S, 3) = PCD_CMD.DimensionCommand.Measured

                            PAGINA_NOUA.Cells(S, 4) = PCD_CMD.DimensionCommand.Plus
                            ' The lower tolerance is written with its sign flipped. A Minus of
                            ' 0.05, for example, shows in the LT column as -0.05.
                            PAGINA_NOUA.Cells(S, 5) = -PCD_CMD.DimensionCommand.Minus
                            PAGINA_NOUA.Cells(S, 6) = PCD_CMD.DimensionCommand.Deviation
                            PAGINA_NOUA.Cells(S, 7) = PCD_CMD.DimensionCommand.OutTol

                            ' Any earlier conditions on the cell are deleted first, so that index
                            ' 1 is the rule just added. The rule fills the OOT cell with colour
                            ' index 3 and makes it bold whenever its value is not 0.
                            PAGINA_NOUA.Cells(S, 7).FormatConditions.Delete
                            PAGINA_NOUA.Cells(S, 7).FormatConditions.Add _
                            (Type:=XlFormatConditionType.xlCellValue, _
                            [Operator]:=XlFormatConditionOperator.xlNotEqual, Formula1:="0")
                            PAGINA_NOUA.Cells(S, 7).FormatConditions(1).Interior.ColorIndex = 3
                            PAGINA_NOUA.Cells(S, 7).FormatConditions(1).Font.Bold = True

                        End If

                    Else
                        ' Further axes of an open dimension are written at the current S, which
                        ' points at the row just after the previous axis. End markers write
                        ' nothing.
                        If (PCD_CMD.Type <> OBTYPE.DIMENSION_TRUE_END_POSITION) And (PCD_CMD.Type <> OBTYPE.DIMENSION_END_LOCATION) Then
                            Msg = "3 " & Str(PCD_CMD.Type) & "    " & PCD_CMD.TypeDescription & "    " & PCD_CMD.DimensionCommand.ID
                            Call DEBUG_MSG(Msg)
                            PAGINA_NOUA.Cells(S, 1).Font.Bold = True
                            PAGINA_NOUA.Cells(S, 1).HorizontalAlignment = Excel.Constants.xlCenter
                            Select Case PCD_CMD.Type
                                Case numtyp.DTXX : PAGINA_NOUA.Cells(S, 1) = "V"
                                Case numtyp.DTX : PAGINA_NOUA.Cells(S, 1) = "X"
                                Case numtyp.DTY : PAGINA_NOUA.Cells(S, 1) = "Y"
                                Case numtyp.DTZ : PAGINA_NOUA.Cells(S, 1) = "Z"
                                Case numtyp.DTD : PAGINA_NOUA.Cells(S, 1) = "D"
                                Case numtyp.DTR : PAGINA_NOUA.Cells(S, 1) = "R"
                                Case numtyp.DTA : PAGINA_NOUA.Cells(S, 1) = "A"
                                Case numtyp.DTT : PAGINA_NOUA.Cells(S, 1) = "T"
                                Case numtyp.DTPR : PAGINA_NOUA.Cells(S, 1) = "PR"
                                Case numtyp.DTPA : PAGINA_NOUA.Cells(S, 1) = "PA"
                                Case numtyp.DTLAS : PAGINA_NOUA.Cells(S, 1) = "L"   'new AUG 2004

                                Case numtyp.GEOFLT : PAGINA_NOUA.Cells(S, 1) = "FLATNESS"
                                Case numtyp.GEOPERP : PAGINA_NOUA.Cells(S, 1) = "PERP"
                                Case numtyp.GEOPAR : PAGINA_NOUA.Cells(S, 1) = "PARAL"

                                Case numtyp.DTDara : PAGINA_NOUA.Cells(S, 1) = "3D_DIST"
                                Case numtyp.DTDa : PAGINA_NOUA.Cells(S, 1) = "2D_DIST"

                                Case numtyp.DTUghi3d : PAGINA_NOUA.Cells(S, 1) = "3D_ANGLE"
                                Case numtyp.DTUghi2d : PAGINA_NOUA.Cells(S, 1) = "2D_ANGLE"
                                Case numtyp.GEOPARaL : PAGINA_NOUA.Cells(S, 1) = "ANGULARITY"

                                Case Else
                                    GoTo LOOP_J
                            End Select

                            DEC_FORMAT = ""

                            Select Case DecimalPlaces
                                Case 3 : DEC_FORMAT = "0.000"
                                Case 4 : DEC_FORMAT = "0.0000"
                                Case 5 : DEC_FORMAT = "0.00000"
                                Case Else : DEC_FORMAT = "0.000"
                            End Select

                            For X = 2 To 7
                                PAGINA_NOUA.Cells(S, X).NumberFormat = DEC_FORMAT
                            Next

                            PAGINA_NOUA.Cells(S, 2) = PCD_CMD.DimensionCommand.NOMINAL
                            PAGINA_NOUA.Cells(S, 3) = PCD_CMD.DimensionCommand.Measured
                            PAGINA_NOUA.Cells(S, 4) = PCD_CMD.DimensionCommand.Plus
                            PAGINA_NOUA.Cells(S, 5) = -PCD_CMD.DimensionCommand.Minus
                            PAGINA_NOUA.Cells(S, 6) = PCD_CMD.DimensionCommand.Deviation
                            PAGINA_NOUA.Cells(S, 7) = PCD_CMD.DimensionCommand.OutTol

                            PAGINA_NOUA.Cells(S, 7).FormatConditions.Delete
                            PAGINA_NOUA.Cells(S, 7).FormatConditions.Add _
                            (Type:=XlFormatConditionType.xlCellValue, _
                            [Operator]:=XlFormatConditionOperator.xlNotEqual, Formula1:="0")
                            PAGINA_NOUA.Cells(S, 7).FormatConditions(1).Interior.ColorIndex = 3
                            PAGINA_NOUA.Cells(S, 7).FormatConditions(1).Font.Bold = True

                        End If
                    End If
LOOP_J:
                    ' S advances once for every dimension command while writing is on, including
                    ' start and end markers. The end marker's advance leaves one blank row between
                    ' dimension blocks.
                    S = S + 1
                End If

            End If

        Next

        If yi < 3 Then xi = xi + 5

        ' The offsets table starts two rows below the last row written above, on whichever sheet
        ' was used last. Lin_Ptr keeps that row so that each location can restart from it.
        If (PAGE_NAME = "OFFSETS") Then

            ' FileClose(12) closes VB file number 12 before the offsets are written out from
            ' CWords.
            FileClose(12)
            S = S + 2
            Lin_Ptr = S

            RecIndex = 1

            ' For ELE, one extra title row is written on sheet 1, just below Lin_Ptr.
            If (MeasType = "ELE") Then
                L = 1
                PAGINA_NOUA = REZULTATE.Worksheets(L)
                PAGINA_NOUA = REZULTATE.Worksheets(L)
                PageSetuPC = PAGINA_NOUA.PageSetup

                S = Lin_Ptr + 1
                For X = 1 To 7
                    PAGINA_NOUA.Cells(S, X).Font.Bold = True
                    PAGINA_NOUA.Cells(S, X).HorizontalAlignment = Excel.Constants.xlCenter
                Next

                PAGINA_NOUA.Cells(S, 1) = "Offset ID"
                PAGINA_NOUA.Cells(S, 2) = "X"
                PAGINA_NOUA.Cells(S, 3) = "Y"
                PAGINA_NOUA.Cells(S, 4) = "Z"
                PAGINA_NOUA.Cells(S, 5) = "A"
                PAGINA_NOUA.Cells(S, 6) = "B"
                PAGINA_NOUA.Cells(S, 7) = "C"

                S = S + 1
            End If

            ' With POSITION "ALL", offsets are written for every location. Otherwise only one set
            ' is written.
            If CMM_RESPONSE.POSITION = "ALL" Then
                maxI = PalletLocationsNo
            Else
                maxI = 1
            End If

            For Y = 1 To maxI
                ' Each location restarts at Lin_Ptr+1, so on a given sheet the rows line up with
                ' the rows of the first location.
                S = Lin_Ptr + 1
                For L = 1 To PartOffNo
                    ' The offset's six values in the data file as RunPartProgramOffsets read it.
                    I = ((Y - 1) * 6 * PartOffNo + (L - 1) * 6)
                    If CDbl(CWords(I)) <> 999 Then

                        ' When POSITION is not "ALL", maxI is 1, so Y is 1 here and sheet 1 is
                        ' used.
                        PAGINA_NOUA = REZULTATE.Worksheets(If(CMM_RESPONSE.POSITION = "ALL", LocationSheet(Y), Y))
                        PageSetuPC = PAGINA_NOUA.PageSetup
                        PAGINA_NOUA.Activate()

                        For X = 1 To 7
                            PAGINA_NOUA.Cells(S, X).Font.Bold = True
                            PAGINA_NOUA.Cells(S, X).HorizontalAlignment = Excel.Constants.xlCenter
                        Next

                        PAGINA_NOUA.Cells(S, 1) = "Offset ID"
                        PAGINA_NOUA.Cells(S, 2) = "X"
                        PAGINA_NOUA.Cells(S, 3) = "Y"
                        PAGINA_NOUA.Cells(S, 4) = "Z"
                        PAGINA_NOUA.Cells(S, 5) = "A"
                        PAGINA_NOUA.Cells(S, 6) = "B"
                        PAGINA_NOUA.Cells(S, 7) = "C"

                        S = S + 1

                        ' Each offset is labelled EDM_ followed by its part number L, from 1 to
                        ' PartOffNo. It gets its own title row above its value row.
                        PAGINA_NOUA.Cells(S, 1) = "EDM_" + Trim(Str(L))

                        DEC_FORMAT = ""
                        Select Case DecimalPlaces
                            Case 3 : DEC_FORMAT = "0.000"
                            Case 4 : DEC_FORMAT = "0.0000"
                            Case 5 : DEC_FORMAT = "0.00000"
                            Case Else : DEC_FORMAT = "0.000"
                        End Select

                        For X = 2 To 7
                            PAGINA_NOUA.Cells(S, X).NumberFormat = DEC_FORMAT
                        Next

                        PAGINA_NOUA.Cells(S, 2) = CDbl(CWords(I))
                        PAGINA_NOUA.Cells(S, 3) = CDbl(CWords(I + 1))
                        PAGINA_NOUA.Cells(S, 4) = CDbl(CWords(I + 2))
                        PAGINA_NOUA.Cells(S, 5) = CDbl(CWords(I + 3))
                        PAGINA_NOUA.Cells(S, 6) = CDbl(CWords(I + 4))
                        PAGINA_NOUA.Cells(S, 7) = CDbl(CWords(I + 5))
                        S = S + 1

                    End If
                Next
            Next

        End If

        ' This status is set on every path. For QUALITY pages it is replaced by the name of the
        ' last file written.
        MainPage.ERRORS.Text = "File " & ActiveXLSfile & " ... generated OK!"

        ' For QUALITY pages, each location's sheet is also saved on its own as a workbook.
        If (PAGE_NAME = "QUALITY") Then
            For I = PalletLocationsNo To 1 Step -1
                ' Here only locations whose entry equals exactly 1 are exported. The build loop
                ' accepts any value above zero.
                If WKP_LOC(I) = 1 Then

                    If (MeasType = "WKP") Or (MeasType = "QUA") Then
                        SeqNameL = PAGE_NAME & "_" & PALLET_SN(I) & "_"
                    Else
                        SeqNameL = PAGE_NAME & "_"
                    End If

                    For L = 1 To REZULTATE.Worksheets.Count
                        PAGINA_NOUA = REZULTATE.Sheets(L)
                        If InStr(1, PAGINA_NOUA.Name, SeqNameL) = 1 Then
                            ' Unlike the build loop, there is no +1 here, so this is the index of
                            ' the existing sheet.
                            IDX_OFFS = CInt(Right(PAGINA_NOUA.Name, Len(PAGINA_NOUA.Name) - Len(SeqNameL)))
                            Exit For
                        End If
                    Next
                    If (IDX_OFFS = 0) Then IDX_OFFS = 1

                    ' #73
                    SeqNameL = EDMDIR & PALLET_SN(I) & ".XLS"
                    ' The output file is named after the pallet serial and placed under the
                    ' PROTOCOL prefix. Any existing file of that name is deleted first, so SaveAs
                    ' does not ask before overwriting.
                    SeqNameL = CMM_RESPONSE.PROTOCOL & PALLET_SN(I) & ".XLS"

                    If chk_if_exists(SeqNameL) Then DeleteFile(SeqNameL)
                    Exc_Workbook1 = AppEXCEL.Workbooks.Add() ' SHEET FOR PART 1
                    CH_Page = REZULTATE.Worksheets(LocationSheet(I))
                    ' The location's sheet is copied in front of the new workbook's first sheet.
                    ' The default sheets the new workbook starts with therefore end up after the
                    ' copy.
                    CH_Page.Copy(Exc_Workbook1.Sheets(1))

                    CH_Page = Exc_Workbook1.Worksheets(Exc_Workbook1.Worksheets.Count)
                    ' The last sheet is dropped only if its name does not contain the page name
                    ' (ignoring case). DisplayAlerts is turned off so Excel does not stop to ask
                    ' for confirmation.
                    If InStr(1, CH_Page.Name, PAGE_NAME, CompareMethod.Text) = 0 Then
                        AppEXCEL.DisplayAlerts = False
                        CH_Page.Delete()
                        AppEXCEL.DisplayAlerts = True
                    End If

                    Exc_Workbook1.SaveAs(SeqNameL)
                    Exc_Workbook1.Close()

                    MainPage.ERRORS.Text = "File " & SeqNameL & " ... generated OK!"
                End If
            Next
        End If

        ' The same check removes a leftover last sheet from REZULTATE, once all sheets before it
        ' have been inserted.
        CH_Page = REZULTATE.Worksheets(REZULTATE.Worksheets.Count)
        If InStr(1, CH_Page.Name, PAGE_NAME, CompareMethod.Text) = 0 Then
            AppEXCEL.DisplayAlerts = False
            CH_Page.Delete()
            AppEXCEL.DisplayAlerts = True
        End If

        ' Clears the local reference to the PageSetup COM object.
        PageSetuPC = Nothing
    End Sub 'EDMOutputXlsSheets

    ''' <summary>
    ''' The sheet of a pallet location. Sheets are added for occupied locations only, in location
    ''' order, so of locations 1 and 3, location 3 has sheet 2.
    ''' </summary>
    Private Function LocationSheet(ByVal Location As Short) As Short
        ' The implicit return value starts at 0 and counts the entries above zero from 1 through
        ' Location. It stays 0 when none of them is above zero.
        For L As Short = 1 To Location
            If WKP_LOC(L) > 0 Then LocationSheet += 1
        Next
    End Function

End Module
