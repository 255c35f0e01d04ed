Imports DORLALIN

' What MainPage_Load does before the licence check, which ends the program here: the tests begin
' right behind it.
Friend Module Session
    Sub BeforeLicenceCheck()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-GB")
        HS_PCDMIS.ROOT_DIR = HS_PCDMIS.GetAppPath
        HS_PCDMIS.ComputerName = "\\" & HS_PCDMIS.GetMyComputerName() & "\"
        EDM_Languages.DefineLanguage()
    End Sub

    Function Program(ParamArray lines As String()) As String
        Dim file As String = Path.Combine(Path.GetTempPath(), "test-" & Guid.NewGuid().ToString("N") & ".PRG")
        IO.File.WriteAllLines(file, lines)
        Return file
    End Function
End Module
