' Holds the program's shared named values: message-type and list-type tags, transfer-file field
' names, keyword and CMM status strings, ASCII control codes, PC-DMIS dimension type numbers, and
' small Short numbers for macros and files. Nothing here runs. Every value is a compile-time
' constant, so changing one changes it for each module that uses the name. numtyp is built from
' OBTYPE, so the two enums agree on every number they share.
Option Strict Off
Module HS_CONST

    ''message type
    Public Const CMDS As String = "COMMANDS"
    ''' <summary>
    ''' MESSAGES differs from MESSAGE further down only by the final S. ERRORS holds the same text
    ''' as FILERR, so a text compare cannot tell those two apart.
    ''' </summary>
    Public Const MESSAGES As String = "MESSAGES"
    Public Const ERRORS As String = "ERROR"
    Public Const MISSING As String = "MISSING"

    'Fichero recambios
    Public Const SN As String = "SERIAL NUMBERS"

    '' LISTS
    'LISTS.LST, ESTACKS.LST, WSTACKS.LST, LENGTHS.LST
    Public Const TYP_ELE As String = "ELE" 'U_ELECTRD.LST 
    ''' <summary>
    ''' TYP_WKP and C_WKP below hold the same text "WKP", so either name matches the same input.
    ''' </summary>
    Public Const TYP_WKP As String = "WKP" 'U_WKPICKS.LST
    Public Const TYP_QUA As String = "QUA" 'U_ESTACKS.LST
    Public Const TYP_ANY As String = "ANY"
    Public Const TYP_ALN As String = "ALN"

    Public Const C_EDM As String = "EDM"
    Public Const C_WKP As String = "WKP"


    ''Transfert files Fields
    Public Const C_CellCommand As String = "CellCommand"
    ''' <summary>
    ''' Each field text equals the constant name without its C_ prefix, e.g. C_PartNo holds
    ''' "PartNo"; keep that pairing when adding a field so the two spellings never drift apart.
    ''' </summary>
    Public Const C_ProgName As String = "ProgName"
    Public Const C_PartNo As String = "PartNo"
    Public Const C_ProductNo As String = "ProductNo"
    Public Const C_Ident As String = "Ident"
    Public Const C_ToolNo As String = "ToolNo"
    Public Const C_DuploNo As String = "DuploNo"
    Public Const C_SerialNo As String = "SerialNo"


    ''' <summary>
    ''' These are ASCII codes held as Integers, not characters: tab 9, line feed 10, carriage return
    ''' 13. Chr turns one into text, e.g. Chr(CR) &amp; Chr(LF) gives a Windows line end.
    ''' </summary>
    Public Const TB As Integer = 9
    Public Const LF As Integer = 10
    Public Const CR As Integer = 13
    Public Const VOID As String = ""
    Public Const SLSH As String = "\"
    Public Const PCDMIS As String = "PCDMIS"
    Public Const DATA As String = "DATA"

    Public Const C_HOME As String = "HOME" ' Home
    Public Const C_REF As String = "REFSPH"
    Public Const MEAS As String = "MEAS" 'Palpador
    Public Const VERSION As String = "VERSION"
    Public Const OperName As String = "OPERATOR"
    Public Const CMM_ID As String = "CMM"
    Public Const C_X As String = "X"
    Public Const C_Y As String = "Y"
    Public Const C_Z As String = "Z"
    Public Const C_A As String = "A"
    Public Const C_B As String = "B"
    Public Const C_C As String = "C"
    Public Const X_VAL As String = "X_VAL"
    Public Const Y_VAL As String = "Y_VAL"
    Public Const Z_VAL As String = "Z_VAL"
    Public Const REQUEST As String = "REQUEST"
    Public Const Result As String = "RESULT"
    Public Const STATUS As String = "STATUS"
    Public Const PARTCHK As String = "PARTCHECK"
    Public Const JOB As String = "JOB"
    Public Const PROTOCOL As String = "PROTOCOL"
    Public Const File_ As String = "FILE"
    Public Const OFFSETS As String = "OFFSETS"
    Public Const POSITION As String = "PALLETPOSITION"
    Public Const UNIT As String = "UNIT"
    Public Const MESSAGE As String = "MESSAGE"
    Public Const FILERR As String = "ERROR"
    Public Const NONE As String = "NONE"
    Public Const PALLET As String = "PALLET"
    ''' <summary>
    ''' Each CMM status text equals its own constant name, e.g. CMM_PART_RWK holds "CMM_PART_RWK",
    ''' and a compare must match that text exactly.
    ''' </summary>
    Public Const CMM_STATUS As String = "CMM_STATUS"
    Public Const CMM_GO As String = "CMM_GO"
    Public Const CMM_BREAK As String = "CMM_BREAK"
    Public Const CMM_PRG_OK As String = "CMM_PRG_OK"
    Public Const CMM_PRG_NFD As String = "CMM_PRG_NFD"
    Public Const CMM_PRG_ERR As String = "CMM_PRG_ERR"
    Public Const CMM_PART_OK As String = "CMM_PART_OK"
    Public Const CMM_PART_RWK As String = "CMM_PART_RWK"
    Public Const CMM_PART_ERR As String = "CMM_PART_ERR"
    Public Const CMM_READY As String = "CMM_READY"
    Public Const CMM_BUSY As String = "CMM_BUSY"
    Public Const CMM_EME As String = "CMM_EME"
    Public Const CMM_ACK_OK As String = "CMM_ACK_OK"
    Public Const CMM_ACK_ERR As String = "CMM_ACK_ERR"
    Public Const CMM_HOME As String = "CMM_HOME"


    ''' <summary>
    ''' ASCII control codes held as Integers: start of text 2, acknowledge 6, negative acknowledge
    ''' 21.
    ''' </summary>
    Public Const STX As Integer = 2
    Public Const AKN As Integer = 6
    Public Const NAK As Integer = 21

    ''' <summary>
    ''' Explicit values keep each member numerically equal to its library counterpart, so a library
    ''' number converts straight into this enum. The numbers have gaps (1013 to 1101, 1105, 1110,
    ''' 1111, 1113 to 1199), and a value in a gap converts without error but has no member name.
    ''' </summary>
    Public Enum OBTYPE
        DIMENSION_START_LOCATION = 1000      ' = EDMPCDLRNLib.OBTYPE.DIMENSION_START_LOCATION
        DIMENSION_END_LOCATION = 1001        ' = EDMPCDLRNLib.OBTYPE.DIMENSION_END_LOCATION
        DIMENSION_X_LOCATION = 1002          ' = EDMPCDLRNLib.OBTYPE.DIMENSION_X_LOCATION
        DIMENSION_Y_LOCATION = 1003          ' = EDMPCDLRNLib.OBTYPE.DIMENSION_Y_LOCATION
        DIMENSION_Z_LOCATION = 1004          ' = EDMPCDLRNLib.OBTYPE.DIMENSION_Z_LOCATION
        DIMENSION_D_LOCATION = 1005          ' = EDMPCDLRNLib.OBTYPE.DIMENSION_D_LOCATION
        DIMENSION_R_LOCATION = 1006          ' = EDMPCDLRNLib.OBTYPE.DIMENSION_R_LOCATION
        DIMENSION_A_LOCATION = 1007          ' = EDMPCDLRNLib.OBTYPE.DIMENSION_A_LOCATION
        DIMENSION_T_LOCATION = 1008          ' = EDMPCDLRNLib.OBTYPE.DIMENSION_T_LOCATION
        DIMENSION_PR_LOCATION = 1009          ' = EDMPCDLRNLib.OBTYPE.DIMENSION_PR_LOCATION
        DIMENSION_PA_LOCATION = 1010         ' = EDMPCDLRNLib.OBTYPE.DIMENSION_PA_LOCATION
        DIMENSION_V_LOCATION = 1011         ' = EDMPCDLRNLib.OBTYPE.DIMENSION_V_LOCATION
        DIMENSION_L_LOCATION = 1012         ' = EDMPCDLRNLib.OBTYPE.DIMENSION_L_LOCATION
        DIMENSION_FLATNESS = 1102         ' = EDMPCDLRNLib.OBTYPE.DIMENSION_FLATNESS
        DIMENSION_PERPENDICULARITY = 1103         ' = EDMPCDLRNLib.OBTYPE.DIMENSION_PERPENDICULARITY
        DIMENSION_PARALLELISM = 1104         ' = EDMPCDLRNLib.OBTYPE.DIMENSION_PARALELISM
        DIMENSION_3D_DISTANCE = 1106         ' = EDMPCDLRNLib.OBTYPE.DIMENSION_3DDISTANCE
        DIMENSION_2D_DISTANCE = 1107         ' = EDMPCDLRNLib.OBTYPE.DIMENSION_2DDISTANCE
        DIMENSION_3D_ANGLE = 1108         ' = EDMPCDLRNLib.OBTYPE.DIMENSION_3DANGLE
        DIMENSION_2D_ANGLE = 1109         ' = EDMPCDLRNLib.OBTYPE.DIMENSION_2DANGLE
        DIMENSION_ANGULARITY = 1112         ' = EDMPCDLRNLib.OBTYPE.DIMENSION_ANGULARITY
        DIMENSION_TRUE_START_POSITION = 1200         ' = EDMPCDLRNLib.OBTYPE.DIMENSION_TRUE_START_POSITION
        DIMENSION_TRUE_END_POSITION = 1201         ' = EDMPCDLRNLib.OBTYPE.DIMENSION_TRUE_END_POSITION
    End Enum

    ''' <summary>
    ''' The dimension types the Excel report names, by their PC-DMIS type numbers in OBTYPE.
    ''' </summary>
    Public Enum numtyp
        ''' <summary>
        ''' Members reuse OBTYPE values, so DTX is 1002 and GEOPARaL is 1112. The start, end and
        ''' true start/end positions (1000, 1001, 1200, 1201) have no numtyp member, so
        ''' [Enum].GetName on one of them returns Nothing.
        ''' </summary>
        DTXX = OBTYPE.DIMENSION_V_LOCATION
        DTX = OBTYPE.DIMENSION_X_LOCATION
        DTY = OBTYPE.DIMENSION_Y_LOCATION
        DTZ = OBTYPE.DIMENSION_Z_LOCATION
        DTD = OBTYPE.DIMENSION_D_LOCATION
        DTR = OBTYPE.DIMENSION_R_LOCATION
        DTA = OBTYPE.DIMENSION_A_LOCATION
        DTT = OBTYPE.DIMENSION_T_LOCATION
        DTPR = OBTYPE.DIMENSION_PR_LOCATION
        DTPA = OBTYPE.DIMENSION_PA_LOCATION
        DTLAS = OBTYPE.DIMENSION_L_LOCATION
        GEOFLT = OBTYPE.DIMENSION_FLATNESS
        GEOPERP = OBTYPE.DIMENSION_PERPENDICULARITY
        GEOPAR = OBTYPE.DIMENSION_PARALLELISM
        DTDara = OBTYPE.DIMENSION_3D_DISTANCE
        DTDa = OBTYPE.DIMENSION_2D_DISTANCE
        DTUghi3d = OBTYPE.DIMENSION_3D_ANGLE
        DTUghi2d = OBTYPE.DIMENSION_2D_ANGLE
        GEOPARaL = OBTYPE.DIMENSION_ANGULARITY
    End Enum

    ''Macros 
    Public Const TRIAL_RESET As Short = 90
    ''' <summary>
    ''' Macro numbers run from 90 at TRIAL_RESET to 94 at FULL with no repeats, so a new macro needs
    ''' an unused number.
    ''' </summary>
    Public Const WAIT As Short = 91
    Public Const TRIAL As Short = 92
    Public Const ENDTRIAL As Short = 93
    Public Const FULL As Short = 94
    ''
    Public Const FWD As String = "FWD"
    Public Const REV As String = "REV"
    ''' <summary>
    ''' File constants run from 5 to 14, each a different number, so a new one should take a number
    ''' outside that range.
    ''' </summary>
    Public Const Trans_file_1 As Short = 5
    Public Const Trans_file_2 As Short = 6

    Public Const logsystemfile As Short = 7
    Public Const logfile As Short = 8

    Public Const dbfile As Short = 9
    Public Const ListFile As Short = 10
    Public Const TCFile As Short = 11
    Public Const PP_InputFile As Short = 12
    Public Const PP_OutputFile As Short = 13
    Public Const PP_HeaderFile As Short = 14
End Module
