' Dialog that lets the operator pick one of four measurement types, choose a matching part program
' file and start it on the cell. Load resets the shared CmdSequence slots and shows all four type
' pictures in their MONO form. Ticking a checkbox, or clicking its picture, runs
' MeasOption_CheckStateChanged, which unticks the others, calls ChoosePartProgram, builds the
' report file names, records a pallet position and runs the job. RestoreIt then clears the slots
' and unticks the option, which re-enters the same handler on its unchecked path. Stop sets
' CanSeq, re-enables the main page buttons that Load disabled, and closes the form.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Friend Class HS_MeasWKP
	Inherits System.Windows.Forms.Form
	' Shared, so that the main form still reads it once Stop has closed the dialog.
	Public Shared CanSeq As Boolean
	Private LANG_NR As Integer
	Private DIA_TITLE As String
	Private f_IsInitializing As Boolean

	Private Property IsInitializing() As Boolean
		Get
			Return f_IsInitializing
		End Get
		Set(ByVal Value As Boolean)
			f_IsInitializing = False
		End Set
	End Property

	''' <summary>
	''' Keeps showing the open dialog until the user cancels or picks a name containing "PRG", then
	''' fills Obj_Messung, PROG_NO and MeasType from it. Returns True only when the last three
	''' characters of the short name equal Typ, so a WKP option needs a program whose short name
	''' ends in "WKP".
	''' </summary>
	Private Function ChoosePartProgram(ByRef Typ As String) As Boolean

        SEL_FILE.Show()
Again:
20:     LANG_NR = 9070
        DIA_TITLE = LANG(LANG_NR)
        SELECTED_FILE = ""
        ' A result of 1 leaves with False; 2 accepts the selection. Any other result skips both
        ' branches and compares whatever MeasType already holds.
        I = SEL_FILE.CMM_DIALOG.ShowOpen(SELECTED_FILE, "*.PRG")
40:     Select Case I
			Case 1
				GoTo ExitWithout
			Case 2
                ' InStr here is a binary, case-sensitive search, so a name containing only
                ' lowercase "prg" sends the user back to the dialog.
                If InStr(1, SELECTED_FILE, "PRG") = 0 Then GoTo Again
                Obj_Messung.Prg_Full = SELECTED_FILE
                Obj_Messung.Prg_Path = GetPath(Obj_Messung.Prg_Full)
                Obj_Messung.Prg_Short = GetShortFileName(SELECTED_FILE)
                PROG_NO = Obj_Messung.Prg_Short
                ' Example: a short name ending in "_QUA" gives "QUA", which matches only when the
                ' QUA option was ticked.
                MeasType = Microsoft.VisualBasic.Right(Obj_Messung.Prg_Short, 3)
                Exit Select
        End Select


        If MeasType = Typ Then
            ChoosePartProgram = True

        Else
            ChoosePartProgram = False
        End If
        Exit Function
ExitWithout:
        ChoosePartProgram = False

    End Function

    ''' <summary>
    ''' Places the form just under the main page's DISP_DATA area and resets the selection state, so
    ''' each opening starts with no type chosen and CanSeq False.
    ''' </summary>
    Private Sub HS_MeasWKP_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Me.Top = MainPage.Top + MainPage.DISP_DATA.Top + 35
        Me.Left = MainPage.Left + MainPage.DISP_DATA.Left
        ' At 96 DPI, with 15 twips per pixel, this gives about 167 by 427 pixels.
        Me.Width = VB6.TwipsToPixelsX(2500)
        Me.Height = VB6.TwipsToPixelsY(6400)

        Me.Text = LANG(9071)
        CanSeq = False
        CmdSequence.ELE = ""
        CmdSequence.WKP = ""
        CmdSequence.QUA = ""
        CmdSequence.ANY = ""
        MeasOpImg(1).Image = System.Drawing.Bitmap.FromFile(ROOT_DIR & "GRAPHICS\BUTTONS\ELE_89MONO.bmp")
        MeasOpImg(2).Image = System.Drawing.Bitmap.FromFile(ROOT_DIR & "GRAPHICS\BUTTONS\WKP_89MONO.bmp")
        MeasOpImg(3).Image = System.Drawing.Bitmap.FromFile(ROOT_DIR & "GRAPHICS\BUTTONS\QUA_89MONO.bmp")
        MeasOpImg(4).Image = System.Drawing.Bitmap.FromFile(ROOT_DIR & "GRAPHICS\BUTTONS\ANY_89MONO.bmp")

        For I = 1 To 4
            MeasOption(I).Enabled = True
            MeasOpImg(I).Enabled = True
        Next I

        ' Left disabled while this dialog is open; StopButton_Click turns them back on.
        MainPage.StopButton.Enabled = False
        MainPage.OkButton.Enabled = False
        Me.TopMost = True
    End Sub

    ''' <summary>
    ''' Toggling the checkbox raises its CheckStateChanged event, so clicking a picture acts exactly
    ''' like clicking its box.
    ''' </summary>
    Private Sub MeasOpImg_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MeasOpImg.Click
        Dim Index As Short = MeasOpImg.GetIndex(eventSender)
        If MeasOption(Index).CheckState = System.Windows.Forms.CheckState.Checked Then
            MeasOption(Index).CheckState = System.Windows.Forms.CheckState.Unchecked
        Else
            MeasOption(Index).CheckState = System.Windows.Forms.CheckState.Checked
        End If

    End Sub

	''' <summary>
	''' Handles both ticking and unticking. Setting the other boxes to Unchecked raises this event
	''' again for each box that was ticked, and those nested calls take the unchecked path below and
	''' only swap their picture back to MONO.
	''' </summary>
	Private Sub MeasOption_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MeasOption.CheckStateChanged
		Dim Index As Short = MeasOption.GetIndex(eventSender)
		Dim Typ As String = "ELE"
		Select Case Index
			Case 1 ' EDM
				' With Option Strict Off the CheckState is read as a Boolean: Unchecked is 0 and
				' so False, Checked and Indeterminate are True.
				If MeasOption(Index).CheckState Then
                    Typ = "ELE"
                    MeasOption(Index).CheckState = System.Windows.Forms.CheckState.Checked
                    ' Keeps the boxes mutually exclusive, including index 0, which has no picture
                    ' or type of its own.
                    MeasOption(0).CheckState = System.Windows.Forms.CheckState.Unchecked
                    MeasOption(2).CheckState = System.Windows.Forms.CheckState.Unchecked
                    MeasOption(3).CheckState = System.Windows.Forms.CheckState.Unchecked
                    MeasOption(4).CheckState = System.Windows.Forms.CheckState.Unchecked
                    MeasOpImg(1).Image = System.Drawing.Bitmap.FromFile(ROOT_DIR & "GRAPHICS\BUTTONS\ELE_89.bmp")
				Else
					MeasOption(Index).CheckState = System.Windows.Forms.CheckState.Unchecked
				End If
			Case 2 ' WKP
				If MeasOption(Index).CheckState Then
                    Typ = "WKP"
                    MeasOption(Index).CheckState = System.Windows.Forms.CheckState.Checked
                    MeasOption(0).CheckState = System.Windows.Forms.CheckState.Unchecked
                    MeasOption(1).CheckState = System.Windows.Forms.CheckState.Unchecked
                    MeasOption(3).CheckState = System.Windows.Forms.CheckState.Unchecked
                    MeasOption(4).CheckState = System.Windows.Forms.CheckState.Unchecked
                    MeasOpImg(2).Image = System.Drawing.Bitmap.FromFile(ROOT_DIR & "GRAPHICS\BUTTONS\WKP_89.bmp")
				Else
					MeasOption(Index).CheckState = System.Windows.Forms.CheckState.Unchecked
				End If
			Case 3 ' QUA 
				If MeasOption(Index).CheckState Then
                    Typ = "QUA"
                    MeasOption(Index).CheckState = System.Windows.Forms.CheckState.Checked
                    MeasOption(0).CheckState = System.Windows.Forms.CheckState.Unchecked
                    MeasOption(1).CheckState = System.Windows.Forms.CheckState.Unchecked
                    MeasOption(2).CheckState = System.Windows.Forms.CheckState.Unchecked
                    MeasOption(4).CheckState = System.Windows.Forms.CheckState.Unchecked
                    MeasOpImg(3).Image = System.Drawing.Bitmap.FromFile(ROOT_DIR & "GRAPHICS\BUTTONS\QUA_89.bmp")
				Else
					MeasOption(Index).CheckState = System.Windows.Forms.CheckState.Unchecked
				End If
			Case 4 'ANY
				If MeasOption(Index).CheckState Then
					MeasOption(Index).CheckState = System.Windows.Forms.CheckState.Checked
                    Typ = "ANY"
                    MeasOption(0).CheckState = System.Windows.Forms.CheckState.Unchecked
                    MeasOption(1).CheckState = System.Windows.Forms.CheckState.Unchecked
                    MeasOption(2).CheckState = System.Windows.Forms.CheckState.Unchecked
                    MeasOption(3).CheckState = System.Windows.Forms.CheckState.Unchecked
                    MeasOpImg(4).Image = System.Drawing.Bitmap.FromFile(ROOT_DIR & "GRAPHICS\BUTTONS\ANY_89.bmp")
				Else
					MeasOption(Index).CheckState = System.Windows.Forms.CheckState.Unchecked
				End If

		End Select

		' An unticked box only gets its MONO picture back and never opens the file dialog.
		If MeasOption(Index).CheckState = System.Windows.Forms.CheckState.Unchecked Then
			Select Case Index
				Case 1
                    MeasOpImg(1).Image = System.Drawing.Bitmap.FromFile(ROOT_DIR & "GRAPHICS\BUTTONS\ELE_89MONO.bmp")
				Case 2
                    MeasOpImg(2).Image = System.Drawing.Bitmap.FromFile(ROOT_DIR & "GRAPHICS\BUTTONS\WKP_89MONO.bmp")
				Case 3
                    MeasOpImg(3).Image = System.Drawing.Bitmap.FromFile(ROOT_DIR & "GRAPHICS\BUTTONS\QUA_89MONO.bmp")
				Case 4
                    MeasOpImg(4).Image = System.Drawing.Bitmap.FromFile(ROOT_DIR & "GRAPHICS\BUTTONS\ANY_89MONO.bmp")
			End Select
			GoTo ExitWithout
		End If

		' Cancelling, or choosing a program whose type code differs from the ticked option,
		' unticks the box again, which re-enters this handler and restores its MONO picture.
		If Not ChoosePartProgram(Typ) Then
			MeasOption(Index).CheckState = System.Windows.Forms.CheckState.Unchecked
		Else
			' This form's Stop stays disabled while the job runs; RestoreIt enables it again.
			StopButton.Enabled = False
			Dim MyString As String
            ' The time uses "HH", a 24-hour clock, so 14:05:09 gives "140509". The month
            ' abbreviation follows the current culture.
            PART_ID = CStr(Today.Date.ToString("MMM_dd_yyyy") & "_" & Format(TimeOfDay, "HHmmss"))

            If CMM_RESPONSE.PROTOCOL = "" Then CMM_RESPONSE.PROTOCOL = PDFDIR
            CMM_RESPONSE.PROTOCOL = PDFDIR

            ' Reports go to PDFDIR, named from the program and the time stamp, for example program
            ' P1 gives P1_F_, P1_Q_ and plain P1_ files with .XLS, .DOC and .PDF endings.
            EXCEL_FILE_F = CMM_RESPONSE.PROTOCOL & PROG_NO & "_F_" & PART_ID & ".XLS"

            EXCEL_FILE_Q = CMM_RESPONSE.PROTOCOL & PROG_NO & "_Q_" & PART_ID & ".XLS"
            MESS_FILE_F = CMM_RESPONSE.PROTOCOL & PROG_NO & "_" & PART_ID & ".DOC"
            MESS_FILE_PDF = CMM_RESPONSE.PROTOCOL & PROG_NO & "_" & PART_ID & ".PDF"




            ' A second set of the same file names is placed in a per-day folder under
            ' ROOT_DIR\TEMP, created on first use that day.
            MyString = ROOT_DIR & "TEMP\" & Today.Date.ToString("MMM_dd_yyyy")
			If Not IfFolderExists(MyString) Then
				MkDir(MyString)
			End If
            bEXCEL_FILE_F = MyString & "\" & PROG_NO & "_F_" & PART_ID & ".XLS"
            bEXCEL_FILE_Q = MyString & "\" & PROG_NO & "_Q_" & PART_ID & ".XLS"
            bMESS_FILE_F = MyString & "\" & PROG_NO & "_" & PART_ID & ".DOC"
            bMESS_FILE_PDF = MyString & "\" & PROG_NO & "_" & PART_ID & ".PDF"

            CMM_RESPONSE.JOB = Obj_Messung.Prg_Full

            ' Picks the cell command number (1 to 4), stores the program path in that type's
            ' CmdSequence slot and sets the status texts. SEQ_NAME is "EDM" for ELE and WKP, "WKP"
            ' for QUA, and empty for ANY.
            Select Case MeasType
                Case "ELE"
                    CmdSequence.CellCommand = 1
                    CmdSequence.ELE = CMM_RESPONSE.JOB
                    MainPage.ERRORS.Text = LANG(2011)
                    MainPage.SLMESS(1).Text = LANG(2017)
                    SEQ_NAME = "EDM"
                    SEQ_END = "EDM_END"

                Case "WKP"
                    CmdSequence.CellCommand = 2
                    CmdSequence.WKP = CMM_RESPONSE.JOB
                    MainPage.ERRORS.Text = LANG(2012)
                    MainPage.SLMESS(1).Text = LANG(2018)
                    SEQ_NAME = "EDM"
                    SEQ_END = "EDM_END"

                Case "QUA"
                    CmdSequence.CellCommand = 3
                    CmdSequence.QUA = CMM_RESPONSE.JOB
                    MainPage.ERRORS.Text = LANG(2013)
                    MainPage.SLMESS(1).Text = LANG(2019)
                    SEQ_NAME = "WKP"
                    SEQ_END = "WKP_END"


                Case "ANY"
                    CmdSequence.CellCommand = 4
                    CmdSequence.ANY = CMM_RESPONSE.JOB
                    MainPage.ERRORS.Text = LANG(2010)
                    MainPage.SLMESS(1).Text = LANG(2015)
                    SEQ_NAME = ""
                    SEQ_END = ""
            End Select

            Dim MyPalletPos As String
            MyPalletPos = InputBox(LANG(9081), LANG(9082))
            ' InputBox returns an empty string on Cancel as well as on empty input, and both fall
            ' back to position 1.
            If MyPalletPos = "" Then MyPalletPos = "1"
            ' Written to the PALLET section of the PALLET_POS profile file; that file is removed
            ' again after the job has run.
            WritePrivateProfileString("PALLET", "PALLETPOSITION", MyPalletPos, PALLET_POS)
            CMM_RESPONSE.POSITION = MyPalletPos

            ExecuteThisJob(Index)
			' RestoreIt unticks the box, which re-enters this handler on its unchecked path, so no
			' second file dialog appears.
			RestoreIt(Index) ' Restore the image
			If chk_if_exists(PALLET_POS) Then
				DeleteFile(PALLET_POS)
			End If
            WinResize.KillProcessNet("WaitForRequest")
        End If
ExitWithout:
	End Sub

	''' <summary>
	''' Returns the dialog to its idle state after a job: empties all four CmdSequence slots, greys
	''' all pictures and re-enables Stop. ActiveOption is used late-bound as the index of the box to
	''' untick.
	''' </summary>
	Private Sub RestoreIt(ByRef ActiveOption As Object)
		CmdSequence.ELE = ""
		CmdSequence.WKP = ""
		CmdSequence.QUA = ""
		CmdSequence.ANY = ""
        MeasOpImg(1).Image = System.Drawing.Image.FromFile(ROOT_DIR & "GRAPHICS\BUTTONS\ELE_89MONO.bmp")
        MeasOpImg(2).Image = System.Drawing.Image.FromFile(ROOT_DIR & "GRAPHICS\BUTTONS\WKP_89MONO.bmp")
        MeasOpImg(3).Image = System.Drawing.Image.FromFile(ROOT_DIR & "GRAPHICS\BUTTONS\QUA_89MONO.bmp")
        MeasOpImg(4).Image = System.Drawing.Image.FromFile(ROOT_DIR & "GRAPHICS\BUTTONS\ANY_89MONO.bmp")
		StopButton.Enabled = True
        ' Must come after the slots are cleared, because the change event it raises runs the
        ' unchecked path of MeasOption_CheckStateChanged.
        MeasOption(ActiveOption).CheckState = System.Windows.Forms.CheckState.Unchecked
    End Sub

	Private Sub StopButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles StopButton.Click
        MainPage.LogoMain.Visible = True
        ' Set before Close so the main form can see the stop after this dialog is gone.
        CanSeq = True
		MainPage.StopButton.Enabled = True
		MainPage.OkButton.Enabled = True
        MainPage.ERRORS.Text = ""
		DISPLAY_MSG(LANG(2101)) ' Execution Stopped
		Me.Close()
	End Sub

End Class
