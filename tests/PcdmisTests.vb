Imports DORLALIN
Imports DORLALIN.HS_PCDMIS

Public Class PcdmisTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance of the class for each test and disposes it afterwards, so every
    ''' test here ends with PC-DMIS closed and the next one starts from that state.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ClosePcdmis()
    End Sub

    ''' <summary>
    ''' Sets the shared PCD_PART and PCD_CMDS that InsertParameters, GET_FLAGS and Lines all read;
    ''' if PC-DMIS cannot be loaded, the assertion ends the test before Open is reached.
    ''' </summary>
    Private Shared Sub OpenProgram(file As String)
        Assert.True(LoadPCDMIS())
        PCD_PART = APP_PCDMIS.PartPrograms.Open(file, "CMM1")
        PCD_CMDS = PCD_PART.Commands
    End Sub

    Private Shared Function Lines() As String()
        ' Commands are indexed from 1, so the range runs from 1 to Count. Each row is "ID|first
        ' field|second field", so the ASSIGN of PAM, which has no ID, becomes "|PAM|...".
        Return Enumerable.Range(1, PCD_CMDS.Count).Select(Function(i) PCD_CMDS.Item(i).ID & "|" & PCD_CMDS.Item(i).GetText(PCDLRN.ENUM_FIELD_TYPES.FIELD_TYPE_MATH_functions_4, 0) & "|" & PCD_CMDS.Item(i).GetText(PCDLRN.ENUM_FIELD_TYPES.FIELD_TYPE_MATH_functions_7, 0)).ToArray()
    End Function

    <Fact>
    Public Sub PcdmisIsDetectedOnlyWhileItRuns()
        ClosePcdmis()
        Assert.False(DetectPCDMIS())
        Assert.True(LoadPCDMIS())
        Assert.True(DetectPCDMIS())
        ' Closing is asked for on the UI thread and need not be over when the call returns, hence
        ' the wait before the final check.
        OnUi(Sub() HS_OfficeFunctions.ClosePCDMIS())
        WaitUntil(Function() Not DetectPCDMIS())
        Assert.False(DetectPCDMIS())
    End Sub

    <Fact>
    Public Sub InsertParametersRebuildsTheBlockAfterParam()
        ' The trailing slashes are not kept in the rewritten assignments: "/cell/root/" is
        ' expected back as "/cell/root".
        ROOT_DIR = "/cell/root/" : EXDIR = "/cell/exchange/"
        OpenProgram(Program("PRECISION||4", "LABEL|PARAM", "COMMENT||old", "ASSIGN||PAM|""x""", "ASSIGN||COMM|""y""", "LABEL|END_PARAM", "DIM|D1|1002|F1||1|0.1|0.1|1.05"))
        InsertParameters(False)
        ' The old COMMENT inside the block comes back empty and the DIM after END_PARAM is kept,
        ' so only the block between the two labels is rebuilt.
        Assert.Equal({"||", "PARAM||", "||", "|PAM|""/cell/root""", "|COMM|""/cell/exchange""", "END_PARAM||", "D1||"}, Lines())
        ' Read from the PRECISION 4 command ahead of the block.
        Assert.Equal(4, DecimalPlaces)
        PCD_PART.Close()
    End Sub

    <Fact>
    Public Sub InsertParametersWithHolderAddsTheActiveHolder()
        ROOT_DIR = "/cell/root/" : EXDIR = "/cell/exchange/" : ActiveHolder = 2
        OpenProgram(Program("LABEL|PARAM", "COMMENT||old", "ASSIGN||PAM|""x""", "ASSIGN||COMM|""y""", "ASSIGN||HOLDER|1", "LABEL|END_PARAM", "COMMENT||after"))
        InsertParameters(True)
        Assert.Equal({"PARAM||", "||", "|PAM|""/cell/root""", "|COMM|""/cell/exchange""", "|HOLDER| 2", "END_PARAM||", "||"}, Lines())
        ' This program has no PRECISION command, and 3 decimal places are expected.
        Assert.Equal(3, DecimalPlaces)
        PCD_PART.Close()
    End Sub

    <Fact>
    Public Sub GetFlagsReadsTheDimensionsOfEachCut()
        OpenProgram(Program("LABEL|PROCESS", "LABEL|EDM_1", "DIM|LOC1|1000|C1||0|0|0|0", "DIM||1002|C1||10|0.02|0.02|10.012", "DIM||1003|C1||20|0.02|0.02|19.995", "DIM||1001|||0|0|0|0",
                            "LABEL|EDM_2", "DIM||1004|C2||-5|0.05|0.01|-5.02", "LABEL|EDM_END", "DIM||1002|C3||1|1|1|1"))
        ' EDM and EDM_END bound the cuts that are read, and three decimals set the text format, so
        ' 0.02 becomes "0.020".
        SEQ_NAME = "EDM" : SEQ_END = "EDM_END" : DecimalPlaces = 3
        ' GET_FLAGS adds to these counters from CMD_INDEX on, so they are reset and the scan
        ' starts at the first command.
        ICUT = 0 : IPNTS = 0 : IFlag = 0 : CMD_INDEX = 1
        HS_MeasurementProcess.GET_FLAGS()
        Assert.Equal(3, IFlag)
        ' EDM_1 gives two entries and EDM_2 one; the DIM after EDM_END is not read.
        Assert.Equal({2, 1}, {EACH_CUT(1), EACH_CUT(2)})
        Assert.Equal(3, FLAG.FLG_VAL.Length - 1)
        Assert.Equal("   10.012", FLAG.FLG_VAL(1).MVAL)
        Assert.Equal("0.020", FLAG.FLG_VAL(1).PTOL)
        ' Worked example: EDM_2's cut measures -5.02 against -5, a deviation of -0.020, which lies
        ' beyond its 0.01 tolerance by -0.010.
        Assert.Equal(" -0.020", FLAG.FLG_VAL(3).DEV)
        Assert.Equal("-0.010", FLAG.FLG_VAL(3).OOT)
        PCD_PART.Close()
    End Sub

    <Fact>
    Public Sub ProcessesThatEndWhileListedArePassedOver()
        ' Short-lived processes keep ending while the program reads the names of those it listed.
        Dim spawning As Boolean = True
        ' Keeps starting "sleep" processes of a hundredth of a second until the flag is cleared,
        ' so the process list always holds entries that end before their names are read.
        Dim spawner As New Threading.Thread(Sub()
                                                While spawning
                                                    Process.Start(New ProcessStartInfo("sleep", "0.01") With {.UseShellExecute = False})
                                                End While
                                            End Sub)
        spawner.Start()
        Try
            For i As Integer = 1 To 20
                Assert.False(WinResize.FindProcessNet("NoSuchProgram"))
                Assert.False(WinResize.KillProcessNet("WaitForRequest"))
                ' Each call must give its not-found answer without throwing; GetProcessInfo
                ' answers Today for a name it cannot find.
                Assert.Equal(Today, WinResize.GetProcessInfo("NoSuchProgram"))
            Next
        Finally
            ' Placed in Finally so the spawner is stopped and joined even when an assertion fails.
            spawning = False
            spawner.Join()
        End Try
    End Sub
End Class
