' Reads a language code from a shared data file, picks the matching .LNG file under the root
' folder, and loads command keywords and a Unicode flag from it into CheckCMD. LANG then fetches
' numbered messages from that same file, and UpdateLanguage applies some of them to the main form
' and splash screen. DefineLanguage must run before LANG, because LANG reads Language_File_Name,
' which only DefineLanguage sets.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Module EDM_Languages
	
	Public ActiveLanguage As String
	Public ActiveLanguageIndex As Integer
	Public Language_File_Name As String
	
	
	Public Sub DefineLanguage()
		
		' here we will open the file selected Language.DAT to fing which language we are using
		' name of the language
		
		Dim SpecialPath As String
		Dim ActiveLanguage_File_Name As String
		Dim pos As Integer
		Dim f As New clsSpecialFolder
		pos = InStr(1, ActiveOS.OS, "XP", CompareMethod.Text)
		If pos = 0 Then
			SpecialPath = f.GetSpecialFolderLocation(clsSpecialFolder.CSIDL.COMMON_APPDATA)
		Else
			'redirected from app data
			SpecialPath = f.GetSpecialFolderLocation(clsSpecialFolder.CSIDL.COMMON_APPDATA)
		End If
		ActiveLanguage_File_Name = SpecialPath & "\WAI\PC-DMIS\Language.dat"
		If chk_if_exists(ActiveLanguage_File_Name) Then
			FileOpen(1, ActiveLanguage_File_Name, OpenMode.Input)
			' An empty file means English, as a missing one does.
			ActiveLanguage = If(EOF(1), "en", LineInput(1))
			FileClose(1)
		Else
			ActiveLanguage = "en"
		End If
		' Verify if Language_File_Name exists
		Language_File_Name = ROOT_DIR & "Customer\" & ActiveLanguage & ".LNG"
		' A code with no matching file falls back to English, so "fr" without fr.LNG loads en.LNG.
		If Not chk_if_exists(Language_File_Name) Then Language_File_Name = ROOT_DIR & "Customer\en.LNG"
		CheckCMD.Language = GetValueFromFile("COMMANDS", "Language", Language_File_Name)
		' Verify if this language is enabled for UNICODE
		pos = InStr(CheckCMD.Language, "_UNICODE")
		If pos <> 0 Then
			CheckCMD.TypeUnicode = True
			CheckCMD.Language = Left(CheckCMD.Language, pos - 1)
		Else
			' this must be specified
			CheckCMD.TypeUnicode = False
		End If
		
		CheckCMD.Flag = ROOT_DIR & "Graphics\" & GetValueFromFile("COMMANDS", "Flag", Language_File_Name)
		CheckCMD.ExecutionCMD = GetValueFromFile("COMMANDS", "ExecutionCMD", Language_File_Name)
		CheckCMD.ErrorCMD = GetValueFromFile("COMMANDS", "ErrorCMD", Language_File_Name)
		CheckCMD.InputCommentCMD = GetValueFromFile("COMMANDS", "InputCommentCMD", Language_File_Name)
		CheckCMD.TextCommentCMD = GetValueFromFile("COMMANDS", "TextCommentCMD", Language_File_Name)
		CheckCMD.LoopCMD = GetValueFromFile("COMMANDS", "LoopCMD", Language_File_Name)
		CheckCMD.MessageCMD = GetValueFromFile("COMMANDS", "MessageCMD", Language_File_Name)
		' UpdateLanguage needs TypeUnicode and Language_File_Name set first, so it runs last.
		UpdateLanguage()
	End Sub
	
	''' <summary>
	''' The text "ERROR" from GetValueFromFile means the code is missing; the user can Abort, which
	''' ends the program, Retry the read, or Ignore, which returns "ERROR".
	''' </summary>
	Public Function LANG(ByRef Code As Integer) As String
		Dim cod As String
		Dim Message As String
		LANG = "ERROR"
		cod = Trim(Str(Code))
tryagain: 
		If LANG = "ERROR" Then
			Message = GetValueFromFile("MESSAGES", cod, Language_File_Name)
			If Message = "ERROR" Then
				Select Case MessageBox.Show(HS_SPLASH, Message & " " & cod, "", MessageBoxButtons.AbortRetryIgnore, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
					Case DialogResult.Abort
						End
						'end the PC-DMIS program..it can cause damage to the system
					Case DialogResult.Retry
						GoTo tryagain
				End Select
			End If
		Else
			Message = LANG
		End If
		LANG = Message
		
		
	End Function
	
	
	Public Sub UpdateLanguage()
		
		If CheckCMD.TypeUnicode Then
			' The Unicode flag chooses the font, and the current point size is kept.
			MainPage.ExitMenu.Font = New System.Drawing.Font("Arial Unicode MS", MainPage.ExitMenu.Font.SizeInPoints)
		Else
			MainPage.ExitMenu.Font = New System.Drawing.Font("Arial", MainPage.ExitMenu.Font.SizeInPoints)
		End If
		MainPage.ExitMenu.Text = LANG(74) ' EXT
		Wait_Message = LANG(1001) 'Verifing please wait
		HS_SPLASH.PCD_STATUS_MSG.Text = LANG(3)
	End Sub
	
	Public Function IsUnicode(ByVal s As String) As Boolean
		' LenB counts two bytes per character, so any non-empty string, such as "ab" with Len 2
		' and LenB 4, gives True, and only an empty string gives False.
		If Len(s) = LenB(s) Then
			IsUnicode = False
		Else
			IsUnicode = True
		End If
	End Function
End Module
