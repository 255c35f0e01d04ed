Imports DORLALIN

Public Class LicenceTests
    <Fact>
    Public Sub LicenceCheckRefusesWithoutTheKeyLibrary()
        ' myhasp.dll cannot be had, which IsEdmAuthorised reports as -2; HASP_Check then ends the program.
        Assert.Equal(-2, New HaspModule().IsEdmAuthorised())
    End Sub
End Class

Public Class ProfileTests
    Private ReadOnly m_File As String = Path.Combine(Path.GetTempPath(), "profile-test.ini")

    Public Sub New()
        File.WriteAllText(m_File, "[Data]" & vbCrLf & "Job=A1.PRG" & vbCrLf & "Unit=7" & vbCrLf & "[Other]" & vbCrLf & "Job=B2.PRG" & vbCrLf)
    End Sub

    <Fact>
    Public Sub ReadsAKeyWithoutRegardToCase()
        Assert.Equal("A1.PRG", HS_OfficeFunctions.GetValueFromFile("DATA", "JOB", m_File))
        Assert.Equal("B2.PRG", HS_OfficeFunctions.GetValueFromFile("other", "job", m_File))
    End Sub

    <Fact>
    Public Sub MissingKeySectionOrFileReadAsError()
        Assert.Equal("ERROR", HS_OfficeFunctions.GetValueFromFile("DATA", "OFFSETS", m_File))
        Assert.Equal("ERROR", HS_OfficeFunctions.GetValueFromFile("NONE", "JOB", m_File))
        Assert.Equal("ERROR", HS_OfficeFunctions.GetValueFromFile("DATA", "JOB", m_File & ".missing"))
    End Sub

    <Fact>
    Public Sub CmmConfigValuesAreReplacedInPlace()
        Dim root As String = Path.Combine(Path.GetTempPath(), "profile-test-root")
        Directory.CreateDirectory(Path.Combine(root, "Customer"))
        File.WriteAllText(Path.Combine(root, "Customer", "CMM.CFG"), "[HOME]" & vbCrLf & "X_VAL=0" & vbCrLf & "Y_VAL=0" & vbCrLf & "[CMM]" & vbCrLf & "CMM=1" & vbCrLf)
        HS_PCDMIS.ROOT_DIR = root & Path.DirectorySeparatorChar
        HS_PCDMIS.CUSTOMER.HOME_X = 12.5
        HS_PCDMIS.UpdateCmmConfig()
        Dim lines As String() = File.ReadAllLines(Path.Combine(root, "Customer", "CMM.CFG"))
        Assert.Equal({"[HOME]", "X_VAL=12.5", "Y_VAL=0", "Z_VAL=0"}, lines.Take(4).ToArray())
        Assert.Equal(1, lines.Count(Function(l) l = "[HOME]"))
        Assert.Equal("12.5", HS_OfficeFunctions.GetValueFromFile("HOME", "X_VAL", Path.Combine(root, "Customer", "CMM.CFG")))
    End Sub
End Class
