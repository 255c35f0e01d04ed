Option Strict Off
Option Explicit On
Public Class clsSpecialFolder
	
	''' <summary>
	''' These are shell CSIDL folder IDs passed straight as nFolder, so the values must match the
	''' shell's. The order here does not matter.
	''' </summary>
	Public Enum CSIDL
		
		ADMINTOOLS = &H30
        ALTSTARTUP = &H1D 'Application Data\Microsoft\Internet Explorer\Quick Launch
        APPDATA = &H1A  'C:\Documents And Settings\username\Application Data
        BITBUCKET = &HA 'My Recycle Bin

        CDBURN_AREA = &H3B
        COMMON_ADMINTOOLS = &H2F

        COMMON_ALTSTARTUP = &H1E   ' C:\All Users\Common Start Menu\Programs\Startup
        COMMON_APPDATA = &H23
        COMMON_DESKTOPDIRECTORY = &H19   'C:\All Users\Desktop
        COMMON_DOCUMENTS = &H2E    'C:\Documents and Settings\All Users\Documents
        COMMON_FAVORITES = &H1F
        COMMON_MUSIC = &H35
        COMMON_OEM_LINKS = &H3A

        COMMON_PICTURES = &H36
        COMMON_PROGRAMS = &H17    ' C:\All Users\Common Start Menu\Programs
        COMMON_STARTMENU = &H16   ' C:\All Users\Common Start Menu
        COMMON_STARTUP = &H18     'C:\All Users\Common Start Menu\Programs\Startup
        COMMON_TEMPLATES = &H2D
        COMMON_VIDEO = &H37
        COMPUTERSNEARME = &H3D
        CONNECTIONS = &H31
        CONTROLS = &H3
        COOKIES = &H21
        DESKTOP = &H0
        DESKTOPDIRECTORY = &H10
        DRIVES = &H11                    ' My Computer
        FAVORITES = &H6
        ''' <summary>
        ''' The FLAG_ values sit in the high byte covered by FLAG_MASK (&amp;HFF00) and are combined
        ''' with a folder ID using Or.
        ''' </summary>
        FLAG_CREATE = &H8000&
        FLAG_DONT_VERIFY = &H4000             ' Say not to verify the file exists
        FLAG_MASK = &HFF00&                   ' mask for all possible flag values
        FLAG_NO_ALIAS = &H1000&
        FLAG_PER_USER_INIT = &H800&
        FONTS = &H14   'windows\fonts
        HISTORY = &H22
        INTERNET = &H1
        INTERNET_CACHE = &H20
        LOCAL_APPDATA = &H1C
        MYDOCUMENTS = &HC ' Personal was just a silly name for My Documents ' "C:\Documents and Settings\username\My Documents"
        MYMUSIC = &HD ' "My Music" folder
        MYPICTURES = &H27
        MYVIDEO = &HE    ' "My Videos" folder
        NETHOOD = &H13
        NETWORK = &H12          'My Network Places
        PERSONAL = &H5           '"My Documents" folder
        PRINTERS = &H4
        PRINTHOOD = &H1B 'My Network Places\Printer Shortcuts
        PROFILE = &H28           'USERPROFILE folder
        PROGRAM_FILES = &H26     'C:\Program Files
        PROGRAM_FILES_COMMON = &H2B '"C:\Program Files\Common" (NT only)
        PROGRAM_FILES_COMMONX86 = &H2C  'folder for x86 files on systems that are not x86.
        PROGRAM_FILESX86 = &H2A  'folder for x86 files on an x64 system
        PROGRAMS = &H2           '"My Computer\C:\Windows\Start Menu\Programs"
        RECENT = &H8             'C:\Users\username\AppData\Roaming\Microsoft\Windows\Recent
        RESOURCES = &H38
        RESOURCES_LOCALIZED = &H39
        SENDTO = &H9
        STARTMENU = &HB         'C:\Users\username\AppData\Roaming\Microsoft\Windows\Start Menu
        STARTUP = &H7    'C:\Users\username\AppData\Roaming\Microsoft\Windows\Start Menu\Programs\Startup
        SYSTEM = &H25
        SYSTEMX86 = &H29
        TEMPLATES = &H15
        WINDOWS = &H24
    End Enum

    ''' <summary>
    ''' These repeat CSIDL.LOCAL_APPDATA, COMMON_APPDATA and COMMON_DOCUMENTS as plain constants.
    ''' </summary>
    Public Const CSIDL_LOCAL_APPDATA = &H1C
    Public Const CSIDL_COMMON_APPDATA = &H23
	Public Const CSIDL_COMMON_DOCUMENTS = &H2E

    'Based on the ID SHGetSpecialFolderLocation returns the physical location
	#If Not WIN32_STANDIN Then
	Private Declare Function SHGetSpecialFolderPath Lib "SHELL32.DLL" Alias "SHGetSpecialFolderPathA" (ByVal hWndOwner As IntPtr, ByVal lpszPath As System.Text.StringBuilder, ByVal nFolder As Integer, ByVal fCreate As Boolean) As Integer
	#End If

    ' the CSIDL is passed as a constant from the CSIDL enumaration
    Public Function GetSpecialFolderLocation(ByVal cID As Integer) As String
        Dim szPath As System.Text.StringBuilder
        Dim lRet As Integer

        ' Callers get an empty string when an exception is caught.
        GetSpecialFolderLocation = String.Empty

        Try
			' The capacity of 500 characters is more than the 260-character path buffer the shell
			' call writes into.
			szPath = New System.Text.StringBuilder(" ", 500)

            'get spec folder Name
            lRet = SHGetSpecialFolderPath(IntPtr.Zero, szPath, cID, False)
            ' A folder the shell cannot give, such as a virtual one, is an empty string.
            If lRet = 0 Then
                Exit Function
            End If
            GetSpecialFolderLocation = szPath.ToString()
        Catch ex As Exception

            ' An exception shows a message box instead of being raised to the caller.
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        End Try

    End Function


End Class
