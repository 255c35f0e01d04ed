' Creates a results workbook through Excel automation and saves it to the path given. EXCEL_GEN
' resets two indexes, starts a hidden Excel instance, adds a workbook held in REZULTATE, passes
' the file name to EDMOutputXlsSheets, saves, and then closes everything. SetXLS_ColWidth formats
' columns on PAGINA_NOUA, so that sheet must be assigned before it is called.
Imports Excel = Microsoft.Office.Interop.Excel

Partial Module HS_MeasurementProcess
    Public RecIndex As Short
    Sub SetXLS_ColWidth()
        Dim xlsRange As Excel.Range
        With PAGINA_NOUA
            xlsRange = .Range("A:A")
        End With
        With xlsRange
            ' Column A is 15 wide, and each of B through G is 11 wide; all are right-aligned with
            ' no fill.
            .ColumnWidth = 15
            .HorizontalAlignment = Excel.Constants.xlRight
            .VerticalAlignment = Excel.Constants.xlCenter
            .WrapText = False
            .Orientation = 0
            .AddIndent = False
            .ShrinkToFit = False
            .Interior.ColorIndex = 0
        End With
        With PAGINA_NOUA
            xlsRange = .Range("B:G")
        End With
        With xlsRange
            .ColumnWidth = 11
            .HorizontalAlignment = Excel.Constants.xlRight
            .VerticalAlignment = Excel.Constants.xlCenter
            .WrapText = False
            .Orientation = 0
            .AddIndent = False
            .ShrinkToFit = False
            .Interior.ColorIndex = 0
        End With
    End Sub

    Sub EXCEL_GEN(ByRef EXCEL_FILE As String)
        IDX_OFFS = 0 : IDX_QUAL = 0
        Call CloseExcel()
        ' Up to four creation attempts; the loop stops at the first non-Nothing object.
        For I = 0 To 3
            AppEXCEL = CreateObject("EXCEL.Application")
            If Not AppEXCEL Is Nothing Then Exit For
        Next I
        With AppEXCEL
            .UserName = "Operator"
            .StandardFont = "Arial"
            .StandardFontSize = 10
            .DefaultFilePath = PDFDIR
            ' Set before Workbooks.Add so the new workbook starts with one sheet.
            .SheetsInNewWorkbook = 1
            .EnableSound = False
            .RollZoom = False
            .Visible = False
        End With
        REZULTATE = AppEXCEL.Workbooks.Add
        REZULTATE.Activate()
        ' The extra parentheses pass a copy, so the callee cannot change this method's EXCEL_FILE.
        Call EDMOutputXlsSheets((EXCEL_FILE))
        ' Excel is closed and quit also when the workbook cannot be saved.
        Try
            REZULTATE.SaveAs(EXCEL_FILE)
        Finally
            REZULTATE.Close()
            REZULTATE = Nothing
            AppEXCEL.Workbooks.Close()
            AppEXCEL.Quit()
            AppEXCEL = Nothing
        End Try
        Call DISPLAY_MSG(LANG(2102))
        Call CloseExcel()
    End Sub
End Module
