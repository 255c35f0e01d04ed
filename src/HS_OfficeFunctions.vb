' Bridges a file-based command exchange with the PCDLRN automation object and a few desktop
' helpers. WaitForSigmaCmd drives the flow: it waits until the command file is free, then
' ReadCMM_CMD copies the file into a private copy with a [DATA] header so that GetValueFromFile
' can read its keys through the Win32 profile API. The request is then answered with an
' acknowledgement file and a result file built from that private copy. The shared CMM_RESPONSE
' record carries the parsed request between these steps, and InitCMM_RESPONSE clears it after
' requests that end without starting a job. Other routines start, attach to or end the PCDLRN
' process, detect and close other applications by window class or process name, open text files in
' editors and look for a PDF printer by device name.
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6

Module HS_OfficeFunctions

    'PCDMIS STRUCTURE-----------------------------
    Public Structure WinDef
        ''' <summary>
        ''' The window handle is a 32-bit Integer and the four geometry fields are 16-bit Shorts, so
        ''' positions or sizes above 32767 do not fit.
        ''' </summary>
        Dim hWin As Integer
        Dim Top As Short
        Dim Left As Short
        Dim Width As Short
        Dim Height As Short
    End Structure

    Declare Function CloseHandle Lib "kernel32.dll" (ByVal hObject As Integer) As Integer
    #If Not WIN32_STANDIN Then
    Declare Function GetTickCount Lib "kernel32" () As Integer
    #End If
    Declare Function MsgWaitForMultipleObjects Lib "user32" (ByVal nCount As Integer, ByRef pHandles As Integer, ByVal fWaitAll As Integer, ByVal dwMilliseconds As Integer, ByVal dwWakeMask As Integer) As Integer
    Declare Sub mouse_event Lib "user32" (ByVal dwFlags As Integer, ByVal dx As Integer, ByVal dy As Integer, ByVal cButtons As Integer, ByVal dwExtraInfo As Integer)
    Declare Function ReleaseCapture Lib "user32" () As Integer
    Declare Function GetCapture Lib "user32" () As Integer
    Declare Function GetCursorPos Lib "user32" (ByRef lpPoint As POINTAPI) As Integer
    ''' <summary>
    ''' Declarations with an A alias marshal String arguments as ANSI, and a ByVal String used as an
    ''' output buffer must already be as long as the size passed, as GetValueFromFile does with 255
    ''' NUL characters.
    ''' </summary>
    Declare Function GetPrivateProfileSectionNames Lib "kernel32.dll" Alias "GetPrivateProfileSectionNamesA" (ByVal lpszReturnBuffer As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
    Declare Function GetPrivateProfileSection Lib "kernel32" Alias "GetPrivateProfileSectionA" (ByVal lpAppName As String, ByVal lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
    Declare Function GetPrivateProfileInt Lib "kernel32" Alias "GetPrivateProfileIntA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal nDefault As Integer, ByVal lpFileName As String) As Integer
    Declare Function GetFullPathName Lib "kernel32" Alias "GetFullPathNameA" (ByVal lpFileName As String, ByVal nBufferLength As Integer, ByVal lpBuffer As String, ByVal lpFilePart As String) As Integer
    Declare Function GetShortPathName Lib "kernel32" Alias "GetShortPathNameA" (ByVal lpszLongPath As String, ByVal lpszShortPath As String, ByVal cchBuffer As Integer) As Integer
    Declare Function GetForegroundWindow Lib "user32" () As IntPtr
    ''' <summary>
    ''' nMaxCount must not exceed the StringBuilder's capacity, because the call writes the title
    ''' into that buffer.
    ''' </summary>
    Declare Function GetWindowText Lib "user32" Alias "GetWindowTextA" (ByVal hWnd As IntPtr, ByVal lpWindowText As System.Text.StringBuilder, ByVal nMaxCount As Integer) As Integer
    Declare Function GetWindowRect Lib "user32" (ByVal hwnd As Integer, ByRef lpRect As WinResize.RECT) As Integer

    Declare Function GetProfileSection Lib "kernel32" Alias "GetProfileSectionA" (ByVal lpAppName As String, ByVal lpReturnedString As String, ByVal nSize As Integer) As Integer
    Declare Function GetProfileString Lib "kernel32" Alias "GetProfileStringA" (ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As String, ByVal nSize As Integer) As Integer
    #If Not WIN32_STANDIN Then
    Declare Function GetPrivateProfileString Lib "kernel32" Alias "GetPrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
    ''' <summary>
    ''' With Declare Unicode the same String parameters are marshalled as UTF-16; GetValueFromFile
    ''' picks this form when CheckCMD.TypeUnicode is True.
    ''' </summary>
    Declare Unicode Function GetPrivateProfileStringW Lib "kernel32" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
    #End If

    'PCDMIS STRING properties
    Public wPCDMIS As WinDef
    Public hPCDMIS As Integer

    Declare Function SetPriorityClass Lib "kernel32.dll" (ByVal hProcess As Integer, ByVal dwPriorityClass As Integer) As Integer
    Declare Function SetCursor Lib "user32" (ByVal hCursor As Integer) As Integer
    Declare Function SetCursorPos Lib "user32" (ByVal X As Integer, ByVal Y As Integer) As Integer
    Declare Function SetCapture Lib "user32" (ByVal hwnd As Integer) As Integer
    ''' <summary>
    ''' Two overloads of one export: the IntPtr form returns Boolean and the Integer form returns
    ''' Short, and the compiler chooses one from the argument types at each call.
    ''' </summary>
    Declare Function SetWindowPos Lib "user32" (ByVal hWnd As IntPtr, ByVal hWndInsertAfter As IntPtr, ByVal x As Integer, ByVal y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal flags As Integer) As Boolean
    Declare Function SetWindowPos Lib "user32" (ByVal h As Integer, ByVal hb As Integer, ByVal X As Integer, ByVal Y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal f As Integer) As Short
    Declare Function WaitForSingleObject Lib "kernel32.dll" (ByVal hHandle As Integer, ByVal dwMilliseconds As Integer) As Integer
    Declare Function WaitForInputIdle Lib "user32" (ByVal hProcess As Integer, ByVal dwMilliseconds As Integer) As Integer
    #If Not WIN32_STANDIN Then
    Declare Function WritePrivateProfileString Lib "kernel32" Alias "WritePrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
    #End If
    Declare Function WritePrivateProfileSection Lib "kernel32" Alias "WritePrivateProfileSectionA" (ByVal lpAppName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
    Declare Function WriteProfileSection Lib "kernel32" Alias "WriteProfileSectionA" (ByVal lpAppName As String, ByVal lpString As String) As Integer
    Declare Function WriteProfileString Lib "kernel32" Alias "WriteProfileStringA" (ByVal lpszSection As String, ByVal lpszKeyName As String, ByVal lpszString As String) As Integer
    #If Not WIN32_STANDIN Then
    Declare Function WinExec Lib "kernel32" (ByVal lpCmdLine As String, ByVal nCmdShow As Integer) As Integer
    #End If
    ''' <summary>
    ''' Shared screen size held in two Short fields, each limited to 32767.
    ''' </summary>
    Public Resolution As ScreenResolution
    Public Structure ScreenResolution
        ' Screen resolution
        Public iW As Short
        Public iH As Short
    End Structure
    ''' <summary>
    ''' Pointer and handle members are 32-bit Integers, so this layout matches the native one only
    ''' in a 32-bit process; cb is the field where Win32 expects the structure's byte size.
    ''' </summary>
    Structure STARTUPINFO
        Dim cb As Integer
        Dim lpReserved As String
        Dim lpDesktop As String
        Dim lpTitle As String
        Dim dwX As Integer
        Dim dwY As Integer
        Dim dwXSize As Integer
        Dim dwYSize As Integer
        Dim dwXCountChars As Integer
        Dim dwYCountChars As Integer
        Dim dwFillAttribute As Integer
        Dim dwFlags As Integer
        Dim wShowWindow As Short
        Dim cbReserved2 As Short
        Dim lpReserved2 As Integer
        Dim hStdInput As Integer
        Dim hStdOutput As Integer
        Dim hStdError As Integer
    End Structure

    ''' <summary>
    ''' The text, caption and icon members take raw 32-bit addresses rather than .NET strings.
    ''' </summary>
    Structure MSGBOXPARAMSW
        Dim cbSize As Integer
        Dim hwndOwner As Integer
        Dim hInstance As Integer
        Dim lpszText As Integer
        Dim lpszCaption As Integer
        Dim dwStyle As Integer
        Dim lpszIcon As Integer
        Dim dwContextHelpId As Integer
        Dim lpfnMsgBoxCallback As Integer
        Dim dwLanguageId As Integer
    End Structure

    Structure PROCESS_INFORMATION
        Dim hProcess As Integer
        Dim hThread As Integer
        Dim dwProcessId As Integer
        Dim dwThreadId As Integer
    End Structure

    ''' <summary>
    ''' Two 32-bit screen coordinates that GetCursorPos fills in place through its ByRef parameter,
    ''' for example into PointStructure.
    ''' </summary>
    Structure POINTAPI
        Dim X As Integer
        Dim Y As Integer
    End Structure

    Structure SEC_ATTR
        Dim nLength As Integer
        Dim lpSecurityDescriptor As Integer
        Dim bInheritHandle As Integer
    End Structure

    Public Const SYNCHRONIZE As Integer = &H100000
    ''' <summary>
    ''' &amp;HFFFFFFFF as an Integer literal is -1, which the Win32 wait functions treat as no
    ''' timeout.
    ''' </summary>
    Public Const INFINITE As Integer = &HFFFFFFFF
    Public Const IDLE_PRIORITY_CLASS As Integer = &H40
    Public Const NORMAL_PRIORITY_CLASS As Integer = &H20
    ''' <summary>
    ''' Bit flags for SetWindowPos, combined with Or; for example, SWP_NOSIZE Or SWP_NOMOVE gives
    ''' &amp;H3, which keeps the window's position and size and changes only Z order or visibility.
    ''' </summary>
    Public Const SWP_NOSIZE As Integer = &H1
    Public Const SWP_NOMOVE As Integer = &H2
    Public Const SWP_NOZORDER As Integer = &H4
    Public Const SWP_NOREDRAW As Integer = &H8
    Public Const SWP_NOACTIVATE As Integer = &H10
    Public Const SWP_FRAMECHANGED As Integer = &H20
    Public Const SWP_SHOWWINDOW As Integer = &H40
    Public Const SWP_HIDEWINDOW As Integer = &H80
    Public Const SWP_NOCOPYBITS As Integer = &H100
    Public Const SWP_NOOWNERZORDER As Integer = &H200
    Public Const SWP_NOSENDCHANGING As Integer = &H400
    ''' <summary>
    ''' These aliases carry the same values as the flags they name, so combining an alias with its
    ''' target sets no extra bit.
    ''' </summary>
    Public Const SWP_DRAWFRAME As Integer = SWP_FRAMECHANGED
    Public Const SWP_NOREPOSITION As Integer = SWP_NOOWNERZORDER
    Public Const SWP_DEFERERASE As Integer = &H2000
    Public Const SWP_ASYNCWINDOWPOS As Integer = &H4000

    Public PointStructure As POINTAPI

    ''' <summary>
    ''' Parses the incoming command file into the shared CMM_RESPONSE record. If the source cannot
    ''' be read, the copy holds only the word ERROR, every key lookup returns ERROR, and REQUEST
    ''' ends up as ERROR. After logging, a copy is kept under ROOT_DIR's TEMP folder, and both the
    ''' original and the private copy are passed to DeleteFile.
    ''' </summary>
    Function ReadCMM_CMD() As Boolean

        Dim MyFilename As String
        Dim MyContent As String


        MyFilename = CMM_CMD
        MyContent = GetFileContents(MyFilename)
        ' Must run before the reads below, because they all look up keys in MY_CMM_CMD and never
        ' in the original file.
        SaveTextToFile(MyContent, MY_CMM_CMD)

        With CMM_RESPONSE
            .REQUEST = GetValueFromFile("DATA", "REQUEST", MY_CMM_CMD)
            .JOB = GetValueFromFile("DATA", "JOB", MY_CMM_CMD)

            ' A missing OFFSETS key comes back as ERROR and is passed through GetPath; any other
            ' text is used as given.
            MyContent = GetValueFromFile("DATA", "OFFSETS", MY_CMM_CMD)
            If MyContent = "ERROR" Then
                .OFFSETS = GetPath(MyContent)
            Else
                .OFFSETS = MyContent
            End If

            .PROTOCOL = GetValueFromFile("DATA", "PROTOCOL", MY_CMM_CMD)
            .PROTOCOL = PDFDIR
            ' A missing PALLETPOSITION defaults to ALL and a missing UNIT to NONE, so neither of
            ' these fields is left holding ERROR.
            MyContent = GetValueFromFile("DATA", "PALLETPOSITION", MY_CMM_CMD)
            If MyContent = "ERROR" Then
                .POSITION = "ALL"
            Else
                .POSITION = MyContent
            End If

            MyContent = GetValueFromFile("DATA", "UNIT", MY_CMM_CMD)
            If MyContent = "ERROR" Then
                .UNIT = "NONE"
            Else
                .UNIT = MyContent
            End If
            MyContent = CMM_RESPONSE.POSITION
            ' The chosen position is also stored in the PALLET section of PALLET_POS, as well as
            ' in CMM_RESPONSE.
            WritePrivateProfileString("PALLET", "PALLETPOSITION", MyContent, _
                                      PALLET_POS)
        End With

        ' PrintLine writes to the file number dbfile, which must already be open for output before
        ' this runs.
        PrintLine(dbfile, " CMM_CMD file:    " & CMM_CMD)
        PrintLine(dbfile, " SIGMA REQUEST:   " & CMM_RESPONSE.REQUEST)
        PrintLine(dbfile, " JOB NAME:        " & CMM_RESPONSE.JOB)
        PrintLine(dbfile, " PROTOCOL OUTPUT: " & CMM_RESPONSE.PROTOCOL)
        PrintLine(dbfile, " OFFSETS  OUTPUT: " & CMM_RESPONSE.OFFSETS)
        PrintLine(dbfile, " POS. ON PALLET:  " & CMM_RESPONSE.POSITION)
        PrintLine(dbfile, " MACHINING UNIT : " & CMM_RESPONSE.UNIT)


        '-----------------------
        'FILE MANAGEMENT
        CopyFile(MY_CMM_CMD, ROOT_DIR & "TEMP\CMM_CMD.TXT")
        DeleteFile(CMM_CMD)
        DeleteFile(MY_CMM_CMD)

    End Function

    Function GetFileContents(ByVal FullPath As String, _
                Optional ByRef ErrInfo As String = "") As String
        ' --------------------------------------------------------
        ' PURPOSE: retrieve the contents of a text file and return
        '   it as a string.
        ' ARGUMENTS:
        '   FullPath: full path of file to open and read.
        '   ErrInfo: if present, pass an uninitialized String variable
        '      to be populated with the returned error message.
        ' RETURNS:  String variable containing file contents, OR
        '           "ERROR" if the file is empty or an error occurs.
        ' --------------------------------------------------------
        Dim strContents As String
        Dim objReader As System.IO.StreamReader

        ' Preset to the error marker so that every exit path, including the Catch, returns ERROR
        ' unless ReadToEnd produced text.
        strContents = "ERROR"

        Try

            objReader = New System.IO.StreamReader(FullPath)
            strContents = objReader.ReadToEnd()
            ' A file with no characters also yields ERROR, so callers cannot tell an empty file
            ' from a failed read.
            If strContents = "" Then
                strContents = "ERROR"
            End If
            objReader.Close()
            objReader.Dispose()
            PrintLine(dbfile, " CMM_CMD text:  " & strContents)
        Catch ex As Exception
            ErrInfo = ex.Message
            strContents = "ERROR"
        Finally
            ' return the contents or the error marker
            GetFileContents = strContents
        End Try

    End Function

    Function SaveTextToFile(ByVal strData As String, _
            ByVal FullPath As String, Optional ByVal ErrInfo As String = "") _
            As Boolean
        ' --------------------------------------------------------
        ' PURPOSE: Save string data to a text file
        ' ARGUMENTS:
        '   strData  : data to be saved
        '   FullPath : full path of file to create or overwrite
        '   ErrInfo  : if present, pass an uninitialized String
        '              variable to be populated with returned
        '              error message.
        ' RETURNS: True if successful, otherwise False
        ' --------------------------------------------------------
        Dim blnReturn As Boolean
        Dim objWriter As System.IO.StreamWriter

        blnReturn = False
        Try
            ' The header is what lets GetValueFromFile find keys under section DATA. For example,
            ' REQUEST=CMM_GO becomes "[DATA]", CRLF, "REQUEST=CMM_GO", CRLF. The StreamWriter
            ' constructor overwrites any existing file.
            strData = "[DATA]" & vbCrLf & strData & vbCrLf
            objWriter = New System.IO.StreamWriter(FullPath)
            objWriter.Write(strData)
            objWriter.Close()
            blnReturn = True
            ' The result is assigned only here; if an exception occurs it stays at the Boolean
            ' default, False.
            SaveTextToFile = blnReturn

        Catch ex As Exception
            ErrInfo = ex.Message
        End Try
    End Function

    Sub SaveUnicodeTextToFile(ByVal MyOutputFile As String)

        Dim MyOutputText As String

        ' The old file is removed first; the text of MainPage.DISP_DATA is then written as UTF-16,
        ' and WriteAllText emits a byte-order mark for Encoding.Unicode.
        If System.IO.File.Exists(MyOutputFile) Then
            System.IO.File.Delete(MyOutputFile)
        End If

        MyOutputText = MainPage.DISP_DATA.Text
        System.IO.File.WriteAllText(MyOutputFile, MyOutputText, System.Text.Encoding.Unicode)

    End Sub


    Sub WriteAckFile(ByVal MyMessage As String)

        Try
            Dim objWriter As System.IO.StreamWriter

            'Set the path of the file we're going to write
            objWriter = New System.IO.StreamWriter(CMM_ACK)

            'Write the message to the file
            objWriter.Write(MyMessage & vbCrLf)
            objWriter.Close()
        Catch ex As Exception
            MsgBox(ex.Message, 0)
        End Try

    End Sub

    ''' <summary>
    ''' The running PCDLRN process is killed and DEL_OBJECTS runs before a new automation object
    ''' replaces APP_PCDMIS. The splash screen stays up for the whole restart, and the error label
    ''' is cleared when the restart finishes.
    ''' </summary>
    Public Sub RestartPCDMIS()

        HS_SPLASH.Show()
        HS_SPLASH.PCD_STATUS_MSG.Text = LANG(3)  'PC-DMIS is opening ! 
        Call KillProcessNet("PCDLRN")
        DEL_OBJECTS()
        MainPage.ERRORS.Text = LANG(566)
        APP_PCDMIS = CreateObject("PCDLRN.Application")
        ' Check_SIM is unchecked, and PCDMIS_activ is forced to 1 only if it was 0, so any other
        ' nonzero value is kept.
        MainPage.Check_SIM.CheckState = 0
        If PCDMIS_activ = 0 Then
            PCDMIS_activ = 1
        End If
        HS_SPLASH.Close()
        MainPage.ERRORS.Text = ""
    End Sub

    ''' <summary>
    ''' Starts PC-DMIS, or attaches to the one running, into APP_PCDMIS; False when it cannot be
    ''' had. The first load also starts the HASP watch on its own thread.
    ''' </summary>
    Public Function LoadPCDMIS() As Boolean
        Try
            APP_PCDMIS = CreateObject("PCDLRN.Application")
        Catch ex As Exception
            Return False
        End Try
        ' A failed CreateObject returns before this point, so the watch never starts without an
        ' application object, and later loads reuse the existing iWatch. IsBackground lets the
        ' process end while this thread is still running.
        If iWatch Is Nothing Then
            iWatch = New Watch
            Dim WatchThread As New System.Threading.Thread(AddressOf iWatch.WatchExec)
            WatchThread.IsBackground = True
            WatchThread.Start()
        End If
        Return True
    End Function

    Public Function DetectPCDMIS() As Boolean

        Dim C As Boolean
        Dim D As Integer
        ' The window is looked up by class name only, with vbNullString passing a null title. A
        ' zero handle means no window of that class, so the result says whether such a window
        ' exists, not whether APP_PCDMIS is connected.
        D = FindWindow("WilcoxAssociatesIncPC-DMISWndClass", vbNullString)
        If D = 0 Then
            C = False
        Else
            C = True
        End If
        DetectPCDMIS = C

    End Function

    Public Sub ClosePCDMIS()

        ' The process is killed only when that window exists, so calling this with nothing running
        ' does nothing.
        If DetectPCDMIS() = True Then
            Call KillProcessNet("PCDLRN")
        End If

    End Sub

    Public Function DetectWord() As Boolean

        Dim C As Boolean

        C = False

        DetectWord = C

    End Function

    Public Function DetectExcel() As Boolean

        Dim C As Boolean
        Dim D As Integer
        ' Uses the same window-class test as DetectPCDMIS, here for the XLMAIN class.
        D = FindWindow("XLMAIN", vbNullString)
        If D = 0 Then
            C = False
        Else
            C = True
        End If
        DetectExcel = C
    End Function

    Public Sub CloseWord()

        Dim objApp As Microsoft.Office.Interop.Word.Application


        If DetectWord() = True Then
            objApp = GetObject(, "word.application")
            objApp.Application.Quit(False)
            objApp = Nothing

        End If

    End Sub

    Public Sub CloseExcel()

        ' On Error Resume Next lets any failure from the kill pass silently, so the caller gets no
        ' sign of whether the process ended.
        On Error Resume Next

        If DetectExcel() = True Then
            KillProcessNet("EXCEL")
        End If

    End Sub

    Public Function WaitForFileClose(ByRef FileName As String, _
                ByVal TestIntervalMilliseconds As Integer, _
                ByVal TimeOutMilliseconds As Integer) As Boolean
        ' -----------------------------------------------------------------
        ' PURPOSE: Wait for the specified file to be closed by testing
        '   at regular intervals whether to file is still open.

        ' ARGUMENTS:
        '   FileName: The fully qualified path & filename of the file

        '   TestIntervalMilliseconds: The amount of time to wait between tests
        '       for the file being closed. If <= 0, default of 500 is used.

        '   TimeOutMilliseconds: Maximum time to wait, in milliseconds,
        '       before giving up and returning False. Use 0 or less to
        '       never time out.

        ' RETURNS:
        '   True: the file is closed or doesn't exist.
        '   False: the file is still open after the timeout has expired,
        '       or an error occurred.
        ' -----------------------------------------------------------------

        ' if no interval specified, use default
        If TestIntervalMilliseconds <= 0 Then
            TestIntervalMilliseconds = 500
        End If

        ' short circuit: if the file isn't even open, then we're all done
        If Not IsFileOpen(FileName) Then
            Return True
        End If
        ' The error handler is set only after the first IsFileOpen call; from here on, any runtime
        ' error returns False.
        On Error GoTo CHECKTIMEOUT_FAILED

        ' get a reference tickcount in case we need to time out
        Dim ReferenceTickCount As Integer
        ReferenceTickCount = GetTickCount()

        Dim EndTickCount As Integer
        If TimeOutMilliseconds <= 0 Then
            EndTickCount = -1
        Else
            ' Example: tick 1000 with a 3000 ms timeout ends at 4000. A timeout of 0 or less gives
            ' -1 and never times out.
            EndTickCount = ReferenceTickCount + TimeOutMilliseconds
        End If

        ' loop to check whether the file's closed
        Dim FileClosed As Boolean = False
        ' FileClosed is never set inside the loop, so the loop ends only through one of its Return
        ' statements.
        Do While FileClosed = False

            ' test status
            If Not IsFileOpen(FileName) Then
                Return True
            End If

            ' wait for the specified interval
            Sleep(TestIntervalMilliseconds)

            ' now test for timeout; the tick count is negative after about 24.8 days of uptime
            If TimeOutMilliseconds > 0 Then
                ' we have a valid TimeoutMilliseconds value, so test
                ' whether we've exceeded it.
                Dim NewTickCount As Integer
                NewTickCount = GetTickCount()
                ' The test comes after the sleep, so the wait can run past the timeout by up to
                ' one interval. With WaitForSigmaCmd's 100 ms interval and 3000 ms timeout, the
                ' last check can come close to 3100 ms after the start.
                If NewTickCount >= EndTickCount Then
                    ' timeout has expired, return the *last* status
                    ' of whether the file is closed.
                    Return Not IsFileOpen(FileName)
                End If
            Else
                ' timeout is disabled, test the status again
                If (Not IsFileOpen(FileName)) Then
                    Return True
                End If
            End If

            ' Lets queued window messages be processed between polls, so the forms keep repainting
            ' during the wait.
            Application.DoEvents()
        Loop
        Exit Function

CHECKTIMEOUT_FAILED:
        Return False
    End Function

    Private Function IsFileOpen(ByRef FileName As String) As Boolean

        ' ---------------------------------------------------------------------------
        ' PURPOSE:
        '   Tests if the file is currently open.

        ' ARGUMENTS:
        '   FileName: The fully qualified path+filename of the file to test

        ' RETURNS:
        '   True:
        '       The file exists *and* is currently open by another process,
        '       OR an unexpected error condition has occurred.

        '   False:
        '       The file doesn't exist or is currently *not* open.
        ' ---------------------------------------------------------------------------

        On Error Resume Next

        Dim ErrVal As Short
        Dim hFile As Short

        ' if no filename specified, or it doesn't exist, return
        If FileName = Nothing Then
            Return False
        ElseIf Dir(FileName) = Nothing Then
            Return False
        End If

        ' Open the file using an open mode and access type that
        ' will only succeed if the file is *not* already open

        ' first obtain a free file handle
        hFile = FreeFile()
        Err.Clear()

        ' try to open the file for input, locking read access
        ' for other processes
        FileOpen(hFile, FileName, OpenMode.Input, OpenAccess.Default, OpenShare.LockRead)

        ' if we opened it, get current error status and then close up
        ErrVal = Err.Number

        ' Error trapping is switched off only after Err.Number has been saved, so the error code
        ' from the failed open survives in ErrVal.
        On Error GoTo 0

        FileClose(hFile)

        ' now branch based on error, in which a "file already in use"
        ' type error, or "file locked" indicates the file's already opened
        ' by another process
        Select Case ErrVal
            Case 0
                ' no error, we successfully opened and therefore
                ' the file is not open, so we return False
                Return False

            Case 70
                ' file permission denied, another process has a lock on it
                Return True

            Case Else

                ' unexpected error condition, we treat this as an
                ' open status
                Return True
        End Select
    End Function

    ''' <summary>
    ''' Reads one key from an INI-style file into a buffer of 255 NUL characters. The API returns
    ''' the number of characters it copied, and Left uses that count to cut the value from the
    ''' padding: REQUEST=CMM_GO under [DATA] gives NC 6 and returns CMM_GO. A missing key, a missing
    ''' file and an empty value all give NC 0 and return ERROR, and values longer than 254
    ''' characters come back truncated.
    ''' </summary>
    Public Function GetValueFromFile(ByRef SName As String, ByRef KName As String, ByRef FName As String) As String

        Dim NChar As Integer
        Dim NC As Integer
        Dim Buffer As String
        Dim returnstring As String

        returnstring = New String(Chr(0), 255)
        ' CheckCMD.TypeUnicode selects the UTF-16 declaration; both calls pass an empty default,
        ' so a missing key reports zero characters.
        If CheckCMD.TypeUnicode = True Then
            Dim param2 As String = ""
            NC = GetPrivateProfileStringW(SName, KName, param2, returnstring, 255, FName)
        Else
            NC = GetPrivateProfileString(SName, KName, "", returnstring, 255, FName)
        End If

        If NC = 0 Then
            Buffer = "ERROR"
        Else
            Buffer = Microsoft.VisualBasic.Left(returnstring, NC)
        End If

        GetValueFromFile = Buffer
    End Function

    Public Function VarPtrAny(ByVal o As String) As Int32
        Dim hObjGHandle As GCHandle = GCHandle.Alloc(o, GCHandleType.Pinned)
        Dim ptrHandle As Int32

        ptrHandle = hObjGHandle.AddrOfPinnedObject.ToInt32()
        hObjGHandle.Free()
        Return ptrHandle
    End Function
    ' Retrieves the pointer to the string variable using GCHandle


    Public Function WaitForSigmaCmd() As Boolean

        ' QUIT is the return value. It is True after CMM_HOME or CMM_GO find their job file and
        ' write CMM_BUSY, and after CMM_BREAK; it is False whenever the loop ends any other way.
        ' The job-found paths do not call InitCMM_RESPONSE, so the job name and offsets stay in
        ' CMM_RESPONSE.
        Dim MyResult As Boolean
        Dim QUIT As Boolean
        QUIT = False
        Do  ' Hauptschleife.
            ' The normal exit when no command file is present; after a Continue Do, the same check
            ' ends the loop unless a new command file has appeared.
            If chk_if_exists(CMM_CMD) = False Then
                MainPage.MESS(9).Text = "CMM_CMD " + LANG(2118) + " " + LANG(59)
                Exit Do
            End If
            MyResult = False
            ' Waits up to about three seconds, polling every 100 ms, for the writer to release the
            ' file; if it is still locked, the messages are reset and the loop starts over at the
            ' existence check.
            MyResult = WaitForFileClose(CMM_CMD, 100, 3000)
            Console.WriteLine("Checked if CMM_CMD is there: " & MyResult)
            If MyResult = True Then
                CLEAR_MESS()
                CLEAR_SLMESS()

                ' ReadCMM_CMD passes CMM_CMD and MY_CMM_CMD to DeleteFile, so the branches below
                ' work from CMM_RESPONSE. Branches that report results rebuild MY_CMM_CMD through
                ' WritePrivateProfileString, which creates a missing file, and then rename it to
                ' CMM_RES.
                ReadCMM_CMD()
                MainPage.MESS(0).Text = "REQUEST " + LANG(2103) + CMM_RESPONSE.REQUEST
                Select Case CMM_RESPONSE.REQUEST
                    Case "CMM_STATUS"
                        WriteAckFile("CMM_ACK_OK")
                        ' A non-empty AnswERR reports CMM_EME and an empty one reports CMM_READY;
                        ' only the STATUS key is written, directly into CMM_RES.
                        If CMM_RESPONSE.AnswERR <> "" Then
                            CMM_RESPONSE.STATUS = "CMM_EME"
                            MainPage.SLMESS(0).Text = "CMM Status : CMM_EME"
                        Else
                            CMM_RESPONSE.STATUS = "CMM_READY"
                            MainPage.SLMESS(0).Text = "CMM Status : CMM_READY"
                        End If
                        WritePrivateProfileString("DATA", "STATUS", CMM_RESPONSE.STATUS, CMM_RES)
                        InitCMM_RESPONSE()
                        ' Returns to the existence check, so a status query never ends the wait by
                        ' itself.
                        Continue Do
                    Case "CMM_HOME"
                        PrintLine(dbfile, CMM_CMD + " read OK")
                        MainPage.MESS(1).Text = CMM_CMD + " read OK"
                        WriteAckFile("CMM_ACK_OK")
                        ' DefPark False selects the table parking program and True the bridge one,
                        ' both under ROOT_DIR's STANDARD folder; any JOB read from the command
                        ' file is replaced.
                        If My.Settings.DefPark = False Then
                            CMM_RESPONSE.JOB = ROOT_DIR + "STANDARD\HOME_ParkingTable.PRG"
                        Else
                            CMM_RESPONSE.JOB = ROOT_DIR + "STANDARD\HOME_ParkingBridge.PRG"
                        End If
                        'Test on existing file
                        If chk_if_exists(CMM_RESPONSE.JOB) = False Then
                            PrintLine(dbfile, LANG(2113) & EingabeText(2) & " " & LANG(2118))
                            MainPage.SLMESS(0).Text = "CMM Status : CMM_READY"
                            MainPage.MESS(2).Text = LANG(2113) & EingabeText(2) & " " & LANG(2118)
                            CMM_RESPONSE.STATUS = "CMM_READY"
                            ' When the program file is absent, the response carries RESULT
                            ' CMM_PRG_NFD with STATUS CMM_READY, and the loop goes on waiting for
                            ' the next command.
                            CMM_RESPONSE.Result = "CMM_PRG_NFD"
                            WritePrivateProfileString("DATA", "JOB", CMM_RESPONSE.JOB, MY_CMM_CMD)
                            WritePrivateProfileString("DATA", "RESULT", CMM_RESPONSE.Result, MY_CMM_CMD)
                            WritePrivateProfileString("DATA", "STATUS", CMM_RESPONSE.STATUS, MY_CMM_CMD)
                            RenameFile(MY_CMM_CMD, CMM_RES)
                            InitCMM_RESPONSE()
                            Continue Do
                        Else
                            PrintLine(dbfile, LANG(2113) & EingabeText(2) & " " & LANG(2117))
                            MainPage.SLMESS(0).Text = "CMM Status : CMM_BUSY"
                            MainPage.MESS(2).Text = LANG(2113) & EingabeText(2) & " " & LANG(2117)
                            CMM_RESPONSE.STATUS = "CMM_BUSY"
                            WritePrivateProfileString("DATA", "JOB", CMM_RESPONSE.JOB, MY_CMM_CMD)
                            WritePrivateProfileString("DATA", "STATUS", CMM_RESPONSE.STATUS, MY_CMM_CMD)
                            RenameFile(MY_CMM_CMD, CMM_RES)
                            ' When the program file is found, CMM_BUSY is handed back through
                            ' CMM_RES with no RESULT key, and the function returns True so the job
                            ' can run.
                            QUIT = True
                        End If
                    Case "CMM_GO"
                        ' A JOB or OFFSETS equal to ERROR is refused with CMM_ACK_ERR, no result
                        ' file is written, and waiting continues.
                        If CMM_RESPONSE.JOB = "ERROR" Or CMM_RESPONSE.OFFSETS = "ERROR" Then
                            PrintLine(dbfile, CMM_CMD & " Command Error!")
                            MainPage.MESS(1).Text = "Command error!"
                            WriteAckFile("CMM_ACK_ERR")
                            InitCMM_RESPONSE()
                            Continue Do
                        Else
                            PrintLine(dbfile, CMM_CMD + " read OK")
                            MainPage.MESS(1).Text = CMM_CMD + " read OK"
                            ' From here the branch mirrors CMM_HOME, but the job name comes from
                            ' the command file.
                            WriteAckFile("CMM_ACK_OK")
                            'Test on existing file
                            If chk_if_exists(CMM_RESPONSE.JOB) = False Then
                                PrintLine(dbfile, LANG(2113) & EingabeText(2) & " " & LANG(2118))
                                MainPage.SLMESS(0).Text = "CMM Status : CMM_READY"
                                MainPage.MESS(2).Text = LANG(2113) & EingabeText(2) & " " & LANG(2118)
                                CMM_RESPONSE.STATUS = "CMM_READY"
                                CMM_RESPONSE.Result = "CMM_PRG_NFD"
                                WritePrivateProfileString("DATA", "JOB", CMM_RESPONSE.JOB, MY_CMM_CMD)
                                WritePrivateProfileString("DATA", "RESULT", CMM_RESPONSE.Result, MY_CMM_CMD)
                                WritePrivateProfileString("DATA", "STATUS", CMM_RESPONSE.STATUS, MY_CMM_CMD)
                                RenameFile(MY_CMM_CMD, CMM_RES)
                                InitCMM_RESPONSE()
                                Continue Do
                            Else
                                PrintLine(dbfile, LANG(2113) & EingabeText(2) & " " & LANG(2117))
                                MainPage.SLMESS(0).Text = "CMM Status : CMM_BUSY"
                                MainPage.MESS(2).Text = LANG(2113) & EingabeText(2) & " " & LANG(2117)
                                CMM_RESPONSE.STATUS = "CMM_BUSY"
                                WritePrivateProfileString("DATA", "JOB", CMM_RESPONSE.JOB, MY_CMM_CMD)
                                WritePrivateProfileString("DATA", "STATUS", CMM_RESPONSE.STATUS, MY_CMM_CMD)
                                RenameFile(MY_CMM_CMD, CMM_RES)
                                QUIT = True
                            End If
                        End If
                    ' Returns True like a started job; clearing WaitingLoopIsActive sets it apart,
                    ' and CMM_RESPONSE is not reset.
                    Case "CMM_BREAK"
                        QUIT = True
                        WaitingLoopIsActive = False
                        DeleteFile(CMM_CMD)
                    ' REQUEST reads ERROR when the command had no REQUEST key or could not be
                    ' read; this gets CMM_ACK_ERR and a False result. A request that matches no
                    ' case gets no acknowledgement and also returns False.
                    Case "ERROR" ' NO COMMAND AVAILABLE
                        MainPage.MESS(1).Text = LANG(9052)
                        WriteAckFile("CMM_ACK_ERR")
                End Select
                ' Every request that reaches this line ends the loop, whatever its outcome.
                Exit Do
            End If
            CLEAR_MESS()
            CLEAR_SLMESS()
            MainPage.MESS(9).Text = LANG(9051)
        Loop

        WaitForSigmaCmd = QUIT

    End Function


    Public Sub OpenWordpad(ByRef MyFile As String)
        Dim VarID As Double
        Dim Prog As String
        Prog = "C:\Program Files\Windows NT\Accessories\wordpad.exe"
        ' The file name is wrapped in quotes so that a path with spaces reaches the editor as one
        ' argument. The editor opens minimized without focus, and the message box blocks until it
        ' is dismissed.
        VarID = Shell(Prog & " """ & MyFile & """", AppWinStyle.MinimizedNoFocus)
        MsgBox("Text loaded", MsgBoxStyle.OkOnly)
    End Sub

    Public Sub OpenNotepad(ByRef MyFile As String)
        Dim VarID As Double
        Dim Prog As String
        Prog = "C:\WINDOWS\notepad.exe"
        ' Same pattern as OpenWordpad, using the system text editor at a fixed Windows path.
        VarID = Shell(Prog & " """ & MyFile & """", AppWinStyle.MinimizedNoFocus)
        MsgBox("Text loaded", MsgBoxStyle.OkOnly)

    End Sub

    ''' <summary>
    ''' Probes a COM ProgID by creating an instance late-bound. The result is True only if both the
    ''' creation and Quit succeed, because an exception from Quit also lands in the Catch.
    ''' </summary>
    Public Function CheckIfInstalled(ByVal MyApp As String) As Boolean
        Dim MyInst As Object
        Try
            MyInst = CreateObject(MyApp)
            CheckIfInstalled = True
            MyInst.Quit()
        Catch
            CheckIfInstalled = False
        End Try
    End Function


    ''' <summary>
    ''' Resets the shared response between commands. PARTCHK is cleared from index 1 upward, leaving
    ''' index 0 as it was; POSITION and UNIT are left alone because ReadCMM_CMD assigns both on
    ''' every read.
    ''' </summary>
    Public Sub InitCMM_RESPONSE()

        Dim i As Short

        For i = 1 To UBound(CMM_RESPONSE.PARTCHK)
            CMM_RESPONSE.PARTCHK(i) = ""
        Next
        CMM_RESPONSE.AnswERR = ""
        CMM_RESPONSE.JOB = ""
        CMM_RESPONSE.MESSAGE = ""
        CMM_RESPONSE.REQUEST = ""
        CMM_RESPONSE.PROTOCOL = ""
        CMM_RESPONSE.OFFSETS = ""
        CMM_RESPONSE.Result = ""
        CMM_RESPONSE.STATUS = ""

    End Sub


    Public Function GetPDF_Printer() As Boolean
        Dim MyPrinter As Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6.Printer
        Dim i_pdf0 As Short

        MyPrinter = New Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6.Printer
        i_pdf0 = 0
        For I = 0 To Printers.Count - 1
            Console.WriteLine(Printers(I).DeviceName)
            If Printers(I).DeviceName = "Bullzip PDF Printer" Then
                i_pdf0 = I
                Exit For
            End If
        Next

        If I = Printers.Count Then
            GetPDF_Printer = False

        Else
            GetPDF_Printer = True
            MyPrinter = Printers.Item(i_pdf0)

        End If

    End Function

End Module
