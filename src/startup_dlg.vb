' Startup dialog that gathers the folders, chuck part programs, output formats, parking mode and
' quality source, and stores them in shared globals, user settings and the registry. Load reads
' the last saved state, updates the main page's PCD-MIS and CMM indicators, and turns off Word or
' Excel output when that application is not found. Activated positions the form, syncs the radio
' buttons with the settings and clears CanSeq and OkSeq on every activation. OK or Cancel sets one
' of those two flags before closing, and FormClosing refuses a user close while both are False.
' The browse helpers return folders ending in a backslash, or file paths built from a
' "folder@file" string.
Partial Public Class STARTUP_DLG
    Private Const WM_SETFOCUS As Integer = &H7
    Private Const WM_INITDIALOG As Integer = &H110
    Private Const WM_LBUTTONDOWN As Integer = &H201
    Private Const WM_RBUTTONDOWN As Integer = &H204
    Private Const WM_MOVE As Integer = &H3

    ''' <summary>
    ''' Set True only by the Cancel and OK handlers, and reset to False by Load and Activated, so a
    ''' close through the title bar is refused until one of the two buttons has been clicked since
    ''' the last activation.
    ''' </summary>
    Public Shared CanSeq As Boolean
    Public Shared OkSeq As Boolean

    ''' <summary>
    ''' Starts True. The setter stores False whatever value it is given.
    ''' </summary>
    Private f_IsInitializing As Boolean = True
    Private Property IsInitializing() As Boolean
        Get
            Return f_IsInitializing
        End Get
        Set(ByVal value As Boolean)
            f_IsInitializing = False
        End Set
    End Property
    ''' <summary>
    ''' Rebuilt in Activated on every activation and Nothing before the first one, so MyControls can
    ''' only be read after the form has been activated.
    ''' </summary>
    Private m_ControlsCollection As ParseControls.ControlsCollection
    Public ReadOnly Property MyControls() As Microsoft.VisualBasic.Collection
        Get
            Return m_ControlsCollection.Controls
        End Get
    End Property

    ''' <summary>
    ''' Reloads the three folder globals from the stored settings, trimmed but without the trailing
    ''' separator that OK adds. It then sets CanSeq so FormClosing lets the close through.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Cancel_Button.Click
        EXDIR = Trim(My.MySettings.Default.DataExchangeFolder)
        EDMDIR = Trim(My.MySettings.Default.OffsetsFolder)
        PDFDIR = Trim(My.MySettings.Default.ReportsFolder)
        NowWeStart = False
        EnableAllOptions()
        CanSeq = True
        CLEAR_SLMESS()
        Me.Close()
    End Sub
    Private Sub EnableXLS_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnableXLS.CheckedChanged
        ' Excel output can stay checked only while the QualityCheck_PCD setting is True.
        ' Unchecking it here raises this handler once more, and the second pass finds the box
        ' already unchecked.
        If My.MySettings.Default.QualityCheck_PCD Then
        Else
            EnableXLS.CheckState = CheckState.Unchecked
        End If

        ' Keeps SkipXLS and the button image in step with whatever state the box ends up in.
        displayXlsState(EnableXLS.CheckState = CheckState.Checked)


    End Sub

    Private Sub EnableXLS_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles EnableXLS.CheckStateChanged
    End Sub

    Private Sub OKButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKButton.Click
        EXDIR = Trim(My.MySettings.Default.DataExchangeFolder)
        EDMDIR = Trim(My.MySettings.Default.OffsetsFolder)
        PDFDIR = Trim(My.MySettings.Default.ReportsFolder)
        ' A folder typed without its closing separator gets a backslash, in the settings too.
        If Not EXDIR Like "*[\/]" Then EXDIR = EXDIR & "\" : My.MySettings.Default.DataExchangeFolder = EXDIR
        If Not EDMDIR Like "*[\/]" Then EDMDIR = EDMDIR & "\" : My.MySettings.Default.OffsetsFolder = EDMDIR
        If Not PDFDIR Like "*[\/]" Then PDFDIR = PDFDIR & "\" : My.MySettings.Default.ReportsFolder = PDFDIR
        ' The chuck programs come from the text boxes, while the three folders above come from the
        ' settings, not from the folder text boxes.
        ChuckPartProgram1 = SELChuckPRG1.Text
        ChuckPartProgram2 = SELChuckPRG2.Text
        ' These registry values are what Load reads next time. EDMPath receives ROOT_DIR, and the
        ' offsets folder is kept only in the settings.
        My.Computer.Registry.SetValue(keyOptions, "PCD_LastStatus", PCDMIS_activ)
        My.Computer.Registry.SetValue(keyOptions, "CMM_LastStatus", CMM_activ)
        My.Computer.Registry.SetValue(keyOptions, "ExchangeFolder", EXDIR)
        My.Computer.Registry.SetValue(keyOptions, "EDMPath", ROOT_DIR)
        My.Computer.Registry.SetValue(keyOptions, "PDFDirectory", PDFDIR)
        ' These names are joined with no separator, so each folder ends in a backslash, added
        ' above to text typed into a box. Example: "D:\EX\" & "CMM_CMD.TXT" gives
        ' "D:\EX\CMM_CMD.TXT".
        MY_CMM_CMD = EXDIR & "MY_CMM_CMD.TXT"
        MY_CMM_OFF = EDMDIR & "MY_CMM_OFF.TXT"
        ' This output file sits under ROOT_DIR's TEMP folder, not under the exchange folder.
        MY_CMM_OUT = ROOT_DIR & "TEMP\MY_CMM_OUT.TXT"
        CMM_CMD = EXDIR & "CMM_CMD.TXT"
        CMM_ACK = EXDIR & "CMM_ACK.TXT"
        CMM_RES = EXDIR & "CMM_RES.TXT"
        CMM_END = EXDIR & "CMM_END.TXT"
        CLEAR_SLMESS()
        ' The flag must be set before Close so FormClosing allows it.
        OkSeq = True
        NowWeStart = False
        Me.Close()
    End Sub

    Private Sub STARTUP_DLG_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Only UserClosing is examined. For any other close reason e.Cancel keeps the value it
        ' came in with.
        Dim fncancel As Boolean = e.Cancel
        Dim reason As CloseReason = e.CloseReason

        Select Case reason
            Case CloseReason.UserClosing
                If CanSeq Or OkSeq Then
                    fncancel = False
                    ' The current SkipXLS is copied into the settings only when a close is
                    ' allowed. It is not saved here.
                    My.MySettings.Default.SkipXLS_output = SkipXLS
                Else
                    fncancel = True
                End If

                e.Cancel = fncancel
        End Select
    End Sub
    Private Sub STARTUP_DLG_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Try
            ' Places the dialog 30 pixels below the main page's file-name frame, centred on the
            ' main page. Example: main Left 100, Width 800 and dialog Width 400 give Left = 100 +
            ' (800 - 400) / 2 = 300.
            Me.Top = MainPage.Top + MainPage.Frame_FileNames.Bottom + 30
            Me.Left = MainPage.Left + (MainPage.Width - Me.Width) / 2

            ' Checking one radio button unchecks its partner and runs the partner's CheckedChanged
            ' handler, which may write the setting. The assignment after each Checked line stores
            ' again the value read at the start.
            If My.MySettings.Default.DefPark Then
                PARK_MAN.Checked = True
                My.MySettings.Default.DefPark = True
            Else
                PARK_DCC.Checked = True
                My.MySettings.Default.DefPark = False
            End If

            ' If MATRIX_ENHANCED is False, QualityFromFile's handler unchecks that button again,
            ' but the next line still stores False.
            If My.MySettings.Default.QualityCheck_PCD Then
                QualityFromPCDMIS.Checked = True
                My.MySettings.Default.QualityCheck_PCD = True
            Else
                QualityFromFile.Checked = True
                My.MySettings.Default.QualityCheck_PCD = False
            End If
            If NowWeStart Then
                Me.TopMost = True
            End If
            ' Cleared on every activation, so each time the dialog is reactivated a new OK or
            ' Cancel click is needed before a user close is accepted.
            CanSeq = False
            OkSeq = False
            Cancel_Button.Enabled = True
            OKButton.Enabled = True

            ' These images are set directly because setting Checked below raises no event when the
            ' button is already checked.
            If SkipDOC = True Then
                Enable_WORD.Image = Image.FromFile(ROOT_DIR & "GRAPHICS/DOC_RESULTS_56_OFF.bmp")
                Enable_TXT.Image = Image.FromFile(ROOT_DIR & "GRAPHICS/TXT_RESULTS_56_COLOR.PNG")
            Else
                Enable_WORD.Image = Image.FromFile(ROOT_DIR & "GRAPHICS/DOC_RESULTS_56.bmp")
                Enable_TXT.Image = Image.FromFile(ROOT_DIR & "GRAPHICS/TXT_RESULTS_56_GREY.png")
            End If
            ' Checking either button runs its handler, which sets SkipDOC, SkipPDF and the image
            ' to match that choice.
            If SkipDOC Then
                Enable_TXT.Checked = True
            Else
                Enable_WORD.Checked = True
            End If
            ' The collection is created from this form and handed to ParseControls.UpdateCtrls
            ' together with 4000.
            m_ControlsCollection = New ParseControls.ControlsCollection(Me)
            ParseControls.UpdateCtrls(4000, m_ControlsCollection, Me)

        Catch ex As Exception
            ' Any exception, such as a missing image file in Image.FromFile, skips the steps after
            ' it and is only reported in a top-most message box.
            clsTopMostMessageBox.Show("STARTUP_DLG Activated", ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try

    End Sub
    Private Sub STARTUP_DLG_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Same placement as in Activated, so the dialog is already positioned when it first
        ' appears.
        Me.Top = MainPage.Top + MainPage.Frame_FileNames.Bottom + 30
        Me.Left = MainPage.Left + (MainPage.Width - Me.Width) / 2
        CanSeq = False
        OkSeq = False

        ' The fallback values apply when a registry value is missing. A status of 0 means off, and
        ' any other PCD-MIS value counts as on.
        CMM_activ = CInt(My.Computer.Registry.GetValue(keyOptions, "CMM_LastStatus", 0))
        PCDMIS_activ = CInt(My.Computer.Registry.GetValue(keyOptions, "PCD_LastStatus", 0))
        PDFDIR = CStr(My.Computer.Registry.GetValue(keyOptions, "PDFDirectory", ROOT_DIR & "TEMP\"))
        EXDIR = My.MySettings.Default.DataExchangeFolder
        EDMDIR = My.MySettings.Default.OffsetsFolder
        ChuckPartProgram1 = My.MySettings.Default.ChuckPRG1
        ChuckPartProgram2 = My.MySettings.Default.ChuckPRG2

        If PCDMIS_activ = 0 Then
            MainPage.PCD_ACTIVE_PICT.Image = Image.FromFile(ROOT_DIR & "GRAPHICS/PCDMIS OFF_56.bmp")
            MainPage.Check_SIM.CheckState = CheckState.Unchecked
            Check_SIM_Flag = True
        Else
            MainPage.PCD_ACTIVE_PICT.Image = Image.FromFile(ROOT_DIR & "GRAPHICS/PCDMIS ON_56.bmp")
            MainPage.Check_SIM.CheckState = CheckState.Checked
            Check_SIM_Flag = False
        End If

        ' A saved CMM status of 1 is honoured only while PCD-MIS is active. Otherwise it is forced
        ' to 0, and offline messages go to SLMESS 8, 9 and 0. Example: CMM 1 with PCD 0 gives
        ' CMM_activ = 0 and CMM_NAME = "OFFLINE". Values other than 0 and 1 leave the CMM
        ' indicator untouched.
        Select Case CMM_activ
            Case 0
                MainPage.CMM_ACTIVE_PICT.Image = Image.FromFile(ROOT_DIR & "GRAPHICS/CMM OFF_56.bmp")
                MainPage.Check_OFFL.CheckState = CheckState.Unchecked
            Case 1
                If PCDMIS_activ = 0 Then
                    MainPage.SLMESS(8).Text = LANG(2021)
                    MainPage.SLMESS(9).Text = LANG(2022)
                    CMM_activ = 0
                    MainPage.Check_OFFL.CheckState = CheckState.Unchecked
                    CMM_NAME = "OFFLINE"
                    MainPage.SLMESS(0).Text = LANG(2020)
                    MainPage.CMM_ACTIVE_PICT.Image = Image.FromFile(ROOT_DIR & "GRAPHICS/CMM OFF_56.bmp")
                Else
                    CMM_activ = 1
                    MainPage.Check_OFFL.CheckState = CheckState.Checked
                    CMM_NAME = "CMM1"
                    MainPage.CMM_ACTIVE_PICT.Image = Image.FromFile(ROOT_DIR & "GRAPHICS/CMM ON_56.bmp")
                End If
        End Select

        ' The version is shown read-only until ChangePCD_Version is checked again.
        New_VersionID.Text = CUSTOMER.VERSION
        New_VersionID.Enabled = False
        ChangePCD_Version.Checked = False
        Cancel_Button.Enabled = True
        OKButton.Enabled = True

        Dim CheckApp As String

        ' If Word is not found, document output is switched off. The warning appears only while
        ' FirstChk is still True, so it shows on the first load only.
        If EnableWORD.CheckState = CheckState.Checked Then
            CheckApp = "WORD.application"
            If CheckIfInstalled(CheckApp) = False Then
                If FirstChk Then clsTopMostMessageBox.Show("Check for installed applications", CheckApp & " is not installed - " & "output disabled!", MessageBoxButtons.OK, MessageBoxIcon.Information)

                SkipDOC = True
                EnableWORD.CheckState = CheckState.Unchecked

            End If
        End If

        ' Excel output stays checked only when SkipXLS is False, the box is checked and Excel is
        ' installed. Every other path unchecks it. A change of state also runs
        ' EnableXLS_CheckedChanged, which unchecks the box as well whenever QualityCheck_PCD is
        ' False.
        If SkipXLS = False Then
            If EnableXLS.CheckState = CheckState.Checked Then
                CheckApp = "EXCEL.application"
                If CheckIfInstalled(CheckApp) = False Then
                    If FirstChk Then clsTopMostMessageBox.Show("Check for installed applications", CheckApp & " is not installed - " & "output disabled!", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    EnableXLS.CheckState = CheckState.Unchecked

                Else
                    EnableXLS.CheckState = CheckState.Checked
                End If
            Else
                EnableXLS.CheckState = CheckState.Unchecked
            End If

        Else
            EnableXLS.CheckState = CheckState.Unchecked
        End If


        ' SkipXLS is derived here from the final box state, overwriting the value tested above.
        displayXlsState(EnableXLS.Checked)

        ' Clearing FirstChk keeps the install warnings to the first load.
        If FirstChk Then
            FirstChk = False
        End If

        Me.Select()
        Me.Focus()


    End Sub

    ''' <summary>
    ''' SkipXLS is always the inverse of state, and the button image switches between the normal and
    ''' the OFF bitmap.
    ''' </summary>
    Sub displayXlsState(ByVal state As Boolean)

        SkipXLS = Not CBool(state)

        If state Then
            EnableXLS.Image = Image.FromFile(ROOT_DIR & "GRAPHICS/XLS_RESULTS_56.bmp")
        Else
            EnableXLS.Image = Image.FromFile(ROOT_DIR & "GRAPHICS/XLS_RESULTS_56_OFF.bmp")
        End If

    End Sub
    ''' <summary>
    ''' Opens BrowseForFolder rooted at the Desktop. OK returns the chosen path with a backslash
    ''' added, for example "D:\Data" gives "D:\Data\". Cancel returns MySetting unchanged, and any
    ''' other dialog result returns an empty string.
    ''' </summary>
    Function SetYourFolder(ByRef MyTitle As String, ByRef MySetting As String, Optional ByVal ShowNewFolder As Boolean = True) As String
        Dim ReturnedFolder As String = ""
        Dim OpenReturn As DialogResult
        With BrowseForFolder
            .Description = MyTitle
            .RootFolder = Environment.SpecialFolder.Desktop
            .ShowNewFolderButton = True
        End With
        OpenReturn = BrowseForFolder.ShowDialog(Me)
        Select Case OpenReturn
            Case DialogResult.OK
                ReturnedFolder = BrowseForFolder.SelectedPath & "\"

            Case DialogResult.Cancel
                ReturnedFolder = MySetting
        End Select
        Return ReturnedFolder
    End Function
    Function GetFilePath(ByRef dlg As OpenFileDialog, ByVal path As String) As String
        MainPage.ERRORS.Text = ""
        Dim pth As String
        Dim ans As String
        Dim fil As String
        pth = path

        Select Case dlg.ShowDialog

            Case DialogResult.Cancel
                path = "NONE"

            Case DialogResult.OK
                ans = FileIO.FileSystem.GetParentPath(dlg.FileName)
                fil = dlg.SafeFileName
                path = ans & "@" & fil

        End Select
        pth = path
        GetFilePath = pth
    End Function

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The chosen folder goes only into the text box. OK reads the folder from the settings.
        SELDataExchangeFolder.Text = SetYourFolder(LANG(701), My.MySettings.Default.DataExchangeFolder)
    End Sub

    Public Function GetMyPRG(ByVal MyTitle As String, Optional ByVal MyFile As String = "") As String
        Dim pth As String
        Dim filename() As String
        Dim ans As String
        System.IO.Directory.SetCurrentDirectory((ROOT_DIR))
        With Dialog_GetFile
            .Filter = "PRG files (*.PRG)|*.prg"
            .InitialDirectory = ROOT_DIR
            .Multiselect = False
            .RestoreDirectory = False
            .FileName = MyFile
            .Title = MyTitle
        End With
        pth = GetFilePath(Dialog_GetFile, MyTitle)
        filename = Split(pth, "@", 2, CompareMethod.Text)
        If filename.Length = 2 Then
            ans = filename(0) & "\" & filename(1)
            pth = ans
        Else
            pth = ""
        End If
        GetMyPRG = pth
    End Function
    Private Sub GetPrg1_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GetPrg1_Button.Click
        SELChuckPRG1.Text = GetMyPRG(LANG(708))
    End Sub
    Private Sub GetPrg2_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GetPrg2_Button.Click
        SELChuckPRG2.Text = GetMyPRG(LANG(709))
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        SELOffsetsFolder.Text = SetYourFolder(LANG(702), My.MySettings.Default.OffsetsFolder)

    End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        SELReportsFolder.Text = SetYourFolder(LANG(703), My.MySettings.Default.ReportsFolder)
    End Sub

    ''' <summary>
    ''' Writes a trace line for the five messages named by the constants above and does nothing for
    ''' any other message.
    ''' </summary>
    Protected Overridable Function HookProc(ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wparam As IntPtr, ByVal lparam As IntPtr) As IntPtr
        ' Handle the Windows messages here.
        Select Case msg
            Case WM_INITDIALOG
                System.Diagnostics.Trace.Write("The WM_INITDIALOG message was received.")
            Case WM_SETFOCUS
                System.Diagnostics.Trace.Write("The WM_SETFOCUS message was received.")
            Case WM_LBUTTONDOWN
                System.Diagnostics.Trace.Write("The WM_LBUTTONDOWN message was received.")
            Case WM_RBUTTONDOWN
                System.Diagnostics.Trace.Write("The WM_RBUTTONDOWN message was received.")
            Case WM_MOVE
                System.Diagnostics.Trace.Write("The WM_MOVE message was received.")
        End Select

    End Function
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' The folder is written straight into the settings, and SetPCDMIS_Paths is then called.
        ' Button5 and Button7 follow the same pattern, while Button6 does not call
        ' SetPCDMIS_Paths.
        My.MySettings.Default.PCD_ProbesFolder = SetYourFolder(LANG(704), My.MySettings.Default.PCD_ProbesFolder)
        SetPCDMIS_Paths()
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        My.MySettings.Default.PCD_ProgramsFolder = SetYourFolder(LANG(705), My.MySettings.Default.PCD_ProgramsFolder)
        SetPCDMIS_Paths()
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        My.MySettings.Default.PCD_SubroutineFolder = SetYourFolder(LANG(706), My.MySettings.Default.PCD_SubroutineFolder)
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        My.MySettings.Default.PCD_RecallFolder = SetYourFolder(LANG(707), My.MySettings.Default.PCD_RecallFolder)
        SetPCDMIS_Paths()
    End Sub

    Private Sub PARK_MAN_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PARK_MAN.CheckedChanged

    End Sub

    ''' <summary>
    ''' DefPark is the inverse of PARK_DCC and is saved at once. The PARK_MAN handler is empty, so
    ''' the setting follows only this button's events, and it raises them both when checked and when
    ''' unchecked.
    ''' </summary>
    Private Sub PARK_DCC_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PARK_DCC.CheckedChanged
        Select Case PARK_DCC.Checked
            Case True
                My.MySettings.Default.DefPark = False
            Case False
                My.MySettings.Default.DefPark = True
        End Select
        My.MySettings.Default.Save()

    End Sub

    ''' <summary>
    ''' For a given choice this handler and Enable_TXT's handler set SkipDOC and SkipPDF to the same
    ''' values, so the order in which the pair fires does not change the result. Word output means
    ''' SkipDOC False and SkipPDF True.
    ''' </summary>
    Private Sub Enable_WORD_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Enable_WORD.CheckedChanged

        Select Case Enable_WORD.Checked
            Case False

                Enable_WORD.Image = Image.FromFile(ROOT_DIR & "GRAPHICS/DOC_RESULTS_56_OFF.bmp")
                SkipDOC = True
                SkipPDF = False
            Case True
                Enable_WORD.Image = Image.FromFile(ROOT_DIR & "GRAPHICS/DOC_RESULTS_56.bmp")
                SkipDOC = False
                SkipPDF = True
        End Select

    End Sub

    Private Sub Enable_TXT_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Enable_TXT.CheckedChanged

        Select Case Enable_TXT.Checked
            Case False
                Enable_TXT.Image = Image.FromFile(ROOT_DIR & "GRAPHICS/TXT_RESULTS_56_GREY.png")
                SkipDOC = False
                SkipPDF = True
            Case True
                Enable_TXT.Image = Image.FromFile(ROOT_DIR & "GRAPHICS/TXT_RESULTS_56_COLOR.PNG")
                SkipDOC = True
                SkipPDF = False
        End Select
    End Sub

    ''' <summary>
    ''' Choosing the file as quality source needs MATRIX_ENHANCED. When allowed, it sets
    ''' QualityCheck_PCD False and turns Excel output off, because Excel stays enabled only with
    ''' PCD-MIS quality. Without MATRIX_ENHANCED the button unchecks itself, which runs this handler
    ''' again through the False branch and stores True. The setting is saved on each pass.
    ''' </summary>
    Private Sub QualityFromFile_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QualityFromFile.CheckedChanged

        Select Case QualityFromFile.Checked
            Case False
                My.MySettings.Default.QualityCheck_PCD = True
            Case True
                If MATRIX_ENHANCED Then
                    My.MySettings.Default.QualityCheck_PCD = False
                    If SkipXLS = False Then
                        EnableXLS.Checked = False
                        SkipXLS = True
                        EnableXLS.Image = Image.FromFile(ROOT_DIR & "GRAPHICS/XLS_RESULTS_56_OFF.bmp")
                    End If
                Else
                    QualityFromFile.Checked = False
                End If
        End Select
        My.MySettings.Default.Save()
    End Sub

    ''' <summary>
    ''' Every file the dialog returns is accepted here without further checks.
    ''' </summary>
    Private Sub Dialog_GetFile_FileOk(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Dialog_GetFile.FileOk

    End Sub
End Class
