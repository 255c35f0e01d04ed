' Shared state and helper routines that drive PC-DMIS through its PCDLRN automation objects, write
' to two numbered log files, and update the main form. Most PC-DMIS routines follow the same
' order. They check the application and wait until no part program is open. They open a standard
' program from ROOT_DIR\STANDARD and find a command by its ID through the shared CMD_INDEX and
' PCD_CMD. They replace the commands after it with parameter comments, execute, close, release the
' objects with DEL_OBJECTS and quit PC-DMIS. Coordinates pass between these runs through the
' CUSTOMER structure, the CMM_SPHERE.DAT result file and the CMM.CFG INI file. OPEN_COMMON_FILES
' must open the debug and system-log files before the message routines write to them.
Imports System.Threading.Thread
Imports System.Math
Imports Microsoft.Win32 'for Registry Access
Imports PCDLRN
Imports Microsoft.Office
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Drawing.Printing
Imports System.IO.File
Imports System.Text


Module HS_PCDMIS

    ''' <summary>
    ''' Wraps a dynamic array of FEAT records; the array is Nothing until it is sized with ReDim, so
    ''' FLAG.FLG_VAL must be sized before any element is used.
    ''' </summary>
    Public Structure ALL_FLAGS
        Dim FLG_VAL() As FEAT
    End Structure

    ''' <summary>
    ''' All seven fields are strings, so whoever reads a numeric value from them has to convert it.
    ''' </summary>
    Public Structure FEAT
        Dim MVAL As String
        Dim NOMIN As String
        Dim PTOL As String
        Dim MTOL As String
        Dim DEV As String
        Dim OOT As String
        Dim FLG As String
    End Structure
    Public Structure FLOW_IN
        Dim ProgName As String
        Dim SerialNo As String
        Dim ProductNo As String
        Dim PartNo As String
        Dim ToolNo As String
        Dim DuploNo As String
        Dim Ident As String
    End Structure

    ''' <summary>
    ''' Prg_Full is the full path of the part program that CHECK_REF opens only to read its probe
    ''' file, and it is also shown on the main form.
    ''' </summary>
    Public Structure My_Mess_Typ
        Dim Prg_Full As String
        Dim Prg_Short As String
        Dim Prg_Path As String
        Dim VALX As Double
        Dim VALY As Double
        Dim VALZ As Double
        Dim VALA As Double
        Dim VALB As Double
        Dim VALC As Double
    End Structure

    Public Structure MySequence                                   ' user defined type
        Public CellCommand As Short
        Public ALN As String                                   ' variable-length string
        Public ELE As String
        Public WKP As String
        Public QUA As String
        Public ANY As String
    End Structure

    ''' <summary>
    ''' Both declarations bind to the ANSI entry points, so String arguments are marshalled as ANSI
    ''' text and handles are held as 32-bit Integer values.
    ''' </summary>
    Public Declare Function LoadLibrary Lib "kernel32" Alias "LoadLibraryA" (ByVal lpLibFileName As String) As Integer
    Public Declare Function LoadString Lib "user32" Alias "LoadStringA" (ByVal hInstance As Integer, ByVal wID As Integer, ByVal lpBuffer As String, ByVal nBufferMax As Integer) As Integer

    Private Const MAX_IP As Short = 5
    Private Const MAX_COMPUTERNAME_LENGTH As Integer = 31

    ''' <summary>
    ''' TypeUnicode, read through CheckCMD, decides in PRINT_MSG whether output lines are appended
    ''' as UTF-16 or as ASCII text.
    ''' </summary>
    Public Structure SpecificCommands
        Dim Language As String
        Dim Flag As String
        Dim LoopCMD As String
        Dim ExecutionCMD As String
        Dim InputCommentCMD As String
        Dim TextCommentCMD As String
        Dim MessageCMD As String
        Dim ErrorCMD As String
        Dim TypeUnicode As Boolean
    End Structure


    Public InputPars As String = ""

    Public Structure RESPONSE
        Dim REQUEST As String
        Dim JOB As String
        Dim PROTOCOL As String
        Dim OFFSETS As String
        Dim Result As String
        Dim PARTCHK() As String
        Dim MESSAGE As String
        Dim STATUS As String
        Dim AnswERR As String
        Dim POSITION As String
        Dim UNIT As String
    End Structure

    ''' <summary>
    ''' HOME_X, HOME_Y and HOME_Z are filled by HOME and written into the home program by
    ''' UPDATE_HOME; CMMX, CMMY and CMMZ are read from CMM_SPHERE.DAT after CHECK_REF or SET_REF.
    ''' UpdateCmmConfig writes both triples to CMM.CFG.
    ''' </summary>
    Public Structure Parameters
        Dim VERSION As String
        Dim FOLDER As String
        Dim OperName As String
        Dim CMM_ID As String
        Dim HOME_X As Double
        Dim HOME_Y As Double
        Dim HOME_Z As Double
        Dim CMMX As Double
        Dim CMMY As Double
        Dim CMMZ As Double
        Dim FULL_VERSION_NAME As String
    End Structure

    Public ReloadPCD As Boolean
    ''' <summary>
    ''' Current and peak GDI and USER object counts of the watched process, updated by WatchProcess.
    ''' The peaks only grow, while the current counts become -1 when reading them throws.
    ''' </summary>
    Public GDIobjCnt, USRobjCnt, MaxGDIobjCnt, MaxUSRobjCnt, MaxObjects As Long
    Public ActualProbeFile As String
    Public Const ENGLISH As String = "en"
    Public CheckCMD As SpecificCommands
    Public Wait_Message As String
    Public PCDMIS_installed As Boolean
    Public PCDMIS_VersionsInstalled As Integer
    Public ChangePCD As Boolean
    Public PRG_DIR As String
    Public DefaultPRG_Folder As String
    Public DefaultPRB_Folder As String
    Public CultureID As Globalization.CultureInfo
    Public OldID As Integer
    Public ActiveHolder As Integer
    Public FirstChk As Boolean

    ''' <summary>
    ''' Must end with a path separator: TEMP\, STANDARD\, Customer\ and GRAPHICS are appended
    ''' without one, and InsertParameters drops the last character to get the bare folder.
    ''' </summary>
    Public ROOT_DIR As String
    Public PALLET_POS As String
    Public Screen_W, Screen_H As Integer
    ''' <summary>
    ''' Raises ThreadComplete, which iWatchEventHandler handles.
    ''' </summary>
    Public WithEvents iWatch As Watch
    Public cInterval As Microsoft.VisualBasic.DateInterval

    Public userRoot As String
    Public subkey As String
    Public keyOptions As String
    Public PDF_Printer As Boolean
    Public PrbFileName As String
    Public LstFileName As String
    Public ComputerName As String
    Public CMM_RES As String
    Public CMM_CMD As String
    Public CMM_ACK As String
    Public CMM_END As String
    Public MY_CMM_OFF As String
    Public MY_CMM_CMD As String
    Public MY_CMM_END As String
    Public MY_CMM_OUT As String
    Public WaitingLoopIsActive As Boolean

    Public AppEXCEL As Excel.Application
    Public REZULTATE As Excel.Workbook
    Public PAGINA_NOUA As Excel.Worksheet
    Public PalletLocationsNo As Short
    Public PartOffNo As Short
    Public WKP_LOC() As Short
    Public AllData As String
    Public CWords() As String
    Public Time_Out As Short
    Public TimeOut_Timer_Time As Short
    Public InCount As Short
    Public PALLET_SN() As String

    Public DecimalPlaces As Integer

    Public ActiveOption As Short 'undefined
    Public FIRST_CALL As Boolean
    Public NowWeStart As Boolean
    Public Check_SIM_Flag As Boolean
    Public SkipXLS As Boolean
    Public SkipDOC As Boolean
    Public SkipPDF As Boolean
    ' INDEX PARA COMANDA PCDMIS
    Public IDX_MEAF, IDX_ALGN, IDX_FIXT, IDX_OFFS, IDX_QUAL As Integer
    Public ICUT, IPNTS, IFlag, ICORR As Double
    Public SEQ_NAME, SEQ_END As String
    Public PAGE_NAME As String
    Public ERRFILE As Short
    Public OffsetsFile As String

    Public EXCEL_FILE_F As String
    Public EXCEL_FILE_Q As String
    Public MESS_FILE_F As String
    Public MESS_FILE_PDF As String
    Public bEXCEL_FILE_F As String
    Public bEXCEL_FILE_Q As String
    Public bMESS_FILE_F As String
    Public bMESS_FILE_PDF As String
    Public MESSAGE_FILE As String
    Public PRG_DRIVE As String

    Public TextHandle As Integer
    Public TextCount, LangOff As Short

    'Language
    Public ACT_LANG As String
    Public NEW_LANG As String
    Public LICENSED, IsSpace As Boolean

    Public SELECTED_DIR As String
    Public SELECTED_FILE As String
    Public INPUT_DIR As String
    Public CUSTOMER As Parameters
    Public FLAG As ALL_FLAGS

    Public PART_STATUS As String
    Public PRODUCT_ID, IDENT_NO, DUPLO_NO, TOOL_NO, SERIAL_NO, PROG_NO, PART_ID As String
    ''' <summary>
    ''' Grows by the timer's interval in milliseconds on each call of Timer_Timeout_Timer.
    ''' </summary>
    Public TimOut_Timer_Time As Short

    Friend MyWatch As Stopwatch
    Public START_TIME, END_TIME, ALL_TIME As Date
    Public EXDIR, EDMDIR, PDFDIR As String
    Public ERR_MSG As String

    Public ActualAlignFile As String

    Public LeftPos As Short

    Public PCDMIS_Folder As String
    Public RadVAL As Double
    Public ZVAL, XVAL, YVAL, AngVAL, SpaltVAL As Double

    ''' <summary>
    ''' The PC-DMIS application used by every routine here that opens a part program; HOME,
    ''' UPDATE_HOME, SET_REF, CHECK_REF and GetHomeCMM call Quit on it when they finish.
    ''' </summary>
    Public APP_PCDMIS As PCDLRN.Application
    Public PCD_PARTS As PCDLRN.PartPrograms
    Public PCD_PART As PCDLRN.PartProgram
    ''' <summary>
    ''' Shared cursor: GET_CMD_ID, GetProbeFileName and GET_PRB_CMD_ID leave it on the last command
    ''' they visited, and the calling routines then read or edit that object.
    ''' </summary>
    Public PCD_CMD As PCDLRN.Command
    Public PCD_CMDS As PCDLRN.Commands
    Public RegistrySettings As [RegistrySettings]
    Public RegSet As [RegistrySetting]
    Public PKT_DATA As PCDLRN.PointData
    Public CMMObject As Machine
    Public DIMENSIONS As PCDLRN.DimensionCmd
    Public DisplayPrecision As PCDLRN.ModalCmd
    Public PCD_MSG As PCDLRN.DimensionCmd
    Public PCDMIS_activ, CMM_activ As Integer
    ''' <summary>
    ''' One-based index into PCD_CMDS set by the search routines; callers add 1 to reach the command
    ''' right after a found one. When a search finds nothing it is left equal to the command count.
    ''' </summary>
    Public CMD_INDEX As Short
    Public CMM_NAME As String
    Public CMM_RESPONSE As RESPONSE
    Public HEADERIN As FLOW_IN
    Public Obj_Messung As My_Mess_Typ
    Public CmdSequence As MySequence
    Public ChuckPartProgram As String
    Public ChuckPartProgram1 As String
    Public ChuckPartProgram2 As String
    Public PART_TYP As Short
    Public MeasType As String
    Public LOG_DEBUG As Boolean

    Public str_dummy As String

    Public FileName As String

    Public Msg As String

    Public CRLF As String

    Public ifile As Short

    ''' <summary>
    ''' Also serves as the loop counter in EnableAllOptions.
    ''' </summary>
    Public I As Short

    Public MyText(20) As String
    Public Set_List(19) As String
    Public LangList(19) As String
    Public EingabeText(30) As String
    Public EACH_CUT(30) As Short
    Public RGDCUT(30) As Short
    Public Msgs(1000) As String

    ''' <summary>
    ''' Reopens both shared log files. DEBUG.DAT in TEMP is appended to, while SYSTEM.LOG is opened
    ''' for Output, which empties it on every call. Each file number is closed first, since FileOpen
    ''' raises an error for a number that is still open. The first debug line begins with whatever
    ''' Msg held on entry. FileStatus may replace Msg with its not-found text and show it on the
    ''' form before SYSTEM.LOG is created.
    ''' </summary>
    Public Sub OPEN_COMMON_FILES()
        FileClose(dbfile)
        FileName = ROOT_DIR & "TEMP\DEBUG.DAT"
        FileOpen(dbfile, FileName, OpenMode.Append, OpenAccess.Write)
        PrintLine(dbfile, Msg & " opened: " & FileName)
        FileClose(logsystemfile)
        FileName = ROOT_DIR & "TEMP\SYSTEM.LOG"
        Msg = "License_function"
        ifile = FileStatus(FileName, Msg)
        FileOpen(logsystemfile, FileName, OpenMode.Output)
    End Sub
    ''' <summary>
    ''' Scans PCD_CMDS from index 1 and stops on the first command whose ID equals Text, leaving
    ''' CMD_INDEX and PCD_CMD on it and returning True. Example: with IDs A, PARAM, B and Text
    ''' PARAM, the loop stops with CMD_INDEX 2. With no match it returns False, CMD_INDEX equals the
    ''' command count and PCD_CMD is the last command.
    ''' </summary>
    Public Function GET_CMD_ID(ByRef Text As String) As Boolean
        Dim MAX_ID As Short
        GET_CMD_ID = 0
        MAX_ID = PCD_CMDS.Count()
        CMD_INDEX = 0
        While CMD_INDEX < MAX_ID
            CMD_INDEX = CMD_INDEX + 1
            PCD_CMD = PCD_CMDS.Item(CMD_INDEX)
            If PCD_CMD.ID = Text Then
                GET_CMD_ID = True
                Exit While
            End If
        End While
    End Function
    ''' <summary>
    ''' Walks every command, leaving PCD_CMD on the last one and CMD_INDEX equal to the count; with
    ''' an empty list CMD_INDEX stays 0 and PCD_CMD keeps its earlier value.
    ''' </summary>
    Public Sub GET_CMD_TEXT()
        Dim MAX_ID As Short
        MAX_ID = PCD_CMDS.Count()
        CMD_INDEX = 0
        While CMD_INDEX < MAX_ID
            CMD_INDEX = CMD_INDEX + 1
            PCD_CMD = PCD_CMDS.Item(CMD_INDEX)
        End While
    End Sub
    ''' <summary>
    ''' Blocks the calling thread for the given number of milliseconds; the waiting loops call
    ''' DoEvents before each pause so the form still repaints.
    ''' </summary>
    Public Sub Sleep(ByVal TimeSpan As Integer)
        System.Threading.Thread.Sleep(TimeSpan)

    End Sub


    ''' <summary>
    ''' Reads one key=value line and splits it at the first equals sign. The text before it goes
    ''' back through EingabeText and the text after it is the return value. Blank lines and lines
    ''' starting with a semicolon give two empty strings. A line without an equals sign is logged to
    ''' the debug file with a beep and also gives two empty strings. Nothing is trimmed, so "A = B"
    ''' yields "A " and " B".
    ''' </summary>
    Public Function sLESE_WERT(ByRef EingabeText As String) As String
        Dim EingabeZeile As String
        Dim EingabeZeileBefore As String = "", EingabeZeileAfter As String = ""
        Dim EinzelBefehl As String
        Dim SP_Index As Integer
        ' File number 1 must already be open for input; LineInput raises an error once the end of
        ' that file has been passed.
        EingabeZeile = LineInput(1)
        EingabeText = ""
        sLESE_WERT = ""
        If Len(EingabeZeile) < 1 Then
            Exit Function
        End If
        If InStr(1, EingabeZeile, ";", CompareMethod.Text) = 1 Then
            Exit Function
        End If
        SP_Index = InStr(1, EingabeZeile, "=")
        Select Case SP_Index
            Case 0
                EinzelBefehl = "not two words: " & EingabeZeile
                PrintLine(dbfile, EinzelBefehl)
                Beep()
            Case Else
                ' Example: in "FOLDER=C:\X=1" the first equals sign is at position 7, giving
                ' "FOLDER" before it and "C:\X=1" after it; later equals signs stay in the value.
                EingabeZeileBefore = Left(EingabeZeile, SP_Index - 1)
                EingabeZeileAfter = Right(EingabeZeile, Len(EingabeZeile) - SP_Index)
                EinzelBefehl = EingabeZeileBefore & "  =  " & EingabeZeileAfter
                PrintLine(dbfile, " gelesen: " & EinzelBefehl)
        End Select

Continue_here:
        sLESE_WERT = EingabeZeileAfter
        EingabeText = EingabeZeileBefore
    End Function

    ''' <summary>
    ''' Looks up one timestamp of an existing file. File_lookfor 1 gives the creation time, 2 the
    ''' last write time and 3 the last access time, written as text into File_INFO. 9 shows all
    ''' three in a message box and leaves File_INFO as it was, as does any other code. The result is
    ''' False only when the file does not exist.
    ''' </summary>
    Public Function ShowFileInfo(ByRef filespec As String, ByRef File_INFO As String, ByRef File_lookfor As Integer) As Boolean
        Dim MSG As String
        ShowFileInfo = True
        MSG = filespec & "  "
        If chk_if_exists(filespec) Then
            With My.Computer.FileSystem.GetFileInfo(filespec)
                Select Case File_lookfor
                    Case 1
                        MSG = MSG & EDM_Languages.LANG(30)
                        File_INFO = .CreationTime.ToString
                    Case 2
                        MSG = MSG & EDM_Languages.LANG(32)
                        File_INFO = .LastWriteTime.ToString
                    Case 3
                        MSG = MSG & EDM_Languages.LANG(31)
                        File_INFO = .LastAccessTime.ToString
                    Case 9 ' ---- file info panel :
                        MSG = MSG & vbCrLf
                        MSG = MSG & EDM_Languages.LANG(30) & .CreationTime & vbCrLf
                        MSG = MSG & EDM_Languages.LANG(31) & .LastAccessTime & vbCrLf
                        MSG = MSG & EDM_Languages.LANG(32) & .LastWriteTime
                        MsgBox(MSG, 0 + 0, EDM_Languages.LANG(33))
                End Select
                MSG = MSG & File_INFO
            End With
        Else
            ShowFileInfo = False
        End If
    End Function

    ''' <summary>
    ''' Copies with overwrite and only then deletes the source, so a failing copy throws before
    ''' anything is deleted and the original stays in place. An existing NewFile is replaced. Each
    ''' completed rename is logged to the debug file.
    ''' </summary>
    Public Function RenameFile(ByRef OldFile As String, ByRef NewFile As String) As Boolean
        IO.File.Copy(OldFile, NewFile, True)
        IO.File.Delete(OldFile)
        Msg = OldFile & " has been renamed as " & NewFile
        PrintLine(dbfile, Msg)
    End Function
    ''' <summary>
    ''' An existing NewFile is overwritten; a missing OldFile makes IO.File.Copy throw to the
    ''' caller.
    ''' </summary>
    Public Function CopyFile(ByVal OldFile As String, ByVal NewFile As String) As Boolean
        IO.File.Copy(OldFile, NewFile, True)
    End Function
    ''' <summary>
    ''' Deletes only when the file exists, so a missing name raises no error.
    ''' </summary>
    Public Function DeleteFile(ByVal FileName As String) As Boolean
        If IO.File.Exists(FileName) Then
            IO.File.Delete(FileName)
        End If
    End Function
    Public Function IfFolderExists(ByRef Mydir As String) As Boolean
        If IO.Directory.Exists(Mydir) Then
            Return True
        Else
            Return False
        End If
    End Function
    Public Function chk_if_exists(ByVal FILENAME As String) As Boolean
        If My.Computer.FileSystem.FileExists(FILENAME) Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Returns the file of the first load-probe command in PCD_CMDS, or an empty name when there
    ''' is none. The value is read in Finally, from whatever PCD_CMD holds when the loop ends.
    ''' </summary>
    Public Function GetProbeFileName() As String
        ' An empty command list skips the loop, so the Finally test looks at whatever PCD_CMD held
        ' before the call.
        Try
            Dim MAX_ID As Integer = PCD_CMDS.Count
            CMD_INDEX = 0
            GetProbeFileName = ""
            While CMD_INDEX < MAX_ID
                CMD_INDEX = CMD_INDEX + 1
                PCD_CMD = PCD_CMDS.Item(CMD_INDEX)
                If PCD_CMD.IsLoadProbe Then Exit While
            End While
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            If PCD_CMD IsNot Nothing AndAlso PCD_CMD.IsLoadProbe Then GetProbeFileName = PCD_CMD.LoadProbeCommand.filename
        End Try
    End Function
    ''' <summary>
    ''' Writes MyProbeFile into the files field of the command that follows the PROBE command and
    ''' redraws it; GET_PRB_CMD_ID locates that PROBE command or creates it. Returns True only when
    ''' every step succeeds. Any error is shown, logged to the debug file and gives False.
    ''' </summary>
    Public Function InsertProbeFile(ByVal MyProbeFile As String) As Boolean
        Try
            InsertProbeFile = False
            GET_PRB_CMD_ID()
            ' The file name goes into the command just after the one GET_PRB_CMD_ID stopped on.
            PCD_CMD = PCD_CMDS.Item(CMD_INDEX + 1)
            PCD_CMD.PutText(MyProbeFile, PCDLRN.ENUM_FIELD_TYPES.FIELD_TYPE_ALIGN_SETUP_files, 0)
            PCD_CMD.ReDraw()
            InsertProbeFile = True
        Catch ex As Exception
            Msg = ex.Message & "  " & ex.InnerException?.ToString
            MsgBox(Msg)
            PrintLine(dbfile, Msg)
        Finally
        End Try
    End Function
    ''' <summary>
    ''' Leaves CMD_INDEX and PCD_CMD on the first command with ID PROBE. If there is none, the first
    ''' load-probe command leads to a new probe-type command named PROBE. If neither kind exists,
    ''' CMD_INDEX ends at the command count and nothing is added. Errors show a localized message
    ''' and are not passed to the caller.
    ''' </summary>
    Public Sub GET_PRB_CMD_ID()
        Dim MAX_ID As Integer
        Try
888:        MAX_ID = PCD_CMDS.Count()
            PrintLine(dbfile, "GET_PRB_CMD_ID - CommandCount " & Str(MAX_ID))
            CMD_INDEX = 0
            While CMD_INDEX < MAX_ID
                CMD_INDEX = CMD_INDEX + 1
                PCD_CMD = PCD_CMDS.Item(CMD_INDEX)
                PrintLine(dbfile, "GET_PRB_CMD_ID - Object created : PCD_Cmd " & Str(CMD_INDEX))
                If PCD_CMD.ID = "PROBE" Then
                    Exit Sub
                End If
            End While
            CMD_INDEX = 0
            While CMD_INDEX < MAX_ID
                CMD_INDEX = CMD_INDEX + 1
                PCD_CMD = PCD_CMDS.Item(CMD_INDEX)
                If PCD_CMD.IsLoadProbe Then
                    CMD_INDEX = CMD_INDEX - 1
                    PCD_CMD = PCD_CMDS.Add(PCDLRN.OBTYPE.OB_TYPE_PROBE, True)
                    PCD_CMD.Marked = True
                    PCD_CMD.PutText("PROBE", PCDLRN.ENUM_FIELD_TYPES.FIELD_TYPE_ALIGN_SETUP_Name, 0)
                    ' Jumping back to the count recounts the commands, since the Add changed the
                    ' total, and the scan restarts from index 1 with the new command in the list.
                    GoTo 888
                End If
            End While
Exit_Here:
        Catch ex As Exception
            MsgBox(EDM_Languages.LANG(533), MsgBoxStyle.Exclamation, EDM_Languages.LANG(534))
        End Try
    End Sub
    ''' <summary>
    ''' Runs the CMM update program with the probe of the current measurement program. The program
    ''' at Obj_Messung.Prg_Full is opened only to read its load-probe file name and closed again.
    ''' Then STANDARD\CMM_UPDATE.PRG gets that probe file, the standard parameters and
    ''' CMM_GAUGE_DIAM and SPHTOL from the settings after its INSERT command, and is executed. After
    ''' PC-DMIS quits, the sphere coordinates are read back from Customer\CMM_SPHERE.DAT into
    ''' CUSTOMER.
    ''' </summary>
    Public Sub CHECK_REF()
        MainPage.ProgramNameText.Text = Obj_Messung.Prg_Full
        If DetectPCDMIS() = False Then Exit Sub
        ' Waits until PC-DMIS has no part program open, polling every 50 ms and pumping window
        ' messages so the form stays responsive; the loop has no time limit.
        While APP_PCDMIS.PartPrograms.Count <> 0
            System.Windows.Forms.Application.DoEvents()
            Sleep(50)
        End While
        PCD_PARTS = APP_PCDMIS.PartPrograms
        PCD_PART = PCD_PARTS.Open(Obj_Messung.Prg_Full, CMM_NAME)
        PCD_CMDS = PCD_PART.Commands
        Dim ProbeFile As String = GetProbeFileName
        PCD_PART.Close()
        DEL_OBJECTS()
        Dim CmmUpdate As String = ROOT_DIR & "STANDARD\CMM_UPDATE.PRG"
        MainPage.ProgramNameText.Text = CmmUpdate
        If DetectPCDMIS() = False Then Exit Sub
        While APP_PCDMIS.PartPrograms.Count <> 0
            System.Windows.Forms.Application.DoEvents()
            Sleep(50)
        End While
        PCD_PARTS = APP_PCDMIS.PartPrograms
        PCD_PART = PCD_PARTS.Open(CmmUpdate, CMM_NAME)
        PCD_CMDS = PCD_PART.Commands
        showPCDMIS()
        InsertProbeFile(ProbeFile)
        InsertParameters()
        Dim iCmd As String = "INSERT"
        ' GET_CMD_ID places CMD_INDEX on the INSERT command, and the Remove calls act on the
        ' command right after it.
        GET_CMD_ID(iCmd)
        PCD_CMD = PCD_CMDS.Item(CMD_INDEX + 1)
        PCD_CMD.Remove()
        PCD_CMD.Remove()
        PCD_CMD.ReDraw()

        ' INSERT is looked up again after the removals so CMD_INDEX matches the changed list, and
        ' the following Add calls insert after it.
        iCmd = "INSERT"
        GET_CMD_ID(iCmd)
        PCD_CMD = PCD_CMDS.Item(CMD_INDEX)
        PCD_CMDS.InsertionPointAfter(PCD_CMD)

        ' Each parameter comment takes its name in the functions_4 field and its value in the
        ' functions_7 field; here the value is the setting text as stored.
        PCD_CMD = PCD_CMDS.Add(PCDLRN.OBTYPE.OB_TYPE_PARAMETER_COMMENT, True)
        PCD_CMD.PutText("CMM_GAUGE_DIAM", PCDLRN.ENUM_FIELD_TYPES.FIELD_TYPE_MATH_functions_4, 0)
        PCD_CMD.PutText(My.Settings.SPHERE_DIAM, PCDLRN.ENUM_FIELD_TYPES.FIELD_TYPE_MATH_functions_7, 0)
        PCD_CMD.ReDraw()

        PCD_CMD = PCD_CMDS.Add(PCDLRN.OBTYPE.OB_TYPE_PARAMETER_COMMENT, True)
        PCD_CMD.PutText("SPHTOL", PCDLRN.ENUM_FIELD_TYPES.FIELD_TYPE_MATH_functions_4, 0)
        PCD_CMD.PutText(My.Settings.SPHERE_TOLERANCE, PCDLRN.ENUM_FIELD_TYPES.FIELD_TYPE_MATH_functions_7, 0)
        PCD_CMD.ReDraw()

        ' MarkAll(True) marks every command for execution before Execute runs the program.
        PCD_CMDS.MarkAll(True)
        PCD_PART.Execute()
        PCD_PART.Close()
        DEL_OBJECTS()
        APP_PCDMIS.Quit()

        Dim MyFile As String = ROOT_DIR & "Customer\CMM_SPHERE.DAT"
        AllData = GetFileContents(MyFile, "")
        ' The file is split on carriage returns and elements 1 to 3 become X, Y and Z, with
        ' element 0 skipped. Example: lines R, 10.5, -2 and 30 give CMMX 10.5, CMMY -2 and CMMZ
        ' 30. A file with fewer than four parts makes the indexing throw, and the strings are
        ' converted to Double on assignment.
        CWords = Split(AllData, vbCr)
        CUSTOMER.CMMX = CWords(1)
        CUSTOMER.CMMY = CWords(2)
        CUSTOMER.CMMZ = CWords(3)

    End Sub

    ''' <summary>
    ''' Runs STANDARD\CMM_SPHERE.PRG with the current reference sphere position. The parameters are
    ''' inserted and five Remove calls act on the command after INSERT. CMMX, CMMY, CMMZ,
    ''' CMM_GAUGE_DIAM and SPHTOL are then added after INSERT and the whole program is executed.
    ''' After PC-DMIS quits, CUSTOMER\CMM_SPHERE.DAT is read back into CUSTOMER.CMMX to CMMZ, or an
    ''' error box names the missing file.
    ''' </summary>
    Public Sub SET_REF()
        Dim CmmSphere As String = ROOT_DIR & "STANDARD\CMM_SPHERE.PRG"
        MainPage.ProgramNameText.Text = CmmSphere
        If DetectPCDMIS() = False Then Exit Sub
        While APP_PCDMIS.PartPrograms.Count <> 0
            System.Windows.Forms.Application.DoEvents()
            Sleep(50)
        End While
        PCD_PARTS = APP_PCDMIS.PartPrograms
        PCD_PART = PCD_PARTS.Open(CmmSphere, CMM_NAME)
        PCD_CMDS = PCD_PART.Commands
        showPCDMIS()
        InsertParameters()

        Dim iCmd As String = "INSERT"
        GET_CMD_ID(iCmd)
        PCD_CMD = PCD_CMDS.Item(CMD_INDEX + 1)
        PCD_CMD.Remove()
        PCD_CMD.Remove()
        PCD_CMD.Remove()
        PCD_CMD.Remove()
        PCD_CMD.Remove()
        PCD_CMD.ReDraw()

        iCmd = "INSERT"
        GET_CMD_ID(iCmd)
        PCD_CMD = PCD_CMDS.Item(CMD_INDEX)
        PCD_CMDS.InsertionPointAfter(PCD_CMD)

        PCD_CMD = PCD_CMDS.Add(PCDLRN.OBTYPE.OB_TYPE_PARAMETER_COMMENT, True)
        PCD_CMD.PutText("CMMX", PCDLRN.ENUM_FIELD_TYPES.FIELD_TYPE_MATH_functions_4, 0)
        ' The "####.000" pattern fixes three decimals, prints no leading zero and uses the current
        ' culture's decimal separator. For example, 123.4567 becomes "123.457", -12.3 becomes
        ' "-12.300" and 0.5 becomes ".500".
        PCD_CMD.PutText(Format(CUSTOMER.CMMX, "####.000"), PCDLRN.ENUM_FIELD_TYPES.FIELD_TYPE_MATH_functions_7, 0)
        PCD_CMD.ReDraw()

        PCD_CMD = PCD_CMDS.Add(PCDLRN.OBTYPE.OB_TYPE_PARAMETER_COMMENT, True)
        PCD_CMD.PutText("CMMY", PCDLRN.ENUM_FIELD_TYPES.FIELD_TYPE_MATH_functions_4, 0)
        PCD_CMD.PutText(Format(CUSTOMER.CMMY, "####.000"), PCDLRN.ENUM_FIELD_TYPES.FIELD_TYPE_MATH_functions_7, 0)
        PCD_CMD.ReDraw()

        PCD_CMD = PCD_CMDS.Add(PCDLRN.OBTYPE.OB_TYPE_PARAMETER_COMMENT, True)
        PCD_CMD.PutText("CMMZ", PCDLRN.ENUM_FIELD_TYPES.FIELD_TYPE_MATH_functions_4, 0)
        PCD_CMD.PutText(Format(CUSTOMER.CMMZ, "####.000"), PCDLRN.ENUM_FIELD_TYPES.FIELD_TYPE_MATH_functions_7, 0)
        PCD_CMD.ReDraw()

        PCD_CMD = PCD_CMDS.Add(PCDLRN.OBTYPE.OB_TYPE_PARAMETER_COMMENT, True)
        PCD_CMD.PutText("CMM_GAUGE_DIAM", PCDLRN.ENUM_FIELD_TYPES.FIELD_TYPE_MATH_functions_4, 0)
        PCD_CMD.PutText(My.Settings.SPHERE_DIAM, PCDLRN.ENUM_FIELD_TYPES.FIELD_TYPE_MATH_functions_7, 0)
        PCD_CMD.ReDraw()

        PCD_CMD = PCD_CMDS.Add(PCDLRN.OBTYPE.OB_TYPE_PARAMETER_COMMENT, True)
        PCD_CMD.PutText("SPHTOL", PCDLRN.ENUM_FIELD_TYPES.FIELD_TYPE_MATH_functions_4, 0)
        PCD_CMD.PutText(My.Settings.SPHERE_TOLERANCE, PCDLRN.ENUM_FIELD_TYPES.FIELD_TYPE_MATH_functions_7, 0)
        PCD_CMD.ReDraw()

        PCD_CMDS.MarkAll(True)
        PCD_PART.Execute()
        DEL_OBJECTS()
        APP_PCDMIS.Quit()
        Dim MyFile As String = ROOT_DIR & "CUSTOMER\CMM_SPHERE.DAT"
        If chk_if_exists(MyFile) Then

            AllData = GetFileContents(MyFile, "")
            CWords = Split(AllData, vbCr)
            CUSTOMER.CMMX = CWords(1)
            CUSTOMER.CMMY = CWords(2)
            CUSTOMER.CMMZ = CWords(3)
        Else
            clsTopMostMessageBox.Show(EDM_Languages.LANG(9503), MyFile & " not found!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
    ''' <summary>
    ''' Writes the stored home position into STANDARD\HOME_ParkingBridge.PRG. Three Remove calls act
    ''' on the command after PARAM, and HOME_X, HOME_Y and HOME_Z are added after PARAM with three
    ''' decimals.
    ''' </summary>
    Public Sub UPDATE_HOME()
        Dim HomeBasePrg As String = ROOT_DIR & "STANDARD\HOME_ParkingBridge.PRG"
        MainPage.ProgramNameText.Text = HomeBasePrg
        If DetectPCDMIS() = False Then Exit Sub

        While APP_PCDMIS.PartPrograms.Count <> 0
            System.Windows.Forms.Application.DoEvents()
            Sleep(50)
        End While
        PCD_PARTS = APP_PCDMIS.PartPrograms
        PCD_PART = PCD_PARTS.Open(HomeBasePrg, CMM_NAME)
        PCD_CMDS = PCD_PART.Commands
        showPCDMIS()
        Dim iCmd As String = "PARAM"
        GET_CMD_ID(iCmd)
        PCD_CMD = PCD_CMDS.Item(CMD_INDEX + 1)
        PCD_CMD.Remove()
        PCD_CMD.Remove()
        PCD_CMD.Remove()
        PCD_CMD.ReDraw()

        iCmd = "PARAM"
        GET_CMD_ID(iCmd)
        PCD_CMD = PCD_CMDS.Item(CMD_INDEX)
        PCD_CMDS.InsertionPointAfter(PCD_CMD)

        PCD_CMD = PCD_CMDS.Add(PCDLRN.OBTYPE.OB_TYPE_PARAMETER_COMMENT, True)
        PCD_CMD.PutText("HOME_X", PCDLRN.ENUM_FIELD_TYPES.FIELD_TYPE_MATH_functions_4, 0)
        PCD_CMD.PutText(Format(CUSTOMER.HOME_X, "####.000"), PCDLRN.ENUM_FIELD_TYPES.FIELD_TYPE_MATH_functions_7, 0)
        PCD_CMD.ReDraw()

        PCD_CMD = PCD_CMDS.Add(PCDLRN.OBTYPE.OB_TYPE_PARAMETER_COMMENT, True)
        PCD_CMD.PutText("HOME_Y", PCDLRN.ENUM_FIELD_TYPES.FIELD_TYPE_MATH_functions_4, 0)
        PCD_CMD.PutText(Format(CUSTOMER.HOME_Y, "####.000"), PCDLRN.ENUM_FIELD_TYPES.FIELD_TYPE_MATH_functions_7, 0)
        PCD_CMD.ReDraw()

        PCD_CMD = PCD_CMDS.Add(PCDLRN.OBTYPE.OB_TYPE_PARAMETER_COMMENT, True)
        PCD_CMD.PutText("HOME_Z", PCDLRN.ENUM_FIELD_TYPES.FIELD_TYPE_MATH_functions_4, 0)
        PCD_CMD.PutText(Format(CUSTOMER.HOME_Z, "####.000"), PCDLRN.ENUM_FIELD_TYPES.FIELD_TYPE_MATH_functions_7, 0)
        PCD_CMD.ReDraw()

        ' The program is closed here without being executed.
        PCD_PART.Close()
        DEL_OBJECTS()
        APP_PCDMIS.Quit()
    End Sub

    ''' <summary>
    ''' Both windows follow the PCD_AlwaysVisible setting; a reference that is Nothing is skipped.
    ''' </summary>
    Public Sub showPCDMIS()
        If APP_PCDMIS IsNot Nothing Then APP_PCDMIS.Visible = My.Settings.PCD_AlwaysVisible
        If PCD_PART IsNot Nothing Then PCD_PART.Visible = My.Settings.PCD_AlwaysVisible
    End Sub

    ''' <summary>
    ''' Executes the table or bridge home program, chosen by DefPark. When DefPark is False, the
    ''' PARKPNT command of the table program supplies X, Y and Z after the run. These go to XVAL,
    ''' YVAL, ZVAL and to CUSTOMER.HOME_X to HOME_Z, where UPDATE_HOME and UpdateCmmConfig read
    ''' them.
    ''' </summary>
    Public Sub HOME()
        If DetectPCDMIS() = False Then Exit Sub
        Dim HomeBasePrg As String
        If Not My.Settings.DefPark Then
            HomeBasePrg = ROOT_DIR & "STANDARD\HOME_ParkingTable.PRG"
        Else
            HomeBasePrg = ROOT_DIR & "STANDARD\HOME_ParkingBridge.PRG"
        End If
        MainPage.ProgramNameText.Text = HomeBasePrg
        While APP_PCDMIS.PartPrograms.Count <> 0
            System.Windows.Forms.Application.DoEvents()
            Sleep(50)
        End While
        PCD_PARTS = APP_PCDMIS.PartPrograms
        PCD_PART = PCD_PARTS.Open(HomeBasePrg, CMM_NAME)
        showPCDMIS()
        PCD_CMDS = PCD_PART.Commands
        PCD_CMDS.MarkAll(True)
        PCD_PART.Execute()
        If Not My.Settings.DefPark Then
            Dim iCmd As String = "PARKPNT"
            GET_CMD_ID(iCmd)
            PCD_CMD = PCD_CMDS.Item(CMD_INDEX)
            XVAL = PCD_CMD.GetText(PCDLRN.ENUM_FIELD_TYPES.FIELD_TYPE_ALIGN_SETUP_ABC1A_X, 0)
            YVAL = PCD_CMD.GetText(PCDLRN.ENUM_FIELD_TYPES.FIELD_TYPE_ALIGN_SETUP_ABC1A_Y, 0)
            ZVAL = PCD_CMD.GetText(PCDLRN.ENUM_FIELD_TYPES.FIELD_TYPE_ALIGN_SETUP_ABC1A_Z, 0)
            CUSTOMER.HOME_X = XVAL
            CUSTOMER.HOME_Y = YVAL
            CUSTOMER.HOME_Z = ZVAL
        End If
        PCD_PART.Close()
        DEL_OBJECTS()
        APP_PCDMIS.Quit()
    End Sub
    ''' <summary>
    ''' Executes STANDARD\GET_HOME_POSITION.PRG and copies the X, Y and Z text of its ACTCMM command
    ''' into XVAL, YVAL and ZVAL. Unlike HOME it neither checks nor waits for PC-DMIS, so APP_PCDMIS
    ''' must already be set and free. It returns True once the values are read, and any error goes
    ''' to the caller.
    ''' </summary>
    Public Function GetHomeCMM() As Boolean
        GetHomeCMM = False
        Dim GetHomePrg As String = ROOT_DIR & "STANDARD\GET_HOME_POSITION.PRG"
        PCD_PARTS = APP_PCDMIS.PartPrograms
        PCD_PART = PCD_PARTS.Open(GetHomePrg, CMM_NAME)
        PCD_CMDS = PCD_PART.Commands
        PCD_CMDS.MarkAll(True)
        PCD_PART.Execute()
        Dim iCmd As String = "ACTCMM"
        GET_CMD_ID(iCmd)
        PCD_CMD = PCD_CMDS.Item(CMD_INDEX)
        Dim ZSTR As String = PCD_CMD.GetExpression(PCDLRN.ENUM_FIELD_TYPES.FIELD_TYPE_ALIGN_SETUP_ABC1A_Z, 0)
        XVAL = PCD_CMD.GetText(PCDLRN.ENUM_FIELD_TYPES.FIELD_TYPE_ALIGN_SETUP_ABC1A_X, 0)
        YVAL = PCD_CMD.GetText(PCDLRN.ENUM_FIELD_TYPES.FIELD_TYPE_ALIGN_SETUP_ABC1A_Y, 0)
        ZVAL = PCD_CMD.GetText(PCDLRN.ENUM_FIELD_TYPES.FIELD_TYPE_ALIGN_SETUP_ABC1A_Z, 0)
        GetHomeCMM = True
        PCD_PART.Close()
        DEL_OBJECTS()
        APP_PCDMIS.Quit()
    End Function
    ''' <summary>
    ''' Drops the module's references to the part program and its commands. Most callers close the
    ''' part program before this and quit PC-DMIS after it.
    ''' </summary>
    Public Sub DEL_OBJECTS()
        PCD_PARTS = Nothing
        PCD_PART = Nothing
        PCD_CMDS = Nothing
        PCD_CMD = Nothing
        PKT_DATA = Nothing
    End Sub

    ''' <summary>
    ''' Returns the file name without its folder and without everything from its first dot, for
    ''' example "part" for "C:\P\part.v2.PRG". It returns "MISSING" when the file does not exist,
    ''' which includes the empty default.
    ''' </summary>
    Public Function GetShortFileName(Optional ByVal MyFile As String = "") As String
        If chk_if_exists(MyFile) Then
            Dim MyFullFile As String = Trim(MyFile)
            Dim MyParts() As String = Split(MyFullFile, "\")
            Dim MyPartsLenght As Integer = MyParts.Length
            Dim MyShortFile As String = MyParts(MyPartsLenght - 1)
            ReDim MyParts(0)
            MyParts = Split(MyShortFile, ".")
            GetShortFileName = MyParts(0)
        Else
            GetShortFileName = "MISSING"
        End If

    End Function

    ''' <summary>
    ''' Adds the timer's Interval, in milliseconds, to TimOut_Timer_Time on each tick. The counter
    ''' is a Short, so past 32767 the addition overflows; On Error Resume Next swallows that and the
    ''' value stays where it was.
    ''' </summary>
    Public Sub Timer_Timeout_Timer()
        ' Event begins on Form Timer_Timeout.
        On Error Resume Next
        TimOut_Timer_Time = TimOut_Timer_Time + MainPage.Timer_Timeout.Interval

    End Sub

    ''' <summary>
    ''' Returns 1 when the file exists and 0 otherwise. On 0, the ByRef Msg is replaced by the path
    ''' plus LANG(56), and that text is shown in the form's ERRORS label.
    ''' </summary>
    Public Function FileStatus(ByRef filespec As String, ByRef Msg As String) As Integer
        If chk_if_exists(filespec) Then
            FileStatus = 1
        Else
            FileStatus = 0
            Msg = filespec & LANG(56)
            MainPage.ERRORS.Text = Msg
        End If
    End Function

    ''' <summary>
    ''' Opens an existing workbook in a new, visible, maximized Excel instance after CloseExcel.
    ''' Only the local references are dropped afterwards, so Excel stays open for the user. A
    ''' missing file shows a localized message, and the cursor returns to the arrow on both paths.
    ''' </summary>
    Public Sub CHECK_EXCEL_FILE(ByRef EXCEL_FILE_NAME As String)
        Dim Xlapp As Excel.Application
        Dim Xlbook As Excel.Workbook
        MainPage.Cursor = Cursors.WaitCursor
        If chk_if_exists(EXCEL_FILE_NAME) = False Then
            MsgBox(EDM_Languages.LANG(9050))
            GoTo EXIT_CHECK_EXCEL
        End If
        CloseExcel()
        Xlapp = CreateObject("EXCEL.Application")
        Xlbook = Xlapp.Workbooks.Open(EXCEL_FILE_NAME)
        Xlbook.Activate()
        Xlapp.Visible = True
        Xlapp.WindowState = Excel.XlWindowState.xlMaximized
        Xlbook = Nothing
        Xlapp = Nothing
EXIT_CHECK_EXCEL:
        MainPage.Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Opens a message document in a visible Word window after CloseWord. An empty name or a
    ''' missing file shows a localized message and does not start Word. Errors while starting Word
    ''' or opening the file jump to No_Application.
    ''' </summary>
    Public Sub CHECK_MESSAGES_FILE(ByRef MESSAGE_FILE_NAME As String)
        Dim MyWord As Word.Application
        Dim iDocument As Word.Document
        If MESSAGE_FILE_NAME = "" Then
            MsgBox(EDM_Languages.LANG(9050))
            MainPage.Cursor = Cursors.Arrow
            Exit Sub

        End If
        MainPage.Cursor = Cursors.WaitCursor
        If chk_if_exists(MESSAGE_FILE_NAME) = False Then
            MsgBox(EDM_Languages.LANG(9050))
            GoTo EXIT_CHECK_MESSAGES_FILE
        End If
        CloseWord()
        On Error GoTo No_Application
        MyWord = CreateObject("WORD.Application")
        iDocument = MyWord.Documents.Open(MESSAGE_FILE_NAME)
        iDocument.Activate()
        MyWord.Visible = True
        MyWord.WindowState = Word.WdWindowState.wdWindowStateNormal
No_Application:
        ' Word is quit when the document did not open, so no hidden Word stays behind.
        If iDocument Is Nothing And Not MyWord Is Nothing Then MyWord.Quit()
        iDocument = Nothing
        MyWord = Nothing
EXIT_CHECK_MESSAGES_FILE:
        MainPage.Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Shows the message in the form's ERRORS label and writes it to both the system log and the
    ''' debug file, which OPEN_COMMON_FILES must have opened.
    ''' </summary>
    Public Sub DISPLAY_MSG(ByRef MESSAGE As String)
        MainPage.ERRORS.Text = MESSAGE
        MainPage.ERRORS.Visible = True
LOG_MESS:
        PrintLine(logsystemfile, MESSAGE)
DBG_MESS:
        PrintLine(dbfile, MESSAGE)
    End Sub
    ''' <summary>
    ''' Appends the text and a line break to MY_CMM_OUT, creating the file when needed. It writes
    ''' UTF-16 when CheckCMD.TypeUnicode is set and ASCII otherwise; ASCII turns characters outside
    ''' its range into question marks. MESSAGE is ByRef, so the caller's variable also gets the line
    ''' break.
    ''' </summary>
    Public Sub PRINT_MSG(ByRef MESSAGE As String)
        MESSAGE = MESSAGE & vbCrLf
        If CheckCMD.TypeUnicode = True Then
            System.IO.File.AppendAllText(MY_CMM_OUT, MESSAGE, System.Text.Encoding.Unicode)
        Else
            System.IO.File.AppendAllText(MY_CMM_OUT, MESSAGE, System.Text.Encoding.ASCII)
        End If
    End Sub

    ''' <summary>
    ''' Writes to the system log whatever LOG_DEBUG says.
    ''' </summary>
    Public Sub LOG_MSG(ByRef MESSAGE As String)
LOG_MESS:
        PrintLine(logsystemfile, MESSAGE)
EXIT_MESSAGE_LOG:
    End Sub
    ''' <summary>
    ''' Writes to the debug file only while LOG_DEBUG is set.
    ''' </summary>
    Public Sub DEBUG_MSG(ByRef MESSAGE As String)

DBG_MESS:
        If LOG_DEBUG Then PrintLine(dbfile, MESSAGE)
End_DBG_MESSAGes:
    End Sub

    ''' <summary>
    ''' Writes the report header for a run. Today's date and time are shown in the form's TIME_ON
    ''' labels, then appended with PROG_NO and PART_ID to MY_CMM_OUT through PRINT_MSG. Setting
    ''' FIRST_CALL to False lets GET_ALL_TIME write the closing lines. With SkipPDF set, Word is
    ''' closed first.
    ''' </summary>
    Public Sub OPEN_MESSAGES()
        Dim PRINT_LINE As String
        Dim OutputFile As String
        If SkipPDF Then
            CloseWord()
            OutputFile = MESS_FILE_F
        Else
            OutputFile = MY_CMM_OUT
        End If

        ' The pattern gives the full weekday name, the abbreviated month, the day and the
        ' four-digit year in the current culture.
        MainPage.TIME_ON(0).Text = Format(Today, "dddd, MMM d yyyy")
        MainPage.TIME_ON(1).Text = Format(TimeOfDay, "HH:mm:ss")
        FIRST_CALL = False
        PRINT_LINE = ""
        PRINT_LINE = PRINT_LINE & vbCrLf & EDM_Languages.LANG(9120) & " " & MainPage.TIME_ON(0).Text & vbCrLf &
            EDM_Languages.LANG(9134) & " " & MainPage.TIME_ON(1).Text & vbCrLf &
            EDM_Languages.LANG(9285) & "  : " & PROG_NO & vbCrLf &
            EDM_Languages.LANG(9290) & "  : " & PART_ID & vbCrLf
        PRINT_MSG(PRINT_LINE)
    End Sub
    ''' <summary>
    ''' Writes the closing lines of the report only when FIRST_CALL is False, as after
    ''' OPEN_MESSAGES, and refreshes the form's date and time labels in every case. END_TIME becomes
    ''' now and ALL_TIME becomes START_TIME plus d_sec.
    ''' </summary>
    Public Sub GET_ALL_TIME(ByVal d_sec As TimeSpan)
        Dim Elapsed As TimeSpan
        Dim OutputFile As String
        If SkipPDF Then
            OutputFile = MESS_FILE_F
        Else
            OutputFile = MY_CMM_OUT
        End If

        ' Only hours, minutes and seconds are kept, so days and fractions drop out: 1 day
        ' 2:03:04.5 prints as 02:03:04.
        Elapsed = New TimeSpan(d_sec.Hours, d_sec.Minutes, d_sec.Seconds)
        If Not FIRST_CALL Then
            FIRST_CALL = False
            cInterval = DateInterval.Second
            END_TIME = Now
            ALL_TIME = Microsoft.VisualBasic.DateAdd(DateInterval.Second, d_sec.TotalSeconds, START_TIME)
            PRINT_MSG("End Time      : " & Format(END_TIME, "HH:mm:ss") & vbCrLf & "Elapsed Time  : " & Elapsed.Duration.ToString & vbCrLf)
        End If
        ' This label now shows hours and minutes only, while OPEN_MESSAGES also shows seconds.
        MainPage.TIME_ON(1).Text = Format(TimeOfDay, "HH:mm")
        MainPage.TIME_ON(0).Text = Format(Today, "dddd, MMM d yyyy")
    End Sub

    ''' <summary>
    ''' Enables the options frame and shows options 0 to 4 with their active images from ROOT_DIR
    ''' GRAPHICS. Option 5 is enabled with its ON image only when AlwaysCheck_SPH is set; otherwise
    ''' it gets the OFF image and stays disabled. All six check boxes are then cleared and the CMM
    ''' controls enabled. A missing image file makes Image.FromFile throw.
    ''' </summary>
    Public Sub EnableAllOptions()
        MainPage.Frame_Options.Enabled = True
        For OptIdx As Short = 0 To 4
            MainPage.OptionImg(OptIdx).Visible = True
            MainPage.OptionChk(OptIdx).Visible = True
            MainPage.OptionImg(OptIdx).Enabled = True
            MainPage.OptionChk(OptIdx).Enabled = True
        Next
        MainPage.OptionImg(0).Image = Image.FromFile(ROOT_DIR & "GRAPHICS/Startup_56.BMP")
        MainPage.OptionImg(1).Image = Image.FromFile(ROOT_DIR & "GRAPHICS/GO_HOME.BMP")
        MainPage.OptionImg(2).Image = Image.FromFile(ROOT_DIR & "GRAPHICS/Comm_56_ON.bmp")
        MainPage.OptionImg(3).Image = Image.FromFile(ROOT_DIR & "GRAPHICS/ALIGN_56_ON.BMP")
        MainPage.OptionImg(4).Image = Image.FromFile(ROOT_DIR & "GRAPHICS/DOC_RESULTS_56.BMP")

        If My.Settings.AlwaysCheck_SPH = True Then
            MainPage.OptionImg(5).Image = Image.FromFile(ROOT_DIR & "GRAPHICS\SetCMM_FixedGage_ON.png")
            MainPage.OptionChk(5).Enabled = True
            MainPage.OptionImg(5).Enabled = True
        Else
            MainPage.OptionImg(5).Image = Image.FromFile(ROOT_DIR & "GRAPHICS\SetCMM_FixedGage_OFF.png")
            MainPage.OptionChk(5).Enabled = False
            MainPage.OptionImg(5).Enabled = False
        End If
        MainPage.StopButton.Enabled = True
        MainPage.OkButton.Enabled = True
        DISPLAY_MSG(EDM_Languages.LANG(2101))
        For I = 0 To 5
            MainPage.OptionChk(I).Checked = False
        Next
        MainPage.Frame_CMM.Enabled = True
        MainPage.Check_OFFL.Enabled = True
        MainPage.Check_SIM.Enabled = True
        MainPage.CMM_ACTIVE_PICT.Enabled = True
        MainPage.PCD_ACTIVE_PICT.Enabled = True
        MainPage.LogoMain.Visible = True
    End Sub
    ''' <summary>
    ''' Clears the two text areas, loads the mono or OFF image for all six options, and disables the
    ''' Stop and OK buttons, the six check boxes and the CMM frame. The images stay visible.
    ''' </summary>
    Public Sub DisableAllOptions()
        MainPage.ERRORS.Text = ""
        MainPage.DISP_DATA.Text = ""
        MainPage.OptionImg(0).Image = Image.FromFile(ROOT_DIR & "GRAPHICS/Startup_56_MONO.BMP")
        MainPage.OptionImg(1).Image = Image.FromFile(ROOT_DIR & "GRAPHICS/GO_HOME_MONO.BMP")
        MainPage.OptionImg(2).Image = Image.FromFile(ROOT_DIR & "GRAPHICS/Comm_56_OFF.bmp")
        MainPage.OptionImg(3).Image = Image.FromFile(ROOT_DIR & "GRAPHICS/ALIGN_56_OFF.BMP")
        MainPage.OptionImg(4).Image = Image.FromFile(ROOT_DIR & "GRAPHICS/DOC_RESULTS_56_OFF.BMP")
        MainPage.OptionImg(5).Image = Image.FromFile(ROOT_DIR & "GRAPHICS\SetCMM_FixedGage_OFF.png")
        '
        MainPage.StopButton.Enabled = False
        MainPage.OkButton.Enabled = False
        For OptIdx As Short = 0 To 5
            MainPage.OptionChk(OptIdx).Enabled = False
        Next
        MainPage.Frame_CMM.Enabled = False
    End Sub

    ''' <summary>
    ''' Writes the PC-DMIS version, operator, CMM identifier, home position and reference sphere
    ''' position to Customer\CMM.CFG as INI entries through WritePrivateProfileString. The HOME and
    ''' REFSPH sections each get X_VAL, Y_VAL and Z_VAL.
    ''' </summary>
    Public Sub UpdateCmmConfig()
        Dim SECT As String
        Dim VAL_STR As String = " = "
        Dim PCMM_CONFIG_FILE As String = ROOT_DIR & "Customer\CMM.CFG"
        Dim xVAL_STR As String
        SECT = "PCDMIS"
        WritePrivateProfileString(SECT, "VERSION", CUSTOMER.VERSION, PCMM_CONFIG_FILE)
        SECT = "OPERATOR"
        WritePrivateProfileString(SECT, "OPERATOR", My.Settings.OperatorName, PCMM_CONFIG_FILE)
        SECT = "CMM"
        WritePrivateProfileString(SECT, "CMM", My.Settings.CMM_Ident, PCMM_CONFIG_FILE)
        SECT = "HOME"

        ' Str always uses a period and puts a space before a non-negative number, which Trim
        ' removes: 12.5 becomes "12.5" and -3 becomes "-3". The INI values therefore do not depend
        ' on the culture, unlike the Format calls used for the part programs.
        xVAL_STR = Trim(Str(CUSTOMER.HOME_X))
        WritePrivateProfileString(SECT, "X_VAL", xVAL_STR, PCMM_CONFIG_FILE)

        xVAL_STR = Trim(Str(CUSTOMER.HOME_Y))
        WritePrivateProfileString(SECT, "Y_VAL", xVAL_STR, PCMM_CONFIG_FILE)

        xVAL_STR = Trim(Str(CUSTOMER.HOME_Z))
        WritePrivateProfileString(SECT, "Z_VAL", xVAL_STR, PCMM_CONFIG_FILE)

        SECT = "REFSPH"

        xVAL_STR = Trim(Str(CUSTOMER.CMMX))
        WritePrivateProfileString(SECT, "X_VAL", xVAL_STR, PCMM_CONFIG_FILE)

        xVAL_STR = Trim(Str(CUSTOMER.CMMY))
        WritePrivateProfileString(SECT, "Y_VAL", xVAL_STR, PCMM_CONFIG_FILE)

        xVAL_STR = Trim(Str(CUSTOMER.CMMZ))
        WritePrivateProfileString(SECT, "Z_VAL", xVAL_STR, PCMM_CONFIG_FILE)

    End Sub

    ''' <summary>
    ''' Empties the ten MESS labels, indexes 0 to 9; CLEAR_SLMESS does the same for SLMESS.
    ''' </summary>
    Public Sub CLEAR_MESS()
        MainPage.MESS(0).Text = ""
        MainPage.MESS(1).Text = ""
        MainPage.MESS(2).Text = ""
        MainPage.MESS(3).Text = ""
        MainPage.MESS(4).Text = ""
        MainPage.MESS(5).Text = ""
        MainPage.MESS(6).Text = ""
        MainPage.MESS(7).Text = ""
        MainPage.MESS(8).Text = ""
        MainPage.MESS(9).Text = ""
    End Sub

    Public Sub CLEAR_SLMESS()
        MainPage.SLMESS(0).Text = ""
        MainPage.SLMESS(1).Text = ""
        MainPage.SLMESS(2).Text = ""
        MainPage.SLMESS(3).Text = ""
        MainPage.SLMESS(4).Text = ""
        MainPage.SLMESS(5).Text = ""
        MainPage.SLMESS(6).Text = ""
        MainPage.SLMESS(7).Text = ""
        MainPage.SLMESS(8).Text = ""
        MainPage.SLMESS(9).Text = ""
    End Sub

    ''' <summary>
    ''' Returns the parent folder of FILENAME without a trailing separator, for example "C:\P" for
    ''' "C:\P\Pcdlrn.exe". On an error it shows a message box and returns an empty string.
    ''' </summary>
    Public Function GetAbsolutePath(ByVal FILENAME As String) As String
        GetAbsolutePath = ""
        Try
            GetAbsolutePath = My.Computer.FileSystem.GetParentPath(FILENAME)
        Catch ex As Exception
            MsgBox("GetAbsolutePath error - File: " & FILENAME & "    " & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Calls GetFullPathName with a 255-character buffer of spaces and keeps as many characters as
    ''' the call reports.
    ''' </summary>
    Public Function GetLongPath(ByRef FileName As String) As String
        Dim sBuffer As String, iLen As Integer
        Dim MyFile As String
        MyFile = ""
        sBuffer = Space(255)
        iLen = HS_OfficeFunctions.GetFullPathName(FileName, 255, sBuffer, MyFile)
        GetLongPath = Left(sBuffer, iLen)
    End Function
    ''' <summary>
    ''' Gets the short 8.3 form of an existing path from GetShortPathName. The buffer holds 165 null
    ''' characters and 164 of them are offered to the API. The result is shown in a message box
    ''' before it is returned.
    ''' </summary>
    Public Function GetShortPath(ByRef FileName As String) As String
        Dim lpszShortPath As String
        Dim lBuffer As Integer
        lpszShortPath = New String(Chr(0), 165)
        lBuffer = GetShortPathName(FileName, lpszShortPath, 164)
        GetShortPath = Left$(lpszShortPath, lBuffer)
        MsgBox(GetShortPath)
    End Function

    ''' <summary>
    ''' Keeps everything up to and including the last backslash: "C:\A\b.txt" gives "C:\A\", and a
    ''' name without a backslash gives an empty string.
    ''' </summary>
    Public Function GetPath(ByRef FileName As String) As String
        Dim MyPath As String = FileName
        Dim MyLen As Integer

        MyLen = InStrRev(FileName, "\", -1, CompareMethod.Text)
        GetPath = Left(MyPath, MyLen)
    End Function
    #If Not WIN32_STANDIN Then
    Public Declare Function GetComputerName Lib "kernel32" Alias "GetComputerNameA" (ByVal lpBuffer As String, ByRef nSize As Integer) As Integer
    #End If

    ''' <summary>
    ''' Asks Windows for the computer name with a 32-character buffer prefilled with X. On success
    ''' GetComputerNameA stores the name's length without the terminating null in Lbuf, so Left
    ''' drops the leftover padding.
    ''' </summary>
    Public Function GetMyComputerName() As String
        Dim Lbuf As Integer = 32
        Dim sBuf As String
        sBuf = New String("X"c, Lbuf)

        GetComputerName(sBuf, Lbuf)
        sBuf = Left(sBuf, Lbuf)
        GetMyComputerName = sBuf
    End Function
    ''' <summary>
    ''' Returns the text after the first backslash: "C:\A\b.txt" gives "A\b.txt", and a name without
    ''' a backslash comes back whole.
    ''' </summary>
    Public Function GetDrive(ByRef FileName As String) As String
        Dim MyPath As String = FileName
        Dim MyLen As Integer

        MyLen = InStr(1, FileName, "\", CompareMethod.Text)
        GetDrive = Right(MyPath, Len(MyPath) - MyLen)
    End Function
    #If Not WIN32_STANDIN Then
    ''' <summary>
    ''' uiFlags 0 asks for the GDI object count and 1 for the USER object count of the process
    ''' behind the handle.
    ''' </summary>
    Public Declare Function GetGuiResources Lib "user32" (ByVal hProcess As Integer, ByVal uiFlags As Integer) As Integer
    #End If
    Public SelProc As String = "PCDLRN"

    ''' <summary>
    ''' Searches the machine-wide Uninstall registry keys for display names starting with EXE_Name,
    ''' ignoring case, and returns True when any does. Each match with a DisplayIcon path is listed
    ''' in the Show_PCDMISversion dialog unless its name marks a hotfix or update; a match without a
    ''' path only sets PCD_Found. The version stored in the settings is added as an extra row. The
    ''' list then decides whether the dialog is shown or one version is taken directly. Errors
    ''' appear in message boxes.
    ''' </summary>
    Public Function CheckForInstEXE(ByVal EXE_Name As String) As Boolean
        Try
            CheckForInstEXE = False
            Dim PCD_Found As Boolean = False
            Dim PCD_Installed As Boolean
            Dim lst As New ListViewItem
            Dim MY_EXE As String = ""
            Dim REGPath As String = "Software\Microsoft\Windows\CurrentVersion\Uninstall"
            Dim Reg As Microsoft.Win32.RegistryKey = My.Computer.Registry.LocalMachine.OpenSubKey(REGPath)
            Dim subkeyNames As String() = Reg.GetSubKeyNames()
            For Each subkey As String In subkeyNames
                Dim SubReg As Microsoft.Win32.RegistryKey = Reg.OpenSubKey(subkey)
                Dim disName As String = CStr(SubReg.GetValue("DisplayName", ""))
                If disName <> "" Then
                    ' InStr returning 1 means a prefix match: with EXE_Name "ABC", "abc Tool"
                    ' matches and "My ABC" does not.
                    If InStr(disName, EXE_Name, CompareMethod.Text) = 1 Then
                        MY_EXE = CStr(SubReg.GetValue("DisplayIcon", ""))
                        If MY_EXE = "" Then
                            PCD_Found = True
                            PCD_Installed = False
                        Else
                            ' The quotes around DisplayIcon, where it has them, are cut:
                            ' "C:\P\Pcdlrn.exe" becomes C:\P\Pcdlrn.exe.
                            MY_EXE = MY_EXE.Trim(""""c)
                            PCD_Installed = True
                        End If
                        CheckForInstEXE = True
                    Else
                        PCD_Installed = False
                    End If
                    ' A name containing Hotfix, Security Update or Update for is not listed, even
                    ' when its prefix matched.
                    If disName.IndexOf("Hotfix") <> -1 Then PCD_Installed = False
                    If disName.IndexOf("Security Update") <> -1 Then PCD_Installed = False
                    If disName.IndexOf("Update for") <> -1 Then PCD_Installed = False
                    If PCD_Installed Then
                        ' Row numbers come from lst.Index + 1. The first lst is a fresh item with
                        ' Index -1, so its row is added as "0" and then renamed "1". Later rows
                        ' follow as 2, 3 and so on.
                        lst = Show_PCDMISversion.lstPrograms.Items.Add(CStr(lst.Index + 1))
                        lst.SubItems.Item(0).Text = CStr(lst.Index + 1)
                        lst.SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, disName))
                        lst.SubItems.Insert(2, New ListViewItem.ListViewSubItem(Nothing, MY_EXE))
                    End If
                End If
                SubReg.Close()
            Next
            Reg.Close()
            ' The settings version is listed only when both it and the folder hold something other
            ' than empty or NONE.
            If My.Settings.PCD_Version <> "" And My.Settings.PCD_Version <> "NONE" And
                My.Settings.PCD_Folder <> "" And My.Settings.PCD_Folder <> "NONE" Then
                lst = Show_PCDMISversion.lstPrograms.Items.Add(CStr(lst.Index + 1))
                lst.SubItems.Item(0).Text = CStr(lst.Index + 1)
                lst.SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, My.Settings.PCD_Version))
                lst.SubItems.Insert(2, New ListViewItem.ListViewSubItem(Nothing, My.Settings.PCD_Folder & "Pcdlrn.Exe"))
            End If
            ' With no match at all, the settings and CUSTOMER are reset to NONE,
            ' PCDMIS_VersionsInstalled becomes 0 and the dialog is still shown.
            If Not CheckForInstEXE Then
                PCDMIS_VersionsInstalled = 0
                My.Settings.PCD_Folder = "NONE"
                My.Settings.PCD_Version = "NONE"
                CUSTOMER.FOLDER = "NONE"
                CUSTOMER.VERSION = "NONE"
                Show_PCDMISversion.ShowDialog()
            Else
                If Show_PCDMISversion.lstPrograms.Items.Count > 0 Or PCD_Found Then
                    ' A single listed row sets ignoreVersion, and a width of -2 sizes each column
                    ' to fit its header.
                    If Show_PCDMISversion.lstPrograms.Items.Count = 1 Then ignoreVersion = True
                    Dim i As Integer
                    PCDMIS_VersionsInstalled = 2
                    For i = 0 To Show_PCDMISversion.lstPrograms.Columns.Count - 1
                        Show_PCDMISversion.lstPrograms.Columns.Item(i).Width = -2
                    Next
                    Show_PCDMISversion.ShowDialog()
                Else
                    ' Reached when matches exist but none was listed; the folder and version are
                    ' then taken from the path in lst's third column.
                    PCDMIS_VersionsInstalled = 1
                    'No choice one installed version only!
                    My.Settings.PCD_Folder = GetAbsolutePath(lst.SubItems.Item(2).Text) & "\"
                    My.Settings.PCD_Version = PCD_VersionIs(My.Settings.PCD_Folder & "PCDLRN.EXE")
                    CUSTOMER.FOLDER = My.Settings.PCD_Folder
                    CUSTOMER.VERSION = My.Settings.PCD_Version
                End If
            End If
        Catch ex As Exception
            MsgBox("CheckForInstEXE error: " & ex.Message)
            MsgBox("Subkey: " & subkey.ToString)
        End Try
    End Function
    ''' <summary>
    ''' The version of the PC-DMIS whose program file is given, read from the file's version
    ''' information.
    ''' </summary>
    Public Function PCD_VersionIs(ByVal PcdExe As String) As String
        PCD_VersionIs = FileVersionInfo.GetVersionInfo(PcdExe).FileVersion
    End Function
    ''' <summary>
    ''' CodeBase is a file URI; its local path gives the program's folder, returned with a trailing
    ''' separator: C:\Dir\ on Windows, /dir/ where the separator is "/".
    ''' </summary>
    Public Function GetAppPath() As String
        Dim MyProgPath As String = IO.Path.GetDirectoryName(New Uri(System.Reflection.Assembly.GetExecutingAssembly().GetName().CodeBase).LocalPath)
        GetAppPath = MyProgPath & IO.Path.DirectorySeparatorChar
    End Function

    ''' <summary>
    ''' Cuts the ByRef title after its first closing parenthesis, so "Name (x64) - part.PRG" becomes
    ''' "Name (x64)"; a title without one is left as is.
    ''' </summary>
    Public Sub keepPcdTitleMainPart(ByRef title As String)
        Dim indexFound As Integer = title.IndexOf(")")
        If indexFound <> -1 Then
            title = Left(title, indexFound + 1)
        End If
    End Sub
    ''' <summary>
    ''' Split returns a new array and keeps empty parts, so "a;;b" split on ';' gives three
    ''' elements.
    ''' </summary>
    Public Function StrSplit(ByVal MyStr As String, ByVal Sep As Char) As String()
        Dim MyPars(3) As String
        MyPars = Split(MyStr, Sep)
        Return MyPars
    End Function

    ''' <summary>
    ''' Stores the probe, alignment recall, subroutine and part program folders from the settings as
    ''' PC-DMIS Option registry values through the automation object. APP_PCDMIS must be set, and
    ''' any exception is shown in a message box.
    ''' </summary>
    Public Sub SetPCDMIS_Paths()
        Dim result As Boolean
        Try
            Dim PCD_Setting As My.MySettings
            PCD_Setting = My.Settings
            result = APP_PCDMIS.WriteRegistryString("Option", "LoadProbeUserSearchDirectory", PCD_Setting.PCD_ProbesFolder, True)
            result = APP_PCDMIS.WriteRegistryString("Option", "RecallAlignUserSearchDirectory", PCD_Setting.PCD_RecallFolder, True)
            result = APP_PCDMIS.WriteRegistryString("Option", "SubroutineUserSearchDirectory", PCD_Setting.PCD_SubroutineFolder, True)
            result = APP_PCDMIS.WriteRegistryString("Option", "DefaultPartProgram", PCD_Setting.PCD_ProgramsFolder, True)
            PCD_Setting = Nothing
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' True records START_TIME, and False records END_TIME and turns the difference into ALL_TIME;
    ''' both are logged to the debug file. Only the time of day is kept, so a run across midnight
    ''' gives a negative difference.
    ''' </summary>
    Public Sub TimeRecording(ByRef Zeit_neu As Boolean)
        If Zeit_neu Then
            START_TIME = CDate(TimeOfDay.ToString("HH:mm:ss"))
            PrintLine(dbfile, "Startzeit    : " & START_TIME)
        Else
            END_TIME = CDate(TimeOfDay.ToString("HH:mm:ss"))
            ' Example: a start of 08:15:00 and an end of 08:17:30 give 150 seconds. These are
            ' added to OLE date 0, so ALL_TIME reads as the time 00:02:30, and START_TIME is reset
            ' to that zero value.
            Dim Lx As Integer = DateDiff(DateInterval.Second, START_TIME, END_TIME)
            START_TIME = Date.FromOADate(0)
            ALL_TIME = Microsoft.VisualBasic.DateAdd(DateInterval.Second, Lx, START_TIME)
            PrintLine(dbfile, "End time      : " & END_TIME)
            PrintLine(dbfile, "Duration        : " & ALL_TIME)
            PrintLine(dbfile, "")
        End If
    End Sub

    ''' <summary>
    ''' Reads the last CMM status from the application's registry settings and sets PRG_DIR. PRG_DIR
    ''' comes from the programs-folder setting, or from ROOT_DIR programs when the setting is empty,
    ''' and that default is saved. PC-DMIS is then loaded. Any error is logged and sets PCDMIS_activ
    ''' to 2.
    ''' </summary>
    Public Sub DefinePCDMIS_App()
        Try
            CMM_activ = CInt(GetSetting(My.Application.Info.AssemblyName, "Options", "CMM_LastStatus", CStr(0)))
            MainPage.ERRORS.Text = "PC-DMIS Loading..."
            If My.Settings.PCD_ProgramsFolder Is Nothing Or My.Settings.PCD_ProgramsFolder = "" Then
                PRG_DIR = ROOT_DIR & "programs\"
                My.Settings.PCD_ProgramsFolder = PRG_DIR
            Else
                PRG_DIR = My.Settings.PCD_ProgramsFolder
            End If
            LoadPCDMIS()
            ' CMM_activ is set to 1 here, so the name comes from WhatCMM, which may set it back to
            ' 0 for an offline machine.
            CMM_activ = 1

            Select Case CMM_activ
                Case 0
                    CMM_NAME = "OFFLINE"
                Case 1
                    CMM_NAME = WhatCMM()
            End Select
            Exit Sub
        Catch ex As Exception
            Msg = EDM_Languages.LANG(534) & "----  Fehler in APP_PCDMIS_START ----------   "
            PrintLine(dbfile, Msg)
            PCDMIS_activ = 2
        End Try
    End Sub

    ''' <summary>
    ''' Shows LANG(55) when the watch thread completes, and End then stops the whole application at
    ''' once.
    ''' </summary>
    Public Sub iWatchEventHandler(ByVal PortlockIsMissing As Boolean) Handles iWatch.ThreadComplete
        MsgBox(EDM_Languages.LANG(55))
        End
    End Sub

    ''' <summary>
    ''' Only the first machine in APP_PCDMIS.Machines is checked. No machines, a first machine named
    ''' OFFLINE, or any error gives "OFFLINE" with CMM_activ 0; the named case also shows a notice.
    ''' Otherwise CMM_activ is 1 and the machine name is returned.
    ''' </summary>
    Public Function WhatCMM() As String
        Dim iMachine As Integer
        Dim ActualMachine As String
        Try
            Dim result As Boolean
            result = True
            iMachine = APP_PCDMIS.Machines.Count
            If iMachine = 0 Then
                CMM_activ = 0
                WhatCMM = "OFFLINE"
            Else
                ActualMachine = APP_PCDMIS.Machines.Item(1).Name
                If ActualMachine = "OFFLINE" Then
                    CMM_activ = 0
                    WhatCMM = "OFFLINE"
                    MsgBox(EDM_Languages.LANG(2800), MsgBoxStyle.Information, "CMM Status")
                Else
                    CMM_activ = 1
                    WhatCMM = ActualMachine
                End If
            End If
        Catch ex As Exception
            MsgBox("WhatCMM error: " & ex.Message)
            CMM_activ = 0
            WhatCMM = "OFFLINE"
        End Try
    End Function
    ''' <summary>
    ''' Replaces the parameter block after the PARAM command. DecimalPlaces comes from the first
    ''' Dimension Display Precision modal command, or is 3 without one. Starting after PARAM,
    ''' comments and the PAM, COMM, HOLDER and END_PARAM entries are removed and counted up to
    ''' END_PARAM. A fresh block is then inserted: a comment, PAM with ROOT_DIR, COMM with EXDIR,
    ''' HOLDER with ActiveHolder when ParamInsertStatus is True, and a probe command named
    ''' END_PARAM. Errors show a message box.
    ''' </summary>
    Public Sub InsertParameters(Optional ByRef ParamInsertStatus As Boolean = False)
        Dim ParamNo As Integer = 4
        Dim FCD As PCDLRN.FlowControlCmd
        Dim Cmd_TEXT As String
        Dim ILOOP, PARAM_COUNT As Integer
        Try
loop_x:
            PARAM_COUNT = 0
            ' The block written below has 4 entries, or 5 with HOLDER, which is the number of
            ' removals expected.
            If ParamInsertStatus Then ParamNo = 5 Else ParamNo = 4
            For ILOOP = 1 To PCD_CMDS.Count()
                PCD_CMD = PCD_CMDS.Item(ILOOP)
                If PCD_CMD.IsModal Then
                    Cmd_TEXT = PCD_CMD.TypeDescription
                    If Cmd_TEXT = "Dimension Display Precision" Then
                        DisplayPrecision = PCD_CMD.ModalCommand
                        DecimalPlaces = DisplayPrecision.Digits
                        GoTo Precision_Set
                    End If
                End If
            Next ILOOP
            DecimalPlaces = 3
Precision_Set:

            GET_CMD_ID("PARAM")
            PCD_CMD = PCD_CMDS.Item(CMD_INDEX + 1)

            ' Every pass reads the same slot, the one right after PARAM, so each removal lets the
            ' next command move into that slot. The number of passes is capped at the command
            ' count, and END_PARAM ends the loop.
            For ILOOP = 1 To PCD_CMDS.Count()
                PCD_CMD = PCD_CMDS.Item(CMD_INDEX + 1)
                Cmd_TEXT = PCD_CMD.TypeDescription
                If PCD_CMD.IsFlowControl Then
                    FCD = PCD_CMD.FlowControlCommand
                    ' For a flow-control command, the name tested below is the left side of its
                    ' expression, or its label when that is empty.
                    Cmd_TEXT = FCD.GetLeftSideOfExpression
                    If Cmd_TEXT = "" Then Cmd_TEXT = FCD.Label
                End If
                If PCD_CMD.IsComment = True Then
                    PARAM_COUNT = PARAM_COUNT + 1
                    PCD_CMD.Remove()
                    PCD_CMD.ReDraw()
                End If
                Select Case Cmd_TEXT
                    Case "PAM"
                        PARAM_COUNT = PARAM_COUNT + 1
                        PCD_CMD.Remove()
                        PCD_CMD.ReDraw()
                    Case "COMM"
                        PARAM_COUNT = PARAM_COUNT + 1
                        PCD_CMD.Remove()
                        PCD_CMD.ReDraw()
                    Case "HOLDER"
                        PARAM_COUNT = PARAM_COUNT + 1
                        PCD_CMD.Remove()
                        PCD_CMD.ReDraw()

                    Case "END_PARAM"
                        PARAM_COUNT = PARAM_COUNT + 1
                        PCD_CMD.Remove()
                        PCD_CMD.ReDraw()
                        Exit For
                End Select
            Next
            ' Example: with ParamInsertStatus False and three entries removed, 3 is less than 4,
            ' so the user is warned. The new block is still written, and control returns to loop_x
            ' for another whole pass.
            If PARAM_COUNT < ParamNo Then
                MsgBox(PCD_PART.FullName & " : " & EDM_Languages.LANG(2677))
            End If
            ' CMD_INDEX still points at PARAM, so the new block goes directly after it.
            PCD_CMD = PCD_CMDS.Item(CMD_INDEX)
            PCD_CMDS.InsertionPointAfter(PCD_CMD)
            PCD_CMD = PCD_CMDS.Add(PCDLRN.OBTYPE.OB_TYPE_COMMENT, True)

            PCD_CMD.PutText("", PCDLRN.ENUM_FIELD_TYPES.FIELD_TYPE_ALIGN_SETUP_Name, 0)
            PCD_CMD.SetToggleString(4, PCDLRN.ENUM_FIELD_TYPES.FIELD_TYPE_comment_properties_comment_type, 0)
            PCD_CMD.PutText("DORLALIN parameters", PCDLRN.ENUM_FIELD_TYPES.FIELD_TYPE_COMM_COMMENT, 1)
            PCD_CMD.SetToggleString(1, PCDLRN.ENUM_FIELD_TYPES.FIELD_TYPE_COMM_FORMAT, 0)
            PCD_CMD.ReDraw()

            ' ROOT_DIR loses its trailing separator and is wrapped in double quotes, so C:\R\ is
            ' written as "C:\R"; EXDIR below is handled the same way and so must also end with one
            ' character to drop.
            Cmd_TEXT = """" & Left$(ROOT_DIR, Len(ROOT_DIR) - 1) & """"
            PCD_CMD = PCD_CMDS.Add(PCDLRN.OBTYPE.OB_TYPE_PARAMETER_COMMENT, True)
            PCD_CMD.PutText("PAM", PCDLRN.ENUM_FIELD_TYPES.FIELD_TYPE_MATH_functions_4, 0)
            PCD_CMD.PutText(Cmd_TEXT, PCDLRN.ENUM_FIELD_TYPES.FIELD_TYPE_MATH_functions_7, 0)
            PCD_CMD.ReDraw()

            Cmd_TEXT = """" & Left$(EXDIR, Len(EXDIR) - 1) & """"
            PCD_CMD = PCD_CMDS.Add(PCDLRN.OBTYPE.OB_TYPE_PARAMETER_COMMENT, True)
            PCD_CMD.PutText("COMM", PCDLRN.ENUM_FIELD_TYPES.FIELD_TYPE_MATH_functions_4, 0)
            PCD_CMD.PutText(Cmd_TEXT, PCDLRN.ENUM_FIELD_TYPES.FIELD_TYPE_MATH_functions_7, 0)
            PCD_CMD.ReDraw()
            ' Str puts a space before a non-negative number, so holder 2 is written as " 2".
            If ParamInsertStatus Then
                Cmd_TEXT = Str(ActiveHolder)
                PCD_CMD = PCD_CMDS.Add(PCDLRN.OBTYPE.OB_TYPE_PARAMETER_COMMENT, True)
                PCD_CMD.PutText("HOLDER", PCDLRN.ENUM_FIELD_TYPES.FIELD_TYPE_MATH_functions_4, 0)
                PCD_CMD.PutText(Cmd_TEXT, PCDLRN.ENUM_FIELD_TYPES.FIELD_TYPE_MATH_functions_7, 0)
                PCD_CMD.ReDraw()
            End If

            PCD_CMD = PCD_CMDS.Add(PCDLRN.OBTYPE.OB_TYPE_PROBE, True)
            PCD_CMD.PutText("END_PARAM", PCDLRN.ENUM_FIELD_TYPES.FIELD_TYPE_ALIGN_SETUP_Name, 0)
            PCD_CMD.ReDraw()
            If PARAM_COUNT < ParamNo Then GoTo loop_x
        Catch ex As Exception
            clsTopMostMessageBox.Show("Part Program Execution Failed", "Part program wrong structure! - " & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Finds the first running process named by SelProc and logs the peak GDI and USER object
    ''' counts seen so far to the system log. EnterDebugMode, undone by LeaveDebugMode at the end,
    ''' allows handles of other processes to be opened. A process whose handle cannot be read sets
    ''' the current counts to -1, and the search goes on.
    ''' </summary>
    Public Sub WatchProcess()
        Dim PCDProcId As Integer = 0
        Dim ProcArray() As Process
        Dim GR_GDIOBJECTS As UInteger = 0
        Dim GR_USEROBJECTS As UInteger = 1
        Process.EnterDebugMode()

        ProcArray = Process.GetProcesses()
        For Each prc As Process In ProcArray
            Try
                If prc.ProcessName = SelProc Then
                    ' The process handle is narrowed to a 32-bit Integer to match the declared
                    ' signature.
                    GDIobjCnt = GetGuiResources(CInt(prc.Handle), GR_GDIOBJECTS)
                    USRobjCnt = GetGuiResources(CInt(prc.Handle), GR_USEROBJECTS)
                    ' The maxima never go down between calls, so the log shows the highest counts
                    ' since they started at zero.
                    If MaxUSRobjCnt < USRobjCnt Then MaxUSRobjCnt = USRobjCnt
                    If MaxGDIobjCnt < GDIobjCnt Then MaxGDIobjCnt = GDIobjCnt
                    PrintLine(logsystemfile, "PCDLRN : USER Objects: " & MaxUSRobjCnt.ToString & "      GDI Objects: " & MaxGDIobjCnt.ToString)
                    Exit For
                End If
                PCDProcId += 1
            Catch ex As Exception
                USRobjCnt = -1
                GDIobjCnt = -1
            End Try
        Next
        Process.LeaveDebugMode()


    End Sub

End Module
