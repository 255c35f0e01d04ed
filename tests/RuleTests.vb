Imports System.Globalization
Imports DORLALIN
Imports DORLALIN.HS_PCDMIS

' The rules the measurement jobs rest on: tolerance bands, part status, offsets sections and the
' PARTCHECK answers.
Public Class RuleTests
    Implements IDisposable

    Public Sub New()
        ' Each test starts with the main page up, since the checks below write to it; for example,
        ' CHK_PART_STATUS shows PartStatusImg.
        OnUi(Sub() StartMainPage())
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ClosePcdmis()
    End Sub

    ' One position whose cuts measured these values against nominal 10 with tolerances of 0.5.
    Private Shared Sub OnePosition(plusTolerance As String, ParamArray measured As Double())
        ' The values become the cut list of a single position in the jagged ParamArray.
        Positions(plusTolerance, measured)
    End Sub

    ' Pallet positions 1, 2 ... whose cuts measured these values; a position without values is empty.
    Private Shared Sub Positions(plusTolerance As String, ParamArray measured As Double()())
        ' The cuts of all positions are laid out one after another; for example, {10.6, 10},
        ' {10.1, 10} fills entries 1 to 4 with EACH_CUT 2 and 2.
        Dim all As Double() = measured.SelectMany(Function(m) m).ToArray()
        ' ReDim to the count gives indexes 0 to n; entry 0 stays unused, as the 1-based loops here
        ' expect.
        ReDim FLAG.FLG_VAL(all.Length)
        For i As Integer = 1 To all.Length
            FLAG.FLG_VAL(i).NOMIN = "10" : FLAG.FLG_VAL(i).MVAL = all(i - 1).ToString(CultureInfo.InvariantCulture)
            FLAG.FLG_VAL(i).PTOL = plusTolerance : FLAG.FLG_VAL(i).MTOL = "0.500" : FLAG.FLG_VAL(i).DEV = "0" : FLAG.FLG_VAL(i).OOT = "0"
        Next
        IFlag = all.Length : PalletLocationsNo = measured.Length
        ' WKP_LOC marks a position with cuts as 1 and an empty one as 0. The serials are numeric
        ' text, since CHK_PART_STATUS fails on a serial that is no number.
        ReDim WKP_LOC(50) : ReDim PALLET_SN(measured.Length)
        For p As Integer = 1 To measured.Length
            EACH_CUT(p) = measured(p - 1).Length : WKP_LOC(p) = If(measured(p - 1).Length > 0, 1, 0) : PALLET_SN(p) = CStr(p)
        Next
        ' Cleared on each call so answers from an earlier check cannot show through.
        ReDim CMM_RESPONSE.PARTCHK(50)
        CMM_RESPONSE.POSITION = "ALL"
    End Sub

    Private Shared Function PartChecks() As String()
        ' Index 0 is unused, so the answers for positions 1 to PalletLocationsNo are taken.
        Return CMM_RESPONSE.PARTCHK.Skip(1).Take(PalletLocationsNo).ToArray()
    End Function

    Private Shared Function Bands() As Double()
        Return Enumerable.Range(1, FLAG.FLG_VAL.Length - 1).Select(Function(i) CDbl(FLAG.FLG_VAL(i).FLG)).ToArray()
    End Function

    <Fact>
    Public Sub SetFlagBandsAtTheirEdges()
        OnUi(Sub()
                 MeasType = "ELE"
                 ' A value on a tolerance limit is still in tolerance.
                 OnePosition("0.500", 10.2, 10.375, 10, 9.625, 9.626, 10.6, 10.5, 9.4, 9.5)
                 HS_MeasurementProcess.SET_FLAG(1)
                 ' Worked example with nominal 10 and tolerances of 0.5: 10.375 and 9.625, a
                 ' deviation of 0.375, already fall in bands 2 and -2, while 9.626 stays at -1.
                 ' 10.5 and 9.5 on the limits give 2 and -2, and only 10.6 and 9.4 beyond them
                 ' give 3 and -3. 10 itself gives -1.
                 Assert.Equal({1.0, 2, -1, -2, -1, 3, 2, -3, -2}, Bands())
                 OnePosition("-0.500", 10.2, 10.6)
                 HS_MeasurementProcess.SET_FLAG(1)
                 Assert.Equal({-1.0, -3}, Bands())
             End Sub)
    End Sub

    <Fact>
    Public Sub SetReworkFlagBandsAtTheirEdgesAndPartChecks()
        OnUi(Sub()
                 MeasType = "QUA"
                 OnePosition("0.500", 10.2, 10.375, 10, 9.625, 9.626, 10.5, 9.5)
                 HS_MeasurementProcess.SET_REWORK_FLAG(1)
                 ' The same edges hold for the rework flags; with every value within the limits,
                 ' the position is answered OK.
                 Assert.Equal({1.0, 2, -1, -2, -1, 2, -2}, Bands())
                 Assert.Equal("CMM_PART_OK", CMM_RESPONSE.PARTCHK(1))
                 OnePosition("-0.500", 10.2, 10.6)
                 HS_MeasurementProcess.SET_REWORK_FLAG(1)
                 Assert.Equal({-1.0, -3}, Bands())
                 ' A value beyond the limits, band -3 here, turns the position's answer into an
                 ' error.
                 Assert.Equal("CMM_PART_ERR", CMM_RESPONSE.PARTCHK(1))
             End Sub)
    End Sub

    <Fact>
    Public Sub EachPositionIsCheckedOnItsOwnFlags()
        OnUi(Sub()
                 ' A rejected position does not end the check, nor reject the positions after it.
                 MeasType = "WKP"
                 Positions("0.500", {10.6, 10}, {10.1, 10})
                 HS_MeasurementProcess.SET_FLAG(2)
                 ' Position 1 holds 10.6, band 3, and is rejected; position 2, with 10.1 and 10,
                 ' is still checked and passes.
                 Assert.Equal({"CMM_PART_ERR", "CMM_PART_OK"}, PartChecks())
                 MeasType = "QUA"
                 Positions("0.500", {}, {10.6, 10}, {10.1, 10})
                 HS_MeasurementProcess.SET_REWORK_FLAG(3)
                 ' The empty first position, with WKP_LOC 0, gets no answer and stays Nothing.
                 Assert.Equal({Nothing, "CMM_PART_ERR", "CMM_PART_OK"}, PartChecks())
                 ' For an electrode the first rejected cut ends the check, its position rejected.
                 MeasType = "ELE"
                 Positions("0.500", {10.1, 10.6})
                 HS_MeasurementProcess.SET_FLAG(1)
                 ' 10.1 passes and 10.6 rejects the position.
                 Assert.Equal({"CMM_PART_ERR"}, PartChecks())
                 Positions("0.500", {10.1, 10.6})
                 HS_MeasurementProcess.SET_REWORK_FLAG(1)
                 Assert.Equal({"CMM_PART_ERR"}, PartChecks())
             End Sub)
    End Sub

    <Fact>
    Public Sub PartStatusIsOkReworkOrScrap()
        OnUi(Sub()
                 ' Positions 1 to 4 with their cuts' bands.
                 Dim positions As Integer()() = {New Integer() {1, -2}, New Integer() {3, 1}, New Integer() {-3, 2}, New Integer() {-3, 3}}
                 ReDim FLAG.FLG_VAL(8) : ReDim WKP_LOC(50) : ReDim PALLET_SN(4) : ReDim CMM_RESPONSE.PARTCHK(50)
                 Dim n As Integer = 0
                 For p As Integer = 1 To 4
                     WKP_LOC(p) = 1 : PALLET_SN(p) = CStr(p) : EACH_CUT(p) = positions(p - 1).Length
                     For Each band As Integer In positions(p - 1)
                         n += 1
                         FLAG.FLG_VAL(n).FLG = CStr(band)
                     Next
                 Next
                 PalletLocationsNo = 4
                 ' Over all four positions, which include rework and scrap, the check returns
                 ' False; limited to position 1, which is OK, it returns True.
                 Assert.False(HS_MeasurementProcess.CHK_PART_STATUS())
                 Assert.Equal({"CMM_PART_OK", "CMM_PART_RWK", "CMM_PART_ERR", "CMM_PART_ERR"}, CMM_RESPONSE.PARTCHK.Skip(1).Take(4).ToArray())
                 Assert.Equal(EDM_Languages.LANG(9225), PART_STATUS)
                 PalletLocationsNo = 1
                 Assert.True(HS_MeasurementProcess.CHK_PART_STATUS())
                 Assert.Equal(EDM_Languages.LANG(9217), PART_STATUS)
                 Assert.True(DORLALIN.My.MyProject.Forms.MainPage.PartStatusImg.Visible)
             End Sub)
        ' A serial that is no number ends the check, which then fails.
        OnUi(Sub()
                 PalletLocationsNo = 2 : PALLET_SN(1) = "A1"
                 Assert.False(HS_MeasurementProcess.CHK_PART_STATUS())
             End Sub, {DialogResult.OK})
        ' The error is shown in a message box, answered with OK, whose text names the method.
        Assert.Contains("Error in CHK_PART_STATUS", Shown.Single())
    End Sub

    <Fact>
    Public Sub OffsetsGoToSectionsByTheirNumber()
        ' The offsets file is placed in the cell's off folder.
        MY_CMM_OFF = CellFolder("off") & "MY_CMM_OFF.TXT"
        Obj_Messung.VALX = 1.23456 : Obj_Messung.VALY = -0.5 : Obj_Messung.VALZ = 0 : Obj_Messung.VALA = 0 : Obj_Messung.VALB = 0 : Obj_Messung.VALC = 0
        ' Each number gets its own section, [OFFSETS] for 1 and [OFFSETS2] for 2. Values are
        ' written with four decimals, so 1.23456 becomes 1.2346.
        HS_MeasurementProcess.PP_Output(1)
        HS_MeasurementProcess.PP_Output(2)
        Obj_Messung.VALX = 2
        ' Writing number 1 again replaces its X inside the existing section instead of adding
        ' another one, as the first lines show with X=2.0000.
        HS_MeasurementProcess.PP_Output(1)
        Dim lines As String() = File.ReadAllLines(MY_CMM_OFF)
        Assert.Equal({"[OFFSETS]", "X=2.0000", "Y=-0.5000"}, lines.Take(3).ToArray())
        ' The second section's header is the eighth line, so the first section takes seven lines:
        ' its header and the six values set above.
        Assert.Equal({"[OFFSETS2]", "X=1.2346"}, lines.Skip(7).Take(2).ToArray())
    End Sub

    ' The keys ExecuteThisJob answers for three positions checked OK, rework and scrap.
    Private Shared Function PartCheckKeys(position As String) As String()
        OnUi(Sub()
                 ' ReDim clears earlier answers; positions 1, 2 and 3 then get OK, rework and
                 ' scrap.
                 ReDim CMM_RESPONSE.PARTCHK(50)
                 CMM_RESPONSE.PARTCHK(1) = "CMM_PART_OK" : CMM_RESPONSE.PARTCHK(2) = "CMM_PART_RWK" : CMM_RESPONSE.PARTCHK(3) = "CMM_PART_ERR"
                 CMM_RESPONSE.POSITION = position : CMM_RESPONSE.JOB = "J" : MeasType = "ELE"
                 ' A job number that runs no program, so only the answer is written.
                 HS_MeasurementProcess.ExecuteThisJob(-1)
             End Sub)
        ' ExecuteThisJob writes its answer to the CMM_END file, and only its PARTCHECK keys are
        ' kept.
        Return File.ReadAllLines(CMM_END).Where(Function(l) l.StartsWith("PARTCHECK")).ToArray()
    End Function

    <Fact>
    Public Sub PartCheckKeysForOneAndForAllPositions()
        ' For ALL each position gets a key, the first one plain and the next ones numbered 2 and
        ' 3. For a single position only its own answer is written, under the plain key.
        Assert.Equal({"PARTCHECK=CMM_PART_OK", "PARTCHECK2=CMM_PART_RWK", "PARTCHECK3=CMM_PART_ERR"}, PartCheckKeys("ALL"))
        Assert.Equal({"PARTCHECK=CMM_PART_ERR"}, PartCheckKeys("3"))
    End Sub
End Class
