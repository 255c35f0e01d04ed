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
        ' Job is in both sections, so a lookup in a missing section cannot be answered from the
        ' other one.
        File.WriteAllText(m_File, "[Data]" & vbCrLf & "Job=A1.PRG" & vbCrLf & "Unit=7" & vbCrLf & "[Other]" & vbCrLf & "Job=B2.PRG" & vbCrLf)
    End Sub

    <Fact>
    Public Sub MissingKeySectionOrFileReadAsError()
        ' A missing key in a present section, a missing section and a missing file all give the
        ' text ERROR, not an empty value.
        Assert.Equal("ERROR", HS_OfficeFunctions.GetValueFromFile("DATA", "OFFSETS", m_File))
        Assert.Equal("ERROR", HS_OfficeFunctions.GetValueFromFile("NONE", "JOB", m_File))
        Assert.Equal("ERROR", HS_OfficeFunctions.GetValueFromFile("DATA", "JOB", m_File & ".missing"))
    End Sub
End Class
