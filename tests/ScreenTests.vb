Imports System.Reflection
Imports Microsoft.Win32
Imports DORLALIN
Imports DORLALIN.HS_PCDMIS

' The operator's screens, run from their buttons, pictures and dialogs on the main form.
Public Class ScreenTests
    Implements IDisposable

    ''' <summary>
    ''' Set by the constructor on the UI thread; every test drives the screens through this page.
    ''' </summary>
    Private m_Page As MainPage
    ''' <summary>
    ''' The registry key under which the program keeps its options; tests read the values it stores
    ''' there.
    ''' </summary>
    Private Const Options As String = "HKEY_CURRENT_USER\DORLALIN\Options"

    Public Sub New()
        OnUi(Sub() m_Page = StartMainPage())
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ClosePcdmis()
    End Sub

    Private Shared Sub Click(control As Control)
        ' OnClick is protected, so reflection is used to raise Click on controls such as the
        ' picture boxes, which have no PerformClick.
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(control, {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' The My.Forms default instances, so the tests reach the same dialogs the program opens, such
    ''' as HS_SetHomePosition.
    ''' </summary>
    Private Shared ReadOnly Property Forms As DORLALIN.My.MyProject.MyForms
        Get
            Return DORLALIN.My.MyProject.Forms
        End Get
    End Property

    <Fact>
    Public Sub MainWindowStartsWithPcdmisItsMachineAndTheConfiguration()
        OnUi(Sub()
                 Assert.True(m_Page.Visible)
                 Assert.True(DetectPCDMIS())
                 Assert.Equal("CMM1", CMM_NAME)
                 ' The operator name and machine ID as read from the configuration at start.
                 Assert.Equal({"1234567890", "405856"}, {CUSTOMER.OperName, CUSTOMER.CMM_ID})
                 Assert.True(File.Exists(ROOT_DIR & "TEMP/SYSTEM.LOG"))
                 Assert.NotNull(m_Page.OptionImg(2).Image)
                 ' The same value the tests below wait for once an option has ended.
                 Assert.Equal(99, ActiveOption)
             End Sub)
    End Sub

    <Fact>
    Public Sub StartWithoutAFolderOrTheConfigurationAsksAndGoesOn()
        Dim config As String = ROOT_DIR & "Customer/CMM.CFG"
        ' With no exchange folder set and CMM.CFG moved away, the start has to ask for the folder
        ' and then fails to find the configuration.
        DORLALIN.My.MySettings.Default.DataExchangeFolder = ""
        File.Move(config, config & ".away")
        Dim dialog As Form = Nothing
        Try
            ' The startup dialog is captured and cancelled; OK answers the message box that
            ' follows.
            OnUi(Sub() m_Page.LoadAfterLicenceCheck(), {DialogResult.OK},
                 Function(f)
                     dialog = f
                     CType(f, STARTUP_DLG).Cancel_Button.PerformClick()
                     Return True
                 End Function)
        Finally
            ' Restored in Finally so the configuration is back for later tests even after a
            ' failure.
            File.Move(config & ".away", config)
        End Try
        Assert.IsType(Of STARTUP_DLG)(dialog)
        ' After the cancel, the start goes on as far as reporting the missing file, and the option
        ' value is the same as after a normal start.
        Assert.EndsWith("CMM.CFG file is missing! Check and restart.", Shown.Single())
        Assert.Equal(99, ActiveOption)
    End Sub

    <Fact>
    Public Sub StartupConfigurationStoresFoldersAndOutput()
        ' A Windows path typed without its closing backslash.
        Directory.CreateDirectory(CellFolder("ex2"))
        ' Backslashes and no closing backslash, so the program has to add the separator itself.
        Dim typed As String = CellFolder("ex2").Replace("/"c, "\"c).TrimEnd("\"c)
        ' Checking option 0 opens STARTUP_DLG, which is filled in and confirmed in the callback.
        OnUi(Sub() m_Page.OptionChk(0).Checked = True, {},
             Function(f)
                 Dim d As STARTUP_DLG = CType(f, STARTUP_DLG)
                 d.SELDataExchangeFolder.Text = typed
                 ' From text output to Word output (the dialog keeps the last choice shown).
                 d.Enable_TXT.Checked = True
                 d.Enable_WORD.Checked = True
                 d.PARK_DCC.Checked = True
                 d.OKButton.PerformClick()
                 Return True
             End Function)
        ' The separator is added once, before each exchange file name and at the end of the stored
        ' folder.
        Assert.Equal(typed & "\CMM_CMD.TXT", CMM_CMD)
        Assert.Equal(typed & "\CMM_END.TXT", CMM_END)
        Assert.Equal(typed & "\", Registry.GetValue(Options, "ExchangeFolder", ""))
        ' This is the asserted result of the Word choice, which was the last one made.
        Assert.True(SkipPDF)
        Assert.False(DORLALIN.My.MySettings.Default.DefPark)
    End Sub

    <Fact>
    Public Sub StartupConfigurationCancelRestoresAndRefusesATitleBarClose()
        ' Kept to prove that Cancel leaves the exchange file paths as they were.
        Dim before As String = CMM_CMD
        Dim stayed As Boolean
        OnUi(Sub() m_Page.OptionChk(0).Checked = True, {},
             Function(f)
                 Dim d As STARTUP_DLG = CType(f, STARTUP_DLG)
                 ' Changed while the dialog is open, so Cancel has something to restore.
                 EXDIR = "/elsewhere/"
                 ' A close as from the title bar must not close the dialog; its visibility is read
                 ' right after.
                 d.Close()
                 stayed = d.Visible
                 d.Cancel_Button.PerformClick()
                 Return True
             End Function)
        Assert.True(stayed)
        ' Cancel restores EXDIR from the saved setting.
        Assert.Equal(DORLALIN.My.MySettings.Default.DataExchangeFolder, EXDIR)
        Assert.Equal(before, CMM_CMD)
    End Sub

    <Fact>
    Public Sub HomePositionIsReadStoredAndParkedOrRestored()
        ' The stored value that the Cancel below must bring back.
        CUSTOMER.HOME_X = 5
        OnUi(Sub()
                 m_Page.OptionChk(1).Checked = True
                 ' Reading the point fills HX with the machine's position, 120.500 here.
                 Forms.HS_SetHomePosition.ReadPointCmd.PerformClick()
                 Assert.Equal("120.500", Forms.HS_SetHomePosition.HX.Text)
             End Sub)
        ' OK with No to the question rewrites the parking program with the new value, but the
        ' dialog stays open.
        OnUi(Sub() Forms.HS_SetHomePosition.OKButton.PerformClick(), {DialogResult.No})
        Assert.Contains("ASSIGN||HOME_X|120.500", File.ReadAllLines(ROOT_DIR & "STANDARD/HOME_ParkingBridge.PRG"))
        OnUi(Sub()
                 Assert.True(Forms.HS_SetHomePosition.Visible)
                 ' Cancel restores HOME_X to 5 and rewrites the program with 5.000, in three
                 ' decimals.
                 Forms.HS_SetHomePosition.CancelButton_Renamed.PerformClick()
             End Sub)
        Assert.Equal(5, CUSTOMER.HOME_X)
        Assert.Contains("ASSIGN||HOME_X|5.000", File.ReadAllLines(ROOT_DIR & "STANDARD/HOME_ParkingBridge.PRG"))
        OnUi(Sub()
                 m_Page.OptionChk(1).Checked = True
                 Forms.HS_SetHomePosition.ReadPointCmd.PerformClick()
             End Sub)
        ' Opened and read again, then OK with Yes: HOME_X takes the read value and the page shows
        ' message 9010.
        OnUi(Sub() Forms.HS_SetHomePosition.OKButton.PerformClick(), {DialogResult.Yes})
        Assert.Equal(120.5, CUSTOMER.HOME_X)
        OnUi(Sub() Assert.Equal(EDM_Languages.LANG(9010), m_Page.ERRORS.Text))
    End Sub

    <Fact>
    Public Sub ReferenceSphereIsRedefinedOnlyOnYes()
        Dim before As Double = CUSTOMER.CMMX
        OnUi(Sub()
                 ' Option 5 stays disabled until AlwaysCheck_SPH is set and the options are
                 ' enabled again.
                 Assert.False(m_Page.OptionChk(5).Enabled)
                 DORLALIN.My.MySettings.Default.AlwaysCheck_SPH = True
                 EnableAllOptions()
                 Assert.True(m_Page.OptionChk(5).Enabled)
                 m_Page.OptionChk(5).Checked = True
             End Sub)
        ' Answered No, the reference is not redefined and CMMX keeps its value.
        OnUi(Sub() Forms.HS_SetRefPosition.OKButton.PerformClick(), {DialogResult.No})
        Assert.Equal(before, CUSTOMER.CMMX)
        OnUi(Sub() Forms.HS_SetRefPosition.OKButton.PerformClick(), {DialogResult.Yes})
        OnUi(Sub()
                 Assert.Equal("250.125", Forms.HS_SetRefPosition.HX.Text)
                 ' DEVX is the new X less the old one in the "##.000" format, where the # digits
                 ' are optional, so a difference of 0.125 reads ".125".
                 Assert.Equal(Format(250.125 - before, "##.000"), Forms.HS_SetRefPosition.DEVX.Text)
                 Forms.HS_SetRefPosition.Cancel_Button.PerformClick()
             End Sub)
    End Sub

    <Fact>
    Public Sub PcdmisAndTheMachineAreSwitchedOnlineOnlyWithPcdmis()
        ' Unchecking Check_SIM closes PC-DMIS and stores 0 as its last status.
        OnUi(Sub() m_Page.Check_SIM.CheckState = CheckState.Unchecked)
        WaitUntil(Function() Not DetectPCDMIS())
        Assert.False(DetectPCDMIS())
        Assert.Equal(0, Registry.GetValue(Options, "PCD_LastStatus", -1))
        OnUi(Sub()
                 ' Without PC-DMIS running, clicking the machine picture cannot bring it online;
                 ' after the second click the machine is named OFFLINE and SLMESS(8) shows message
                 ' 2021.
                 Click(m_Page.CMM_ACTIVE_PICT)
                 Assert.Equal(0, CMM_activ)
                 Click(m_Page.CMM_ACTIVE_PICT)
                 Assert.Equal({0, "OFFLINE"}, {CMM_activ, CMM_NAME})
                 Assert.Equal(EDM_Languages.LANG(2021), m_Page.SLMESS(8).Text)
                 ' PC-DMIS started outside this program is attached to.
                 Dim outside As New PCDLRN.Application()
                 Assert.True(DetectPCDMIS())
                 ' Checking Check_SIM attaches to the outside PC-DMIS and takes ROOT_DIR as its
                 ' folder; the next click brings CMM1 online.
                 m_Page.Check_SIM.CheckState = CheckState.Checked
                 Assert.Equal(ROOT_DIR, PCDMIS_Folder)
                 Click(m_Page.CMM_ACTIVE_PICT)
                 Assert.Equal({1, "CMM1"}, {CMM_activ, CMM_NAME})
             End Sub)
        ' Both states are stored, PC-DMIS's as a number and the machine's as text.
        Assert.Equal({1, "1"}, {Registry.GetValue(Options, "PCD_LastStatus", -1), Registry.GetValue(Options, "CMM_LastStatus", "")})
    End Sub

    <Fact>
    Public Sub VersionSelectionListsAddsReadsAndStores()
        ' Makes the start show the version selection dialog.
        DORLALIN.My.MySettings.Default.ChangeVersionRequest = True
        ' An installation whose icon path has no quotes.
        Dim uninstall As String = "Software\Microsoft\Windows\CurrentVersion\Uninstall\"
        ' An uninstall entry whose DisplayIcon has no quotes; the list must show the path as
        ' written, and Finally removes the key again.
        Registry.SetValue("HKEY_LOCAL_MACHINE\" & uninstall & "PCDLRN-2018", "DisplayName", "PC-DMIS 2018 R1")
        Registry.SetValue("HKEY_LOCAL_MACHINE\" & uninstall & "PCDLRN-2018", "DisplayIcon", ROOT_DIR & "PCDLRN.exe")
        Dim rows As Integer
        Dim okForOtherRow As Boolean = True
        Dim unquotedPath As String = ""
        Try
            OnUi(Sub() m_Page.LoadAfterLicenceCheck(), {},
                 Function(f)
                     ' PathEntry is the dialog that btAdd opens; a path typed in a different
                     ' letter case is accepted.
                     If TypeOf f Is PathEntry Then
                         CType(f, PathEntry).tbName.Text = "PC-DMIS added"
                         CType(f, PathEntry).tbPath.Text = ROOT_DIR & "Pcdlrn.Exe"
                         CType(f, PathEntry).btOK.PerformClick()
                         Return True
                     End If
                     Dim v As Show_PCDMISversion = CType(f, Show_PCDMISversion)
                     Dim listed As List(Of ListViewItem) = v.lstPrograms.Items.Cast(Of ListViewItem)().ToList()
                     ' An installation of 2019.2.0.0 is expected among the listed ones.
                     Assert.Contains(listed, Function(i) i.SubItems(1).Text.StartsWith("PC-DMIS 2019.2.0.0"))
                     unquotedPath = listed.FirstOrDefault(Function(i) i.SubItems(1).Text = "PC-DMIS 2018 R1")?.SubItems(2).Text
                     v.btAdd.PerformClick()
                     ' Four rows are expected after the addition, with the added one last.
                     rows = v.lstPrograms.Items.Count
                     v.lstPrograms.Items(rows - 1).Selected = True
                     ' Checking GetPCD_Version reads the version of the selected row, here the
                     ' added one.
                     v.GetPCD_Version.Checked = True
                     Assert.Equal("2019.2.0.0", v.VersionID.Text)
                     ' Another row waits for its own version to be read.
                     v.lstPrograms.Items(rows - 1).Selected = False
                     v.lstPrograms.Items(0).Selected = True
                     ' Read while the first row, whose version is unread, is selected; OK must
                     ' then be disabled.
                     okForOtherRow = v.OK_Button.Enabled
                     v.lstPrograms.Items(0).Selected = False
                     v.lstPrograms.Items(rows - 1).Selected = True
                     v.GetPCD_Version.Checked = True
                     ' OK with the added row selected stores its version and folder.
                     v.OK_Button.PerformClick()
                     Return True
                 End Function)
        Finally
            Registry.LocalMachine.DeleteSubKeyTree(uninstall & "PCDLRN-2018")
        End Try
        Assert.Equal(4, rows)
        Assert.Equal(ROOT_DIR & "PCDLRN.exe", unquotedPath)
        Assert.False(okForOtherRow)
        ' The folder is stored with its trailing "/" swapped for "\", so "/a/b/" would become
        ' "/a/b\".
        Assert.Equal({"2019.2.0.0", ROOT_DIR.TrimEnd("/"c) & "\"}, {DORLALIN.My.MySettings.Default.PCD_Version, DORLALIN.My.MySettings.Default.PCD_Folder})
    End Sub

    <Fact>
    Public Sub LanguageComesFromPcdmisLanguageFileElseEnglish()
        ' The file the program reads the language code from; each pass writes the code as its
        ' first line.
        Dim languageDat As String = "/usr/share/WAI/PC-DMIS/Language.dat"
        Directory.CreateDirectory(Path.GetDirectoryName(languageDat))
        Dim english As String() = File.ReadAllLines(ROOT_DIR & "Customer/en.LNG")
        ' The German and Japanese files are copies of the English one with entry 74 replaced and
        ' the Language line changed; the Japanese one is written in UTF-16 and marked
        ' "ja_UNICODE".
        File.WriteAllLines(ROOT_DIR & "Customer/de.LNG", english.Select(Function(l) If(l.StartsWith("74="), "74=Beenden", l.Replace("Language=en", "Language=de"))))
        File.WriteAllLines(ROOT_DIR & "Customer/ja.LNG", english.Select(Function(l) If(l.StartsWith("74="), "74=終了", l.Replace("Language=en", "Language=ja_UNICODE"))), Text.Encoding.Unicode)
        Try
            ' LANG(74) is read when this array is built, before any language change, so it holds
            ' the English text that the unknown code "xx" must fall back to.
            For Each language In {("de", "Beenden", False), ("ja", "終了", True), ("xx", EDM_Languages.LANG(74), False)}
                File.WriteAllText(languageDat, language.Item1 & vbCrLf)
                OnUi(Sub()
                         EDM_Languages.DefineLanguage()
                         Assert.Equal(language.Item2, m_Page.ExitMenu.Text)
                         ' TypeUnicode is expected only for the Japanese file.
                         Assert.Equal(language.Item3, CheckCMD.TypeUnicode)
                     End Sub)
            Next
        Finally
            ' Removes the added files and defines the language again so later tests run with the
            ' restored setup.
            File.Delete(languageDat)
            File.Delete(ROOT_DIR & "Customer/de.LNG")
            File.Delete(ROOT_DIR & "Customer/ja.LNG")
            OnUi(Sub() EDM_Languages.DefineLanguage())
        End Try
    End Sub
    <Fact>
    Public Sub AlignChucksRunsTheHoldersProgramOrRefusesAMissingOne()
        Dim program As String = CellFolder("prg") & "CHUCK1_ALN.PRG"
        File.WriteAllLines(program, {"LABEL|PARAM", "COMMENT||x", "ASSIGN||PAM|""x""", "ASSIGN||COMM|""y""", "LABEL|END_PARAM", "COMMENT||align chuck 1"})
        ' The program paths are given with backslashes; CHUCK2_ALN.PRG is never written.
        ChuckPartProgram1 = program.Replace("/"c, "\"c)
        ChuckPartProgram2 = (CellFolder("prg") & "CHUCK2_ALN.PRG").Replace("/"c, "\"c)
        Dim refused, ran, stopped As Boolean
        WhileOperatorClicks(Sub()
                                ' Looks the dialog up afresh on each call, so it gives Nothing
                                ' once the dialog is closed.
                                Dim chucks As Func(Of HS_AlignChucks) = Function() OnForms(Function() Application.OpenForms.OfType(Of HS_AlignChucks)().FirstOrDefault())
                                XClick(m_Page.OptionImg(3))
                                WaitUntil(Function() chucks() IsNot Nothing)
                                ' The second chuck, whose program does not exist, is picked first;
                                ' Go must be refused with message 2001 while the dialog stays
                                ' open.
                                XClick(chucks().ChuckOpImg(1))
                                XClick(chucks().GoButton)
                                WaitUntil(Function() OnForms(Function() m_Page.ERRORS.Text) = EDM_Languages.LANG(2001), 10)
                                refused = OnForms(Function() m_Page.ERRORS.Text) = EDM_Languages.LANG(2001) AndAlso chucks() IsNot Nothing
                                ' The first chuck's program exists, so Go runs it: the option
                                ' ends, SLMESS(9) shows message 2005 and ActiveHolder becomes 1.
                                XClick(chucks().ChuckOpImg(0))
                                XClick(chucks().GoButton)
                                WaitUntil(Function() ActiveOption = 99, 10)
                                ran = OnForms(Function() m_Page.SLMESS(9).Text) = EDM_Languages.LANG(2005)
                                ' A dialog that takes no clicks is closed from the program.
                                If chucks() IsNot Nothing Then m_Page.Invoke(Sub() chucks().StopButton.PerformClick())
                                WaitUntil(Function() ActiveOption = 99)
                                ' Opened again, Stop must close the dialog by itself.
                                XClick(m_Page.OptionImg(3))
                                WaitUntil(Function() chucks() IsNot Nothing)
                                XClick(chucks().StopButton)
                                WaitUntil(Function() ActiveOption = 99, 10)
                                stopped = chucks() Is Nothing
                                ' Closed from the program if Stop failed, so no dialog stays open
                                ' for later tests.
                                If Not stopped Then m_Page.Invoke(Sub() chucks().StopButton.PerformClick())
                            End Sub)
        Assert.True(refused)
        Assert.True(ran)
        Assert.Equal(1, ActiveHolder)
        Assert.True(stopped)
    End Sub

    <Fact>
    Public Sub DocumentResultsOpensTheLastJobsDocument()
        ' Text and Word output are switched on first.
        OnUi(Sub() m_Page.OptionChk(0).Checked = True, {},
             Function(f)
                 CType(f, STARTUP_DLG).Enable_TXT.Checked = True
                 CType(f, STARTUP_DLG).Enable_WORD.Checked = True
                 CType(f, STARTUP_DLG).OKButton.PerformClick()
                 Return True
             End Function)
        ' With no last document, the option shows message 9050 in a box that is answered with OK.
        MESS_FILE_F = ""
        WhileOperatorClicks(Sub()
                                XClick(m_Page.OptionImg(4))
                                WaitUntil(Function() Shown.Count > 0, 10)
                            End Sub, {DialogResult.OK})
        Assert.Equal(EDM_Languages.LANG(9050), Shown.Single())
        File.WriteAllLines(CellFolder("prg") & "P800_ANY.PRG", {"LABEL|PARAM", "COMMENT||x", "ASSIGN||PAM|""x""", "ASSIGN||COMM|""y""", "LABEL|END_PARAM"})
        ' A CMM_GO request through the exchange folder runs P800_ANY; the answer's FILE1 names the
        ' document that MESS_FILE_F now holds.
        Dim a = Exchange(m_Page, {"CMM_END.TXT", "REQUEST=CMM_GO", "JOB=" & (CellFolder("prg") & "P800_ANY.PRG").Replace("/"c, "\"c), "OFFSETS=x"})(0)
        Assert.EndsWith(Path.GetFileName(MESS_FILE_F), a("FILE1"))
        ' The document's window is found by its title, which is the file name.
        Dim word As Func(Of Form) = Function() OnForms(Function() Application.OpenForms.Cast(Of Form)().SingleOrDefault(Function(f) f.Text = Path.GetFileName(MESS_FILE_F)))
        WhileOperatorClicks(Sub()
                                XClick(m_Page.OptionImg(4))
                                WaitUntil(Function() word() IsNot Nothing, 10)
                            End Sub)
        OnUi(Sub()
                 ' The document shows the program's name; the window is closed here so it stays
                 ' open for no later test.
                 Assert.Contains("P800", word().Controls(0).Text)
                 word().Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub ManualMeasurementPicksTheProgramAndRunsTheJob()
        Dim program As String = (CellFolder("prg") & "P900_ELE.PRG").Replace("/"c, "\"c)
        ' P900_ELE has one cut under EDM_1 and a FILE command writing DATA_MEAS.DAT under PAM.
        File.WriteAllLines(CellFolder("prg") & "P900_ELE.PRG", {"LABEL|PARAM", "COMMENT||x", "ASSIGN||PAM|""x""", "ASSIGN||COMM|""y""", "LABEL|END_PARAM",
                           "LABEL|PROCESS", "LABEL|EDM_1", "DIM||1002|C1||10|0.02|0.02|10.01", "LABEL|EDM_END", "FILE||{PAM}\TEMP\DATA_MEAS.DAT|0.01\n0\n0\n0\n0\n0\n"})
        Dim refused, closed, cancelled As Boolean
        ' OkButton asks for a program file, then the pallet position, then shows HS_MeasWKP; the
        ' callback answers each of them in turn.
        OnUi(Sub() m_Page.OkButton.PerformClick(), {},
             Function(f)
                 Select Case True
                     Case TypeOf f Is SEL_FILE And Not closed
                         ' Closed as from its title bar, which cancels the choice.
                         closed = True
                         ' The first SEL_FILE is closed, so the choice is cancelled and the button
                         ' must ask again.
                         f.Close()
                         Return False
                     Case TypeOf f Is SEL_FILE
                         Dim files As SEL_FILE = CType(f, SEL_FILE)
                         ' A file that is not a .PRG is refused, the dialog staying open with the
                         ' message on the page; the program path is then accepted.
                         files.FILE_NAME.Text = "\tmp\notes.txt"
                         files.OK_BUTTON.PerformClick()
                         refused = files.Visible AndAlso m_Page.ERRORS.Text = "Select a part program file (*.PRG)!"
                         files.FILE_NAME.Text = program
                         files.OK_BUTTON.PerformClick()
                     Case TypeOf f Is HS_MeasWKP
                         Dim measure As HS_MeasWKP = CType(f, HS_MeasWKP)
                         measure.MeasOption(1).CheckState = CheckState.Checked
                         ' Records whether the form undid the first check; once checked again, the
                         ' measurement can be stopped.
                         cancelled = measure.MeasOption(1).CheckState = CheckState.Unchecked
                         measure.MeasOption(1).CheckState = CheckState.Checked
                         Assert.True(measure.StopButton.Enabled)
                         measure.StopButton.PerformClick()
                     Case Else
                         ' The pallet position asked by InputBox: left empty, which means 1.
                         f.Controls.OfType(Of Button)().First(Function(b) b.DialogResult = DialogResult.OK).PerformClick()
                 End Select
                 Return True
             End Function)
        Assert.True(cancelled)
        Assert.True(refused)
        ' The empty InputBox answer gives position "1".
        Assert.Equal("1", CMM_RESPONSE.POSITION)
        ' The job writes OFFSET3R.TXT in the off folder, and both buttons are enabled again
        ' afterwards.
        Assert.True(File.Exists(CellFolder("off") & "OFFSET3R.TXT"))
        OnUi(Sub() Assert.True(m_Page.OkButton.Enabled AndAlso m_Page.StopButton.Enabled))
    End Sub
End Class
