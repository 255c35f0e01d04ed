' Drives the main window of a measuring-cell controller. At load it reads command-line switches,
' fixes the thread culture to en-GB, applies the HASP_Check result, builds folder and
' exchange-file paths from settings and the Options registry key, and opens the debug and system
' logs. It then restores the last on/off states of the measuring application (process PCDLRN) and
' of the machine. Six option controls route work through OptionChk_CheckedChanged, which uses
' HS_PCDMIS.ActiveOption as a busy marker (99 means idle); option 2 waits for commands, names the
' output files after the job and runs each job. Long waits poll every 50 ms with
' Application.DoEvents, so handlers such as StopButton_Click can run in the middle of another one
' and stop it through the shared WaitingLoopIsActive flag. EndThisApp saves the states to the
' registry, shuts the measuring application and ends the process.
Option Strict Off
Option Explicit On

Imports System.Drawing.Font
Imports System.Threading
Imports System.Reflection
Imports System.IO
Imports System.Windows.Forms.Screen
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ProgressBar
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.StartPanel
Imports System.Drawing.Imaging
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Window
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Tab
Imports System.Runtime.InteropServices.Marshal
Imports System.Drawing.Drawing2D
Imports System.Threading.Thread
Imports System.Diagnostics
Imports System.Convert
Imports System.Configuration

Partial Friend Class MainPage

    Inherits System.Windows.Forms.Form
    Dim Double_Wert As Double

    '***** Def. Pwort *****'

    Dim PWord As String

    Private Const LOCAL_REVISION_STRING As String = ""

	''' <summary>
	''' Starts True. Any assignment through IsInitializing clears it, whatever value is assigned, so
	''' it can never return to True.
	''' </summary>
	Dim f_IsInitializing As Boolean = True

	Private Property IsInitializing() As Boolean
		Get
			Return f_IsInitializing
		End Get
		Set(ByVal value As Boolean)
			f_IsInitializing = False
		End Set
	End Property

    ''' <summary>
    ''' Runs startup in a fixed order: command-line switches, screen, culture, application root, OS
    ''' data, language, licence, then LoadAfterLicenceCheck for the rest. The culture and ROOT_DIR
    ''' must be set before the later steps parse numbers and build paths.
    ''' </summary>
    Private Sub MainPage_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

		HS_GLOBAL.MATRIX_ENHANCED = True

        'test with parameter
        Dim myClArgs As Integer = My.Application.CommandLineArgs.Count

        ' Only the first argument is tried as a number. For example, "5000" turns on ReloadPCD
        ' with a limit of 5000, while "-f" leaves ReloadPCD False.
        If myClArgs > 0 Then
            HS_PCDMIS.InputPars = My.Application.CommandLineArgs(0)

            If HS_GLOBAL.isNumeric(HS_PCDMIS.InputPars, Globalization.NumberStyles.Integer) Then
                HS_PCDMIS.ReloadPCD = True
                HS_PCDMIS.MaxObjects = CLng(HS_PCDMIS.InputPars.Trim)
                ' Clamps the GDI/USER object limit. "12000" and "-3" both become 8000; exactly
                ' 9000 is kept, because only values above 9000 are replaced.
                Select Case HS_PCDMIS.MaxObjects
                    Case Is > 9000
                        HS_PCDMIS.MaxObjects = 8000
                    Case Is < 0
                        HS_PCDMIS.MaxObjects = 8000
                End Select
            Else
                HS_PCDMIS.ReloadPCD = False
            End If

            If HS_PCDMIS.ReloadPCD Then MsgBox("We'll keep your environment clean! Keep GDI Objects under " & HS_PCDMIS.InputPars)

            ' Uses the shared HS_PCDMIS.I as the loop counter. Every argument is scanned,
            ' including the numeric one.
            For HS_PCDMIS.I = 0 To myClArgs - 1

                ' Matches "-f" anywhere inside an argument, so "-fn" also counts.
                If My.Application.CommandLineArgs(HS_PCDMIS.I).IndexOf("-f") <> -1 Then
                    HS_GLOBAL.ignoreVersion = True
                End If

                ' Matches the letter "n" anywhere in any argument, not only a separate switch.
                ' ChangeVersionRequest then forces a new installation search in
                ' LoadAfterLicenceCheck.
                If My.Application.CommandLineArgs(HS_PCDMIS.I).IndexOf("n") <> -1 Then
                    My.Settings.ChangeVersionRequest = True
                End If

            Next HS_PCDMIS.I

        End If

        ' Stores the machine name as a UNC prefix. For example, a machine named CELL1 gives
        ' "\\CELL1\".
        HS_PCDMIS.ComputerName = "\\" & HS_PCDMIS.GetMyComputerName() & "\"

        ' The same call is repeated after every job in the command loop, and by Stop before the
        ' program exits.
        WinResize.KillProcessNet("WaitForRequest")     'This is IMPORTANT !!!!

        WinResize.ActiveScreen = WinResize.DefineMyScreen(Me)

        Dim fnt As New Font("Courier New", 8, FontStyle.Regular)
        '================================================================================================================================================================

        HS_PCDMIS.CultureID = System.Globalization.CultureInfo.CurrentCulture
        ' Keeps the user's culture and its LCID before the thread culture is replaced below.
        HS_PCDMIS.OldID = HS_PCDMIS.CultureID.LCID

        ' From here on, CDbl and Format on this thread use en-GB. This decides how the CMM.CFG
        ' coordinates are parsed in InitMySession, and gives English day and month names in the
        ' file names and time labels.
        Dim cultureName As String = "en-GB"

        Dim Ci As New System.Globalization.CultureInfo(cultureName)
        Thread.CurrentThread.CurrentCulture = Ci

        Dim N As New System.Globalization.NumberFormatInfo
        Dim D As New System.Globalization.DateTimeFormatInfo

        N.NumberDecimalSeparator = ","
        N.NumberGroupSeparator = "."
        D.DateSeparator = "/"
        D.ShortDatePattern = "dd/MMM/yyyy"

        '================================================================================================================================================================

        HS_PCDMIS.ROOT_DIR = HS_PCDMIS.GetAppPath

		' Records the OS name, pointer size (4 for a 32-bit process, 8 for a 64-bit one) and
		' system folder in ActiveOS.
		ActiveOS.OS = My.Computer.Info.OSFullName.ToString
		ActiveOS.PtrSize = IntPtr.Size
		ActiveOS.Dir = System.Environment.SystemDirectory
		' Off Windows the system folder is empty, which GetPathRoot refuses.
		If ActiveOS.Dir <> "" Then ActiveOS.Drv = System.IO.Path.GetPathRoot(ActiveOS.Dir)

		'---------------------------------------------------------------------------------------

		' Set up the application environment for the language of choice (TBP)

		EDM_Languages.DefineLanguage()
		'=================================================================================================================

		If HS_GLOBAL.HASP_Check() Then
			' A True result from HASP_Check clears EDM_Installed. LoadAfterLicenceCheck then shows
			' the licence message and ends the process.
			EDM_Installed = False

			My.Settings.PCD_Folder = "NONE"
			My.Settings.PCD_Version = "NONE"

			HS_PCDMIS.CUSTOMER.FOLDER = "NONE"
			HS_PCDMIS.CUSTOMER.VERSION = "NONE"
		End If

		' Called last, after the language tables exist, because its messages come from
		' EDM_Languages.LANG.
		LoadAfterLicenceCheck()

	End Sub

	''' <summary>
	''' The rest of the main form's Load, which runs once the licence check has answered.
	''' </summary>
	Public Sub LoadAfterLicenceCheck()

        ' ROOT_DIR is joined without adding a separator, so every path built from it needs
        ' ROOT_DIR to end in one. The same holds for EXDIR and EDMDIR below.
        HS_PCDMIS.PALLET_POS = HS_PCDMIS.ROOT_DIR & "CUSTOMER\" & "PALLETS.CFG"
        HS_PCDMIS.subkey = "DORLALIN"
        'registry
        HS_PCDMIS.userRoot = "HKEY_CURRENT_USER"
        ' Builds the full key path "HKEY_CURRENT_USER\<subkey>\Options". Every GetValue and
        ' SetValue in this form reads or writes under it.
        HS_PCDMIS.keyOptions = (HS_PCDMIS.userRoot & "\" & HS_PCDMIS.subkey & "\" & "Options")

        ' GetValue returns the given default when the value is missing, so a first run gets
        ' ROOT_DIR & "TEMP\" as the PDF folder.
        HS_PCDMIS.PDFDIR = CStr(My.Computer.Registry.GetValue(HS_PCDMIS.keyOptions, "PDFDirectory", (HS_PCDMIS.ROOT_DIR & "TEMP\")))

        HS_PCDMIS.EXDIR = My.Settings.DataExchangeFolder

        HS_PCDMIS.EDMDIR = My.Settings.OffsetsFolder

        HS_PCDMIS.ChuckPartProgram1 = My.Settings.ChuckPRG1

        HS_PCDMIS.ChuckPartProgram2 = My.Settings.ChuckPRG2

		' The names of the command, offset, output, acknowledge, result and end files used with
		' the machine are fixed here, once per start. Changing EXDIR or EDMDIR later does not
		' rebuild them.
		HS_PCDMIS.MY_CMM_CMD = HS_PCDMIS.EXDIR & "MY_CMM_CMD.TXT"
		HS_PCDMIS.MY_CMM_OFF = HS_PCDMIS.EDMDIR & "MY_CMM_OFF.TXT"
		HS_PCDMIS.MY_CMM_OUT = HS_PCDMIS.ROOT_DIR & "TEMP\" & "MY_CMM_OUT.TXT"

		HS_PCDMIS.CMM_CMD = HS_PCDMIS.EXDIR & "CMM_CMD.TXT"
		HS_PCDMIS.CMM_ACK = HS_PCDMIS.EXDIR & "CMM_ACK.TXT"
		HS_PCDMIS.CMM_RES = HS_PCDMIS.EXDIR & "CMM_RES.TXT"
		HS_PCDMIS.CMM_END = HS_PCDMIS.EXDIR & "CMM_END.TXT"

		HS_PCDMIS.NowWeStart = False
		HS_PCDMIS.LOG_DEBUG = True
		HS_PCDMIS.FirstChk = True

		' Both last states default to 0 (off) when missing. CMM_LastStatus is saved as a string
		' elsewhere, and comparing it with 0 and 1 relies on Option Strict Off conversion.
		HS_PCDMIS.CMM_activ = My.Computer.Registry.GetValue(HS_PCDMIS.keyOptions, "CMM_LastStatus", 0)

		HS_PCDMIS.PCDMIS_activ = My.Computer.Registry.GetValue(HS_PCDMIS.keyOptions, "PCD_LastStatus", 0)

		If EDM_Installed Then

			' An installation search runs only when no version is stored yet or the "n" switch
			' asked for one. Otherwise the stored version and folder are reused, and a single
			' installed version is assumed.
			If (My.Settings.PCD_Version = "NONE") Or (My.Settings.PCD_Version = "") Or (My.Settings.ChangeVersionRequest = True) Then
				HS_PCDMIS.PCDMIS_installed = HS_PCDMIS.CheckForInstEXE("PC-DMIS")
				My.Settings.PCD_Version = HS_PCDMIS.CUSTOMER.VERSION
				My.Settings.PCD_Folder = HS_PCDMIS.CUSTOMER.FOLDER
			Else
				HS_PCDMIS.PCDMIS_VersionsInstalled = 1
				HS_PCDMIS.PCDMIS_installed = True
				HS_PCDMIS.CUSTOMER.VERSION = My.Settings.PCD_Version
				HS_PCDMIS.CUSTOMER.FOLDER = My.Settings.PCD_Folder
			End If

			HS_PCDMIS.DefinePCDMIS_App()

		Else

			' Without a licence the log is closed and End stops the process at once, so nothing
			' below runs.
			MsgBox(EDM_Languages.LANG(2668), MsgBoxStyle.Exclamation, "DORLALIN")

			FileClose(logsystemfile)
			Me.Close()
			Me.Dispose()
			End

		End If

		HS_PCDMIS.PDF_Printer = False

        InitMySession()                                 ' MUST:  Called before  PCD_activ = True

		' Restores the last state of the measuring application. If loading fails, EndThisApp ends
		' the program. Setting Check_SIM raises Check_SIM_CheckStateChanged whenever the state
		' really changes.
		Select Case HS_PCDMIS.PCDMIS_activ

			Case Is = 0
				PCD_ACTIVE_PICT.Image = Bitmap.FromFile((HS_PCDMIS.ROOT_DIR & "GRAPHICS/PCDMIS OFF_56.bmp"))
				Check_SIM.CheckState = System.Windows.Forms.CheckState.Unchecked
				HS_PCDMIS.Check_SIM_Flag = True

			Case Is = 1
				PCD_ACTIVE_PICT.Image = Bitmap.FromFile(HS_PCDMIS.ROOT_DIR & "GRAPHICS/PCDMIS ON_56.bmp")
				' If LoadPCDMIS returns False, EndThisApp finishes with End, so the
				' APP_PCDMIS.Path read below runs only after a successful load.
				If Not LoadPCDMIS() Then
					EndThisApp()
				End If
				HS_PCDMIS.PCDMIS_Folder = HS_PCDMIS.APP_PCDMIS.Path
				Check_SIM.CheckState = System.Windows.Forms.CheckState.Checked
				HS_PCDMIS.Check_SIM_Flag = False
		End Select


		' The machine may be online only while the measuring application is active. A saved online
		' state with the application off is forced back to offline, and the operator sees the two
		' hint lines.
		Select Case HS_PCDMIS.CMM_activ
			Case Is = 0
				SLMESS(0).Text = EDM_Languages.LANG(2020)  'CMM1 OFF-LINE"
				HS_PCDMIS.CMM_NAME = "OFFLINE"
				CMM_ACTIVE_PICT.Image = Bitmap.FromFile((HS_PCDMIS.ROOT_DIR & "GRAPHICS/CMM OFF_56.bmp"))
				Check_OFFL.CheckState = System.Windows.Forms.CheckState.Unchecked
			Case Is = 1

				If HS_PCDMIS.PCDMIS_activ = 0 Then
					SLMESS(8).Text = EDM_Languages.LANG(2021)  'PC-DMIS must be LOADED,"
					SLMESS(9).Text = EDM_Languages.LANG(2022)  ' and then...wait..."
					HS_PCDMIS.CMM_activ = 0
					SLMESS(0).Text = EDM_Languages.LANG(2020) ' "CMM1  OFFLINE"
					HS_PCDMIS.CMM_NAME = "OFFLINE"
					CMM_ACTIVE_PICT.Image = Bitmap.FromFile((HS_PCDMIS.ROOT_DIR & "GRAPHICS/CMM OFF_56.bmp"))
					Check_OFFL.CheckState = System.Windows.Forms.CheckState.Unchecked
				Else
					HS_PCDMIS.CMM_activ = 1
					CMM_ACTIVE_PICT.Image = Bitmap.FromFile(HS_PCDMIS.ROOT_DIR & "GRAPHICS/CMM ON_56.bmp")
					Check_OFFL.CheckState = System.Windows.Forms.CheckState.Checked
					HS_PCDMIS.CMM_NAME = "CMM1"
				End If

		End Select

		' Gives PALLET_SN two elements, index 0 and 1.
		ReDim HS_PCDMIS.PALLET_SN(1)

		DISP_DATA.Visible = False    '=0 usage

		MakeMeUp()
		SetMainPageLook()

        Show()
		HS_PCDMIS.NowWeStart = True

		HS_PCDMIS.SkipXLS = My.Settings.SkipXLS_output
		HS_PCDMIS.SkipDOC = True
		HS_PCDMIS.SkipPDF = False

		' PARTCHK gets 51 elements, index 0 to 50.
		ReDim HS_PCDMIS.CMM_RESPONSE.PARTCHK(50)

		' This comes after SetMainPageLook on purpose: that method loads the ON image for option
		' 5, and this step replaces it with the OFF image when the sphere check is switched off.
		If My.Settings.AlwaysCheck_SPH = False Then
			OptionChk(5).Enabled = False
			OptionImg(5).Enabled = False
            OptionImg(5).Image = Bitmap.FromFile((HS_PCDMIS.ROOT_DIR & "GRAPHICS\SetCMM_FixedGage_OFF.png"))
		End If

		' If any working folder is empty, ticking option 0 runs its handler at once and opens the
		' startup dialog. Otherwise the form starts idle (99).
		If (HS_PCDMIS.EXDIR = "") Or (HS_PCDMIS.EDMDIR = "") Or (HS_PCDMIS.PDFDIR = "") Then
			OptionChk(0).Checked = True
		Else
			HS_PCDMIS.ActiveOption = 99
		End If

	End Sub

	''' <summary>
	''' Starts the one-second clock, opens a new debug file and the system log, and reads the
	''' operator, machine and coordinates from Customer\CMM.CFG.
	''' </summary>
	Public Sub InitMySession()

		Timer1.Enabled = True
		' Timer1 fires once every 1000 ms.
		Timer1.Interval = 1000

		TIME_ON(0).Text = Format(Today, "dddd, MMM d yyyy")
		TIME_ON(1).Text = Format(TimeOfDay, "HH:mm:ss")

		HS_PCDMIS.SELECTED_DIR = HS_PCDMIS.ROOT_DIR    '- Set Start up directory to Root

		'Add the Date and Time to the file name
		Dim SysTime = Format(Today, "_ddMMMyyyy") & "_" & Format(TimeOfDay, "HHmmss")

		' Each file number is closed before it is reopened, so calling this method a second time
		' does not fail on a number still in use.
		FileClose(dbfile)

		HS_PCDMIS.FileName = HS_PCDMIS.ROOT_DIR & "TEMP\DEBUG" & SysTime & ".txt"        ' File Name
		' The debug file name carries the start time as _ddMMMyyyy_HHmmss, so each start writes to
		' a new file in Append mode.
		FileOpen(dbfile, HS_PCDMIS.FileName, OpenMode.Append, OpenAccess.Write, OpenShare.Default, -1)
		PrintLine(dbfile, " File opened: " & HS_PCDMIS.FileName)

		FileClose(logsystemfile)

		HS_PCDMIS.FileName = HS_PCDMIS.ROOT_DIR & "TEMP\SYSTEM.LOG"        ' File Name
		' OpenMode.Output empties SYSTEM.LOG at every start. Its opening is recorded in the debug
		' file, not in SYSTEM.LOG itself.
		FileOpen(logsystemfile, HS_PCDMIS.FileName, OpenMode.Output)
		PrintLine(dbfile, " File opened: " & HS_PCDMIS.FileName)

		Dim file As String = HS_PCDMIS.ROOT_DIR & "Customer\CMM.CFG"

		If (HS_PCDMIS.chk_if_exists(file)) Then
			' GetValueFromFile takes a section, a key and a file. The HOME and REFSPH values go
			' through CDbl, so they must be numbers in the en-GB form set at load, for example
			' "125.5".
			HS_PCDMIS.CUSTOMER.OperName = HS_OfficeFunctions.GetValueFromFile("OPERATOR", "OPERATOR", file)
			HS_PCDMIS.CUSTOMER.CMM_ID = HS_OfficeFunctions.GetValueFromFile("CMM", "CMM", file)
			HS_PCDMIS.CUSTOMER.HOME_X = CDbl(HS_OfficeFunctions.GetValueFromFile("HOME", "X_VAL", file))
			HS_PCDMIS.CUSTOMER.HOME_Y = CDbl(HS_OfficeFunctions.GetValueFromFile("HOME", "Y_VAL", file))
			HS_PCDMIS.CUSTOMER.HOME_Z = CDbl(HS_OfficeFunctions.GetValueFromFile("HOME", "Z_VAL", file))
			HS_PCDMIS.CUSTOMER.CMMX = CDbl(HS_OfficeFunctions.GetValueFromFile("REFSPH", "X_VAL", file))
			HS_PCDMIS.CUSTOMER.CMMY = CDbl(HS_OfficeFunctions.GetValueFromFile("REFSPH", "Y_VAL", file))
			HS_PCDMIS.CUSTOMER.CMMZ = CDbl(HS_OfficeFunctions.GetValueFromFile("REFSPH", "Z_VAL", file))
		Else
			' A missing file only shows a message; the CUSTOMER values keep whatever they held
			' before.
			MsgBox(file & " file is missing! Check and restart.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "DORLALIN Interface Checked")

		End If

		' Any pallet file left from an earlier session is removed.
		If (HS_PCDMIS.chk_if_exists(HS_PCDMIS.PALLET_POS)) Then HS_PCDMIS.DeleteFile(CStr(HS_PCDMIS.PALLET_POS))

	End Sub

    ''' <summary>
    ''' Cancels every close that reports UserClosing, so the form stays open when the user closes
    ''' the window. The program ends through EndThisApp, which stops the process with End.
    ''' </summary>
    Private Sub MainPage_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Dim Cancel As Boolean = eventArgs.Cancel
		Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason
		Select Case UnloadMode

			Case System.Windows.Forms.CloseReason.UserClosing
				Cancel = True
				eventArgs.Cancel = Cancel

		End Select

	End Sub

    ''' <summary>
    ''' Writes the machine configuration, then opens HS_MeasWKP. The handler waits, polling every 50
    ''' ms while still pumping messages, and returns only once that form sets CanSeq.
    ''' </summary>
    Private Sub OKButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OkButton.Click

		DISP_DATA.Text = ""
		PartStatusImg.Visible = False
		LogoMain.Visible = True


		HS_PCDMIS.UpdateCmmConfig()
		HS_MeasWKP.Show()
		Do While Not HS_MeasWKP.CanSeq
			HS_PCDMIS.Sleep(50)
			Application.DoEvents()
		Loop
	End Sub

	''' <summary>
	''' With SkipPDF set, the messages file of the last job is checked. Otherwise only a message box
	''' appears.
	''' </summary>
	Private Sub PROCESS_MES_Click()

		If HS_PCDMIS.SkipPDF Then
			HS_PCDMIS.CHECK_MESSAGES_FILE(HS_PCDMIS.MESS_FILE_F)
		Else
            MsgBox("I must display the PDF file now....!")        '- This procedure displays a PDF file in read only mode
		End If
	End Sub

	Private Sub StartUpMenu_Click()
		STARTUP_DLG.Show()
	End Sub


	''' <summary>
	''' Switches the machine between online and offline. Going online is refused while the measuring
	''' application is off. The result is saved to the registry as a string.
	''' </summary>
	Private Sub CMM_ACTIVE_PICT_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMM_ACTIVE_PICT.Click

		Select Case HS_PCDMIS.CMM_activ

			Case Is = 1
				HS_PCDMIS.CMM_activ = 0
				HS_PCDMIS.CMM_NAME = "OFFLINE"
				SLMESS(0).Text = EDM_Languages.LANG(2020) ' "CMM1  OFFLINE")
				CMM_ACTIVE_PICT.Image = Bitmap.FromFile((HS_PCDMIS.ROOT_DIR & "GRAPHICS/CMM OFF_56.bmp"))

			' Going online blanks the status lines that hold the offline hints.
			Case Is = 0
				If HS_PCDMIS.PCDMIS_activ = 0 Then
					SLMESS(0).Text = EDM_Languages.LANG(2020)  ' "CMM1  OFFLINE"
					SLMESS(8).Text = EDM_Languages.LANG(2021)  '"PC-DMIS must be LOADED,"
					SLMESS(9).Text = EDM_Languages.LANG(2022)  ' and then...wait..."
					HS_PCDMIS.CMM_activ = 0
					HS_PCDMIS.CMM_NAME = "OFFLINE"
					CMM_ACTIVE_PICT.Image = Bitmap.FromFile((HS_PCDMIS.ROOT_DIR & "GRAPHICS/CMM OFF_56.bmp"))
				Else
					HS_PCDMIS.CMM_activ = 1
					HS_PCDMIS.CMM_NAME = "CMM1"
					'---- comp with ONLINE -------------------
					SLMESS(0).Text = "                            "
					SLMESS(8).Text = "                            "
					SLMESS(9).Text = "                            "
					'---- IMPORTANT --------------------------
					CMM_ACTIVE_PICT.Image = Bitmap.FromFile(HS_PCDMIS.ROOT_DIR & "GRAPHICS/CMM ON_56.bmp")

				End If
		End Select
		My.Computer.Registry.SetValue(HS_PCDMIS.keyOptions, "CMM_LastStatus", CStr(HS_PCDMIS.CMM_activ))


	End Sub

	''' <summary>
	''' Switches the measuring application off or on. When turning it on, a load is started only if
	''' no PCDLRN.exe process is found. The new state is saved under PCD_LastStatus.
	''' </summary>
	Private Sub PCD_ACTIVE_PICT_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PCD_ACTIVE_PICT.Click

		Select Case HS_PCDMIS.PCDMIS_activ

			Case Is = 1
				Me.Cursor = Cursors.WaitCursor
				PCD_ACTIVE_PICT.Image = Bitmap.FromFile(HS_PCDMIS.ROOT_DIR & "GRAPHICS/PCDMIS OFF_56.bmp")
				HS_OfficeFunctions.ClosePCDMIS()
				HS_PCDMIS.APP_PCDMIS = Nothing
				HS_PCDMIS.PCDMIS_activ = 0
				Me.Cursor = Cursors.Default

			Case Is = 0
				If HS_PCDMIS.PCDMIS_activ = 0 Then HS_PCDMIS.PCDMIS_activ = 1

				PCD_ACTIVE_PICT.Image = Bitmap.FromFile(HS_PCDMIS.ROOT_DIR & "GRAPHICS/PCDMIS ON_56.bmp")

				Dim RetVal As Boolean
				' When the process is found, the existing APP_PCDMIS is kept and its Path is read
				' below.
				RetVal = WinResize.FindProcessNet("PCDLRN.exe")
				If RetVal = False Then Call LoadPCDMIS()

				HS_PCDMIS.PCDMIS_Folder = HS_PCDMIS.APP_PCDMIS.Path
		End Select

		My.Computer.Registry.SetValue(HS_PCDMIS.keyOptions, "PCD_LastStatus", HS_PCDMIS.PCDMIS_activ)

	End Sub

	''' <summary>
	''' Sets the paths, the window title made from the product name and version, the icon, and the
	''' six option images from ROOT_DIR\GRAPHICS. It also resets the error line and the buttons.
	''' </summary>
	Private Sub SetMainPageLook()

		HS_PCDMIS.SetPCDMIS_Paths()

		Me.Text = My.Application.Info.ProductName & " Ver. " & Application.ProductVersion & ""
		Icon = New System.Drawing.Icon(HS_PCDMIS.ROOT_DIR & "Graphics\DORLALIN.ICO")
		FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D

		OptionImg(0).Image = Bitmap.FromFile(HS_PCDMIS.ROOT_DIR & "GRAPHICS\Startup_56.bmp")
		OptionImg(1).Image = Bitmap.FromFile(HS_PCDMIS.ROOT_DIR & "GRAPHICS\GO_HOME.bmp")
		OptionImg(2).Image = Bitmap.FromFile(HS_PCDMIS.ROOT_DIR & "GRAPHICS\Comm_56_ON.bmp")
		OptionImg(3).Image = Bitmap.FromFile(HS_PCDMIS.ROOT_DIR & "GRAPHICS\ALIGN_56_ON.bmp")
		OptionImg(4).Image = Bitmap.FromFile(HS_PCDMIS.ROOT_DIR & "GRAPHICS\DOC_RESULTS_56.bmp")
		OptionImg(5).Image = Bitmap.FromFile(HS_PCDMIS.ROOT_DIR & "GRAPHICS\SetCMM_FixedGage_ON.png")

		ERRORS.Text = ""
		ERRORS.Visible = True
		StopButton.Enabled = True
		OkButton.Enabled = True
		PartStatusImg.Visible = False

	End Sub

	''' <summary>
	''' Adds the timer interval to TimeOut_Timer_Time on each tick and stops the timer once Time_Out
	''' is reached. For example, with a 500 ms interval and a Time_Out of 3000, the sixth tick
	''' disables it. Errors on a tick are ignored.
	''' </summary>
	Public Sub CommTimer_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CommTimer.Tick
		On Error Resume Next

		HS_PCDMIS.TimeOut_Timer_Time = (HS_PCDMIS.TimeOut_Timer_Time + CommTimer.Interval)
		If HS_PCDMIS.TimeOut_Timer_Time >= HS_PCDMIS.Time_Out Then
			CommTimer.Enabled = False
		End If

	End Sub

	'----------------------------------------------------------------------------------------------------------------------------------
	'            MAIN OPTIONS ROUTINES
	'----------------------------------------------------------------------------------------------------------------------------------

	Private Sub OptionChk_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OptionChk.CheckedChanged

        Dim PROTFILE, LogDate As String

        ' Acts only when an option becomes checked. The unchecking at the end raises this handler
        ' again, and that call only redoes the layout.
        If eventSender.Checked Then
            Dim Index As Short = OptionChk.GetIndex(eventSender)
            ' Under Mono the clicked picture or button keeps the mouse capture while the option
            ' waits, so clicks on Stop or on the option's dialog would go back to it.
            OptionImg(Index).Capture = False : OptionChk(Index).Capture = False

            Call HS_PCDMIS.CLEAR_SLMESS()

            PartStatusImg.Visible = False          '= 0	Set Status Picture

            ' Each case sets ActiveOption to its own index while it works and to 99 when done. The
            ' final check below uses 99 to enable all options again.
            Select Case Index
                Case 0 ' This is the Startup Setup Batch and Configuration Load
                    HS_PCDMIS.ActiveOption = 0

                    HS_PCDMIS.DisableAllOptions()
                    HS_PCDMIS.NowWeStart = True
                    STARTUP_DLG.Enabled = True
                    ' ShowDialog returns only when the dialog closes. The loop then waits for the
                    ' dialog to report cancel or OK.
                    STARTUP_DLG.ShowDialog()


                    Do While STARTUP_DLG.CanSeq = False And STARTUP_DLG.OkSeq = False
                        HS_PCDMIS.Sleep(50)
                        Application.DoEvents()
                        STARTUP_DLG.Enabled = True
                    Loop

                    ' On cancel nothing is done. When the application is detected, options are
                    ' enabled. Otherwise a load hint is shown. In every case, options are enabled
                    ' and the state goes back to idle.
                    If STARTUP_DLG.CanSeq Then

                    ElseIf HS_OfficeFunctions.DetectPCDMIS Then
                        HS_PCDMIS.EnableAllOptions()

                    Else

                        HS_PCDMIS.DISPLAY_MSG(EDM_Languages.LANG(57))   '"PC-DMIS must be LOADED, wait...")

                        HS_PCDMIS.ActiveOption = 99
                    End If
                    HS_PCDMIS.EnableAllOptions()

                    HS_PCDMIS.ActiveOption = 99

                Case 1  '-------------- =1 -----------------------------
                    HS_PCDMIS.ActiveOption = 1

                    HS_PCDMIS.DisableAllOptions()

                    ' Show returns at once, so the option goes back to idle and options are
                    ' enabled again while the home window is still open.
                    HS_SetHomePosition.Show()

                    HS_PCDMIS.ActiveOption = 99

                Case 2 '------------- =2 -------------------------------

                    HS_PCDMIS.ActiveOption = 2

                    HS_PCDMIS.DisableAllOptions()

                    StopButton.Enabled = True                             'enable STOP delay button
                    StopButton.Cursor = Cursors.Arrow

                    ' Runs one job per pass until Stop clears WaitingLoopIsActive. The flag is set
                    ' once, before the first pass, and checked inside the wait for a command and
                    ' after each job, so a Stop during a job ends the loop once the job is done.
                    HS_PCDMIS.WaitingLoopIsActive = True
                    ' Each pass waits for a command, shows the job, builds its file names, runs
                    ' it, and optionally restarts the measuring application.
                    Do

                        Me.Cursor = Cursors.WaitCursor
                        ' Polls WaitForSigmaCmd every 50 ms. When Stop clears the flag, the jump
                        ' to CLOSE_LOOP leaves both loops.
                        Do Until HS_OfficeFunctions.WaitForSigmaCmd()
                            HS_PCDMIS.Sleep(50)
                            Application.DoEvents()
                            If Not HS_PCDMIS.WaitingLoopIsActive Then
                                GoTo CLOSE_LOOP
                            End If
                        Loop
                        If HS_PCDMIS.WaitingLoopIsActive = False Then Exit Do
                        HS_PCDMIS.CLEAR_MESS()

                        HS_PCDMIS.CLEAR_SLMESS()

                        MESS(0).Text = "EDM: " & HS_PCDMIS.CMM_RESPONSE.OFFSETS
                        MESS(1).Text = "OUT: " & HS_PCDMIS.CMM_RESPONSE.PROTOCOL

                        HS_PCDMIS.DISPLAY_MSG(EDM_Languages.LANG(58) & HS_PCDMIS.CMM_RESPONSE.JOB)    '"Working with:  " & HS_PCDMIS.CMM_RESPONSE.JOB)

                        ProgramNameText.Text = HS_PCDMIS.CMM_RESPONSE.JOB

                        LogoMain.Visible = True
                        PartStatusImg.Visible = False           '= 0    'last loop



                        DISP_DATA.Text = ""
                        DISP_DATA.Refresh()

                        '------------------- This should be a CMM_CMD = STARTUP
                        If (HS_PCDMIS.CMM_RESPONSE.OFFSETS <> "") Then HS_PCDMIS.EDMDIR = HS_PCDMIS.GetAbsolutePath(HS_PCDMIS.CMM_RESPONSE.OFFSETS)

                        ' A PROTOCOL folder from the command replaces PDFDIR for this job and for
                        ' later jobs. The new PDFDIR is also written to the registry at exit.
                        If (HS_PCDMIS.CMM_RESPONSE.PROTOCOL <> "") Then HS_PCDMIS.PDFDIR = HS_PCDMIS.CMM_RESPONSE.PROTOCOL        'This should be updated to allow Request to modify the folder.

                        ' The job's full path is split into folder and short name, and the short
                        ' name decides the job type below.
                        HS_PCDMIS.Obj_Messung.Prg_Full = HS_PCDMIS.CMM_RESPONSE.JOB
                        HS_PCDMIS.Obj_Messung.Prg_Path = HS_PCDMIS.GetPath(HS_PCDMIS.Obj_Messung.Prg_Full)
                        HS_PCDMIS.Obj_Messung.Prg_Short = HS_PCDMIS.GetShortFileName(HS_PCDMIS.Obj_Messung.Prg_Full)

                        ' Look for to see if we must change the executing job

                        HS_PCDMIS.MeasType = Microsoft.VisualBasic.Left(HS_PCDMIS.Obj_Messung.Prg_Short, 4)           '- Verify which part of the job is
                        '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
                        'HOME pATTERN SHOULD BE A UNIQUE SO WE KEEP THE DEVICE AT HOME...
                        'THEN DO NOT REPEAT ANY INITIALIZATION....
                        '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~

                        If UCase(HS_PCDMIS.MeasType) = "HOME" Then
                            ' A short name starting with "HOME" in any case, such as "home_pos",
                            ' becomes command 5. No protocol file names are built for it.
                            HS_PCDMIS.CmdSequence.ANY = HS_PCDMIS.CMM_RESPONSE.JOB
                            HS_PCDMIS.CmdSequence.CellCommand = 5               'CMD_HOME

                            ERRORS.Text = EDM_Languages.LANG(2014)   '.0 = "JOB: Going Home"

                            SLMESS(1).Text = EDM_Languages.LANG(2016)       '.9 = "STEP: Verification...."
                            HS_PCDMIS.SEQ_NAME = ""
                            HS_PCDMIS.SEQ_END = ""

                        Else
                            ' Drops the last four characters of the short name. For example,
                            ' "P100_ALN" gives PROG_NO "P100" and type "ALN". A name shorter than
                            ' four characters gives Left a negative length, and Left raises an
                            ' exception.
                            HS_PCDMIS.PROG_NO = Microsoft.VisualBasic.Left(HS_PCDMIS.Obj_Messung.Prg_Short, Len(HS_PCDMIS.Obj_Messung.Prg_Short) - 4) ' Verify the entire job is executed and then UNLOAD

                            ' The part ID uses the current time to the second, so two jobs started
                            ' in the same second get the same file names.
                            HS_PCDMIS.PART_ID = Format(Today, "MMM_dd_yyyy") & "_" & Format(TimeOfDay, "HHmmss") '- Make it unique to avoid problems
                            ' Together these lines leave PROTOCOL equal to PDFDIR. PDFDIR already
                            ' took a non-empty PROTOCOL above, so the output folder is the
                            ' command's folder when one was given, and the last PDFDIR otherwise.
                            If HS_PCDMIS.CMM_RESPONSE.PROTOCOL = "" Then HS_PCDMIS.CMM_RESPONSE.PROTOCOL = HS_PCDMIS.PDFDIR
                            HS_PCDMIS.CMM_RESPONSE.PROTOCOL = HS_PCDMIS.PDFDIR

                            ' For PROG_NO "P100", the files are P100_F_<id>.XLS, P100_Q_<id>.XLS,
                            ' P100_<id>.DOC and P100_<id>.PDF in the protocol folder.
                            HS_PCDMIS.EXCEL_FILE_F = HS_PCDMIS.CMM_RESPONSE.PROTOCOL & HS_PCDMIS.PROG_NO & "_F_" & HS_PCDMIS.PART_ID & ".XLS"
                            HS_PCDMIS.EXCEL_FILE_Q = HS_PCDMIS.CMM_RESPONSE.PROTOCOL & HS_PCDMIS.PROG_NO & "_Q_" & HS_PCDMIS.PART_ID & ".XLS"
                            HS_PCDMIS.MESS_FILE_F = HS_PCDMIS.CMM_RESPONSE.PROTOCOL & HS_PCDMIS.PROG_NO & "_" & HS_PCDMIS.PART_ID & ".DOC"
                            HS_PCDMIS.MESS_FILE_PDF = HS_PCDMIS.CMM_RESPONSE.PROTOCOL & HS_PCDMIS.PROG_NO & "_" & HS_PCDMIS.PART_ID & ".PDF"

                            ' A second set of the same names goes into a per-day folder under
                            ' ROOT_DIR\TEMP, which is created on the first job of the day.
                            PROTFILE = HS_PCDMIS.ROOT_DIR & "TEMP\" & Today.Date.ToString("MMM_dd_yyyy")
                            If Not HS_PCDMIS.IfFolderExists(PROTFILE) Then MkDir(PROTFILE)

                            HS_PCDMIS.bEXCEL_FILE_F = PROTFILE & "\" & HS_PCDMIS.PROG_NO & "_F_" & HS_PCDMIS.PART_ID & ".XLS"
                            HS_PCDMIS.bEXCEL_FILE_Q = PROTFILE & "\" & HS_PCDMIS.PROG_NO & "_Q_" & HS_PCDMIS.PART_ID & ".XLS"
                            HS_PCDMIS.bMESS_FILE_F = PROTFILE & "\" & HS_PCDMIS.PROG_NO & "_" & HS_PCDMIS.PART_ID & ".DOC"
                            HS_PCDMIS.bMESS_FILE_PDF = PROTFILE & "\" & HS_PCDMIS.PROG_NO & "_" & HS_PCDMIS.PART_ID & ".PDF"

                            HS_PCDMIS.MeasType = Microsoft.VisualBasic.Right(HS_PCDMIS.Obj_Messung.Prg_Short, 3)           '- Verify which part of the job is

                            ' Maps the three-letter suffix to a cell command (ALN 0, ELE 1, WKP 2,
                            ' QUA 3, ANY 4) and to the sequence markers. With any other suffix, no
                            ' case matches and CellCommand keeps the value from the previous job.
                            Select Case HS_PCDMIS.MeasType
                                'EXECUTED (if the entire JOB or the ALN, ELE, WKP, QUA or any move of the RCP is chosen).
                                Case "ALN"
                                    HS_PCDMIS.CmdSequence.CellCommand = 0                       'CMD_ALIGN
                                    HS_PCDMIS.CmdSequence.ALN = HS_PCDMIS.CMM_RESPONSE.JOB
                                    ERRORS.Text = EDM_Languages.LANG(2002)
                                    SLMESS(1).Text = EDM_Languages.LANG(2003)
                                    HS_PCDMIS.SEQ_NAME = ""        'SEQ_NAME must be populated only after the ALN has been done
                                    HS_PCDMIS.SEQ_END = ""
                                Case "ELE"
                                    HS_PCDMIS.CmdSequence.CellCommand = 1                       'CMD_ELEMENT
                                    HS_PCDMIS.CmdSequence.ELE = HS_PCDMIS.CMM_RESPONSE.JOB
                                    ERRORS.Text = EDM_Languages.LANG(2011)
                                    SLMESS(1).Text = EDM_Languages.LANG(2017)
                                    HS_PCDMIS.SEQ_NAME = "EDM"      'SEQ_NAME must be populated only after the ALN has been done
                                    HS_PCDMIS.SEQ_END = "EDM_END"
                                Case "WKP"
                                    HS_PCDMIS.CmdSequence.CellCommand = 2                       'CMD_WorkPiece
                                    HS_PCDMIS.CmdSequence.WKP = HS_PCDMIS.CMM_RESPONSE.JOB
                                    ERRORS.Text = EDM_Languages.LANG(2012)
                                    SLMESS(1).Text = EDM_Languages.LANG(2018)
                                    HS_PCDMIS.SEQ_NAME = "EDM"      'SEQ_NAME must be populated only after the WKP has been done
                                    HS_PCDMIS.SEQ_END = "EDM_END"
                                Case "QUA"
                                    HS_PCDMIS.CmdSequence.CellCommand = 3                       'CMD_QUA
                                    HS_PCDMIS.CmdSequence.QUA = HS_PCDMIS.CMM_RESPONSE.JOB
                                    ERRORS.Text = EDM_Languages.LANG(2013)
                                    SLMESS(1).Text = EDM_Languages.LANG(2019)
                                    HS_PCDMIS.SEQ_NAME = "WKP"
                                    HS_PCDMIS.SEQ_END = "WKP_END"
                                Case "ANY"
                                    HS_PCDMIS.CmdSequence.CellCommand = 4      '- This is any part of the job that does not have ALIGN or WORKPIECE Code
                                    'this way I can prepare a special programm to do any move.
                                    HS_PCDMIS.CmdSequence.ANY = HS_PCDMIS.CMM_RESPONSE.JOB
                                    ERRORS.Text = EDM_Languages.LANG(2010)
                                    SLMESS(1).Text = EDM_Languages.LANG(2015)
                                    HS_PCDMIS.SEQ_NAME = ""
                                    HS_PCDMIS.SEQ_END = ""
                            End Select

                        End If

                        '--- Execution STEP STARTS -----

                        HS_MeasurementProcess.ExecuteThisJob(HS_PCDMIS.CmdSequence.CellCommand)

                        '-------------------------------

                        HS_PCDMIS.DISPLAY_MSG(EDM_Languages.LANG(59))     '"JOB EXECUTION is completed...")

                        '*******************************************************************************************************************************************************************************************
                        ' RELOADING PCD because it seems to NOT recover the GDI windows resources.
                        '*******************************************************************************************************************************************************************************************
                        If HS_PCDMIS.ReloadPCD Then
                            ' WatchProcess runs before the GDI and USER object counts are read
                            ' here. If either count passes the limit, PCDLRN is stopped and loaded
                            ' again. For example, with a limit of 5000, a GDI count of 5200
                            ' triggers the restart.
                            HS_PCDMIS.WatchProcess()
                            MESS(2).Text = "Max value for GDI Objects: " & HS_PCDMIS.MaxGDIobjCnt.ToString
                            If (HS_PCDMIS.MaxGDIobjCnt > HS_PCDMIS.MaxObjects) Or (HS_PCDMIS.MaxUSRobjCnt > HS_PCDMIS.MaxObjects) Then
                                ' Kill PCDLRN
                                HS_PCDMIS.MaxGDIobjCnt = 0
                                HS_PCDMIS.MaxUSRobjCnt = 0
                                ' The counts are reset first, then the code waits until the
                                ' application is no longer detected, loads it again, and waits for
                                ' a SelProc process to appear. Each step is logged to SYSTEM.LOG
                                ' and the console.
                                WinResize.KillProcessNet("PCDLRN")
                                LogDate = Format(Today, "ddMMMyyyy") & "_" & Format(TimeOfDay, "HHmmss")

                                Do While HS_OfficeFunctions.DetectPCDMIS()
                                    HS_PCDMIS.Sleep(50)
                                    Application.DoEvents()
                                Loop
                                PrintLine(logsystemfile, LogDate & " - PCDLRN has been stopped")
                                Console.WriteLine(LogDate & " PCDLRN has been stopped")
                                LoadPCDMIS()
                                LogDate = Format(Today, "ddMMMyyyy") & "_" & Format(TimeOfDay, "HHmmss")
                                PrintLine(logsystemfile, LogDate & "PCDLRN has been restarted")
                                Console.WriteLine(LogDate & " PCDLRN has been restarted")
                                Do While (Process.GetProcessesByName(HS_PCDMIS.SelProc).Length = 0)
                                    HS_PCDMIS.Sleep(100)
                                    Application.DoEvents()
                                Loop
                                LogDate = Format(Today, "ddMMMyyyy") & "_" & Format(TimeOfDay, "HHmmss")
                                PrintLine(logsystemfile, LogDate & "PCDLRN is fully loaded")
                                Console.WriteLine(LogDate & " PCDLRN is fully loaded")
                            End If
                        End If

                        '*****************************************************************************************************************

                        WinResize.KillProcessNet("WaitForRequest")

                    Loop While HS_PCDMIS.WaitingLoopIsActive

' Reached by the jump from the wait or by the loop ending. Either way, the cursor is reset and the
' state goes back to idle.
CLOSE_LOOP:

                    Me.Cursor = Cursors.Default
                    HS_PCDMIS.ActiveOption = 99

                Case 3  ' This is the ALIGN CHUCKS routine.

                    ' Like option 0, but the alignment window opens without being modal. The
                    ' handler itself waits for that window's cancel or OK flag.
                    HS_PCDMIS.ActiveOption = 3

                    HS_PCDMIS.DisableAllOptions()
                    HS_PCDMIS.DISPLAY_MSG(EDM_Languages.LANG(55))     '"Starting Alignment Module!")

                    HS_PCDMIS.NowWeStart = True
                    HS_AlignChucks.Enabled = True

                    HS_AlignChucks.Show()


                    Do While HS_AlignChucks.CanSeq = False And HS_AlignChucks.OkSeq = False
                        HS_PCDMIS.Sleep(50)
                        Application.DoEvents()
                    Loop

                    If HS_AlignChucks.CanSeq Then

                    ElseIf HS_OfficeFunctions.DetectPCDMIS() Then
                        HS_PCDMIS.EnableAllOptions()

                    Else

                        HS_PCDMIS.DISPLAY_MSG(EDM_Languages.LANG(57))     '"PC-DMIS must be LOADED, wait...")

                        HS_PCDMIS.ActiveOption = 99
                    End If

                    HS_PCDMIS.EnableAllOptions()
                    HS_PCDMIS.ActiveOption = 99
                Case 4 ' This is the document results routine
                    ' Ignored while another option is still busy. This can happen because the busy
                    ' options pump messages while they wait.
                    If HS_PCDMIS.ActiveOption < 99 Then GoTo EXIT_DOC_RESULTS  '- Skips the call in case the system is busy


                    HS_PCDMIS.ActiveOption = 4
                    HS_PCDMIS.DisableAllOptions()


                    ' Only runs with SkipPDF, and checks the DOC file named by the most recent job
                    ' in option 2.
                    If HS_PCDMIS.SkipPDF Then

                        HS_PCDMIS.DISPLAY_MSG(EDM_Languages.LANG(54))     '"Preparing Document Review...")
                        HS_PCDMIS.CHECK_MESSAGES_FILE(HS_PCDMIS.MESS_FILE_F)
                    End If
                    HS_PCDMIS.EnableAllOptions()

                    HS_PCDMIS.ActiveOption = 99

EXIT_DOC_RESULTS:

                    '========================================================================================================================================================
                    '------- Start Up UTILITIES -------------------
                Case 5  ' SETUP CMM CHUCK
                    HS_PCDMIS.ActiveOption = 5

                    HS_PCDMIS.DisableAllOptions()

                    ' Opens the reference-position window without being modal and returns to idle
                    ' straight away, like option 1.
                    HS_SetRefPosition.Show()


                    HS_PCDMIS.ActiveOption = 99
                ' Options 6 to 11 take no action, and the option simply returns to the unchecked
                ' state.
                Case 6  ' Under Development

                Case 7
                Case 8
                Case 9
                Case 10
                Case 11
            End Select

            If HS_PCDMIS.ActiveOption = 99 Then HS_PCDMIS.EnableAllOptions()
            ' Closes file number 4.
            FileClose(4)
            ' Unchecks all six options so the next click raises CheckedChanged again. Uses the
            ' shared HS_PCDMIS.I counter.
            For HS_PCDMIS.I = 0 To 5
                OptionChk(HS_PCDMIS.I).Checked = False
            Next HS_PCDMIS.I
        End If

        ' Runs on every call, including the ones raised by the unchecking above.
        MakeMeUp()

    End Sub

    Private Sub OptionImg_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OptionImg.Click

        Dim Index As Short = OptionImg.GetIndex(eventSender)

        ' Picture clicks act only when idle. They tick the matching option, which runs
        ' OptionChk_CheckedChanged.
        If HS_PCDMIS.ActiveOption = 99 Then
            OptionChk(Index).Checked = True

        End If


    End Sub

    Public Sub ExitMenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ExitMenu.Click

        Call EndThisApp()

    End Sub

    ''' <summary>
    ''' Stop works in two stages. While the command loop is waiting, it only clears the flag, and
    ''' the loop ends after the current job; otherwise it ends the program.
    ''' </summary>
    Private Sub StopButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles StopButton.Click

        DISP_DATA.Text = ""

        If HS_PCDMIS.WaitingLoopIsActive Then
            HS_PCDMIS.WaitingLoopIsActive = False
        Else

            WinResize.KillProcessNet("WaitForRequest")  'call the WaitCmdCMD.EXE to terminate

            EndThisApp()

        End If

    End Sub

	''' <summary>
	''' Saves settings, folders and states, writes the machine configuration, shuts the measuring
	''' application if it is active, then closes the form and ends the process with End.
	''' </summary>
	Public Sub EndThisApp()

		My.Application.SaveMySettingsOnExit = True

		My.Settings.Save()


		' Folders never set fall back to the saved settings, or to an empty PDF folder, so
		' SetValue always gets a value.
		If HS_PCDMIS.EXDIR Is Nothing Then HS_PCDMIS.EXDIR = My.Settings.DataExchangeFolder
		If HS_PCDMIS.EDMDIR Is Nothing Then HS_PCDMIS.EDMDIR = My.Settings.OffsetsFolder
		If HS_PCDMIS.PDFDIR Is Nothing Then HS_PCDMIS.PDFDIR = ""


		' These last states are what MainPage_Load reads at the next start. EDMPath stores the
		' application root.
		My.Computer.Registry.SetValue(HS_PCDMIS.keyOptions, "PCD_LastStatus", HS_PCDMIS.PCDMIS_activ)
		My.Computer.Registry.SetValue(HS_PCDMIS.keyOptions, "CMM_LastStatus", HS_PCDMIS.CMM_activ)
		My.Computer.Registry.SetValue(HS_PCDMIS.keyOptions, "PDFDirectory", HS_PCDMIS.PDFDIR)
		My.Computer.Registry.SetValue(HS_PCDMIS.keyOptions, "ExchangeFolder", HS_PCDMIS.EXDIR)
		My.Computer.Registry.SetValue(HS_PCDMIS.keyOptions, "EDMPath", HS_PCDMIS.ROOT_DIR)

		HS_PCDMIS.UpdateCmmConfig()

		' Error trapping switches on here and stays on for the rest of the method, so a failure
		' while quitting the application does not stop the exit. Reset closes all files opened
		' with FileOpen.
		If HS_PCDMIS.PCDMIS_activ > 0 Then
			TIME_ON(1).Text = TimeString
            On Error Resume Next

            HS_PCDMIS.DEL_OBJECTS()
			HS_PCDMIS.APP_PCDMIS.Quit()
			HS_PCDMIS.APP_PCDMIS = Nothing
			HS_OfficeFunctions.ClosePCDMIS()
			Reset()
		End If

		FileClose(logsystemfile)

		Me.Close()
		' Disposes the message boxes the main form owns too; Mono would finalize them after the fonts.
		Me.Dispose()

		End

    End Sub

    '--------------------------------------------------------
    '---------- CHUCK CONTROL ROUTINES
    '--------------------------------------------------------
    Private Sub Check_OFFL_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Check_OFFL.CheckStateChanged
		' Keeps the machine flag, its name, its picture and its saved registry state in step with
		' the check box. Going online here does not check the measuring application.
		Select Case Check_OFFL.CheckState
			Case CheckState.Checked
				HS_PCDMIS.CMM_activ = 1
				HS_PCDMIS.CMM_NAME = "CMM1"
				CMM_ACTIVE_PICT.Image = Bitmap.FromFile(HS_PCDMIS.ROOT_DIR & "GRAPHICS/CMM ON_56.bmp")

			Case CheckState.Unchecked
				HS_PCDMIS.CMM_activ = 0
				HS_PCDMIS.CMM_NAME = "OFFLINE"
				SLMESS(0).Text = EDM_Languages.LANG(2020)                     '"CMM1  OFFLINE")
				CMM_ACTIVE_PICT.Image = Bitmap.FromFile(HS_PCDMIS.ROOT_DIR & "GRAPHICS/CMM OFF_56.bmp")
		End Select
		My.Computer.Registry.SetValue(HS_PCDMIS.keyOptions, "CMM_LastStatus", CStr(HS_PCDMIS.CMM_activ))

	End Sub

    ''' <summary>
    ''' Unchecking closes the measuring application. Checking loads it unless a PCDLRN process is
    ''' already running and the form still holds its application object; the state is saved
    ''' afterwards.
    ''' </summary>
    Private Sub Check_SIM_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Check_SIM.CheckStateChanged
		Select Case Check_SIM.CheckState

			Case System.Windows.Forms.CheckState.Unchecked '  UnChecked Then

                Me.Cursor = Cursors.WaitCursor


                PCD_ACTIVE_PICT.Image = Bitmap.FromFile(HS_PCDMIS.ROOT_DIR & "GRAPHICS/PCDMIS OFF_56.bmp")
                HS_OfficeFunctions.ClosePCDMIS()

                HS_PCDMIS.APP_PCDMIS = Nothing
                HS_PCDMIS.PCDMIS_activ = 0
                Me.Cursor = Cursors.Default


			Case System.Windows.Forms.CheckState.Checked

				If HS_PCDMIS.PCDMIS_activ = 0 Then HS_PCDMIS.PCDMIS_activ = 1

				PCD_ACTIVE_PICT.Image = Bitmap.FromFile(HS_PCDMIS.ROOT_DIR & "GRAPHICS/PCDMIS ON_56.bmp")

				Dim RetVal As Boolean
				RetVal = WinResize.FindProcessNet("PCDLRN")
				' A PC-DMIS already running is attached to when this program holds no application.
				If RetVal = False Or HS_PCDMIS.APP_PCDMIS Is Nothing Then Call LoadPCDMIS()

				' LoadPCDMIS is expected to have set APP_PCDMIS by the time its path is read.
				HS_PCDMIS.PCDMIS_Folder = HS_PCDMIS.APP_PCDMIS.Path
		End Select

		My.Computer.Registry.SetValue(HS_PCDMIS.keyOptions, "PCD_LastStatus", HS_PCDMIS.PCDMIS_activ)

	End Sub

	''' <summary>
	''' Redoes the layout after each manual resize.
	''' </summary>
	Private Sub EDM_START_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
		MakeMeUp()
	End Sub

	Private Sub EDM_START_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
		Refresh()
	End Sub

	''' <summary>
	''' Fits the form to the working area of its screen: fixed width, height 50 px less than the
	''' area, and centred vertically. The data box then fills the space between the file-name frame
	''' and the error line.
	''' </summary>
	Public Sub MakeMeUp()

		Dim workArea As Rectangle = System.Windows.Forms.Screen.GetWorkingArea(Me)

		ActiveScreen.sH = workArea.Height
		ActiveScreen.sW = workArea.Width

		Me.SuspendLayout()
        Me.Width = 844
        ' For example, a working area of 1040 px gives Height 990 and Top (1040 − 990) / 2 = 25.
        Me.Height = CInt(ActiveScreen.sH - 50)

        Me.Top = CInt((ActiveScreen.sH - Me.Height) / 2)

        Frame_CMM.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        Frame_CMD.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        Frame_Options.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left

        ERRORS.Top = Frame_Options.Top - ERRORS.Height - 20
        ERRORS.Anchor = AnchorStyles.Bottom

        ' For example, with Top 25, a file-name frame ending at 200 and ERRORS at 700, the data
        ' box starts at 215 and is 475 px high.
        DISP_DATA.Top = (Me.Top + Frame_FileNames.Bottom - 10)
        DISP_DATA.Height = CInt(ERRORS.Top - DISP_DATA.Top - 10)

        DISP_DATA.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Bottom

        Me.ResumeLayout()
    End Sub

    Private Sub CommonDialog1Open_FileOk(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)

    End Sub

    ''' <summary>
    ''' Clicks on the logo are handled but do nothing.
    ''' </summary>
    Private Sub LogoMain_Click(sender As Object, e As EventArgs) Handles LogoMain.Click

    End Sub

    Private Sub _OptionChk_2_CheckedChanged(sender As Object, e As EventArgs) Handles _OptionChk_2.CheckedChanged

    End Sub
End Class
