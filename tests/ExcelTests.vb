Imports ClosedXML.Excel
Imports DORLALIN
Imports DORLALIN.HS_PCDMIS

Public Class ExcelTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit disposes the instance after every test, so ClosePcdmis runs once per test, whether it
    ''' passed or failed.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ClosePcdmis()
    End Sub

    ''' <summary>
    ''' The path is fixed, so each run overwrites the workbook of the run before.
    ''' </summary>
    Private ReadOnly ReportFile As String = Path.Combine(Path.GetTempPath(), "P100_F_test.XLS")

    ' EXCEL_GEN over one electrode cut, as RunPartProgramOffsets leaves the program's state.
    Private Sub WriteReport()
        BeforeLicenceCheck()
        DORLALIN.My.MyProject.Forms.MainPage.InitMySession()
        Assert.True(LoadPCDMIS())
        ' The cut EDM_1 holds one feature with two axis rows: nominal 10 measured 10.012, and
        ' nominal 20 measured 19.97, each with tolerances of 0.02.
        PCD_PART = APP_PCDMIS.PartPrograms.Open(Program("LABEL|PROCESS", "LABEL|EDM_1", "DIM|LOC1|1000|CIR1||0|0|0|0",
            "DIM||1002|CIR1||10|0.02|0.02|10.012", "DIM||1003|CIR1||20|0.02|0.02|19.97", "DIM||1001|||0|0|0|0", "LABEL|EDM_END"), "CMM1")
        PCD_CMDS = PCD_PART.Commands
        MeasType = "ELE" : SEQ_NAME = "EDM" : PAGE_NAME = "OFFSETS" : PROG_NO = "P100" : DecimalPlaces = 3
        PalletLocationsNo = 1 : PartOffNo = 1 : CMM_RESPONSE.POSITION = "1"
        ReDim WKP_LOC(50) : WKP_LOC(0) = 1 : WKP_LOC(1) = 1
        ReDim PALLET_SN(1)
        ' The six values become the offsets X, Y, Z, A, B and C, which the test reads back from
        ' columns 2 to 7 of row 25.
        CWords = {"0.012", "-0.005", "0", "0", "0", "0.25"}
        HS_MeasurementProcess.EXCEL_GEN(ReportFile)
        PCD_PART.Close()
    End Sub

    <Fact>
    Public Sub OffsetsReportHoldsHeaderDimensionsAndOffsets()
        OnUi(AddressOf WriteReport)
        Using book As New XLWorkbook(New MemoryStream(IO.File.ReadAllBytes(ReportFile)))
            ' Only one sheet is written, named after PAGE_NAME with the suffix _1.
            Assert.Equal({"OFFSETS_1"}, book.Worksheets.Select(Function(s) s.Name).ToArray())
            Dim sheet = book.Worksheet(1)
            Assert.Equal(EDM_Languages.LANG(9132), sheet.Cell(3, 1).GetString())
            Assert.Equal("P100", sheet.Cell(3, 3).GetString())
            Assert.Equal({"LOC1", "Location of ", "CIR1"}, {sheet.Cell(16, 1).GetString(), sheet.Cell(16, 2).GetString(), sheet.Cell(16, 3).GetString()})
            Assert.Equal("AXIS NOMINAL MEAS UT LT DEV OOT", String.Join(" ", Enumerable.Range(1, 7).Select(Function(c) sheet.Cell(17, c).GetString())))
            ' The lower tolerance is entered as 0.02 and shows as -0.02.
            Assert.Equal({"X", "10", "10.012", "0.02", "-0.02"}, Enumerable.Range(1, 5).Select(Function(c) sheet.Cell(18, c).GetString()).ToArray())
            ' Three decimals here follow DecimalPlaces = 3.
            Assert.Equal("0.000", sheet.Cell(18, 3).Style.NumberFormat.Format)
            Assert.Equal("Y", sheet.Cell(19, 1).GetString())
            ' 19.97 against 20 deviates by -0.03, which passes the lower limit of -0.02 by 0.01,
            ' so the out-of-tolerance cell holds -0.01; the X row, 0.012 within 0.02, holds 0.
            Assert.Equal(-0.01, sheet.Cell(19, 7).GetDouble(), 6)
            Dim rule = sheet.ConditionalFormats.Single()
            ' The rule marks any nonzero out-of-tolerance cell in column G over both axis rows.
            Assert.Equal({"G18:G19", "NotEqual", "0"}, {rule.Range.RangeAddress.ToStringRelative(), rule.Operator.ToString(), rule.Values(1).Value})
            Assert.Equal({"Offset ID", "X", "C"}, {sheet.Cell(24, 1).GetString(), sheet.Cell(24, 2).GetString(), sheet.Cell(24, 7).GetString()})
            Assert.Equal({"EDM_1", "0.012", "0.25"}, {sheet.Cell(25, 1).GetString(), sheet.Cell(25, 2).GetString(), sheet.Cell(25, 7).GetString()})
        End Using
    End Sub
End Class
