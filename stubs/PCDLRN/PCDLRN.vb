' Stand-in for PC-DMIS (automation library PCDLRN), the host program that drives the measuring
' machine. It is not rebuilt. There is no machine: what a program line records stands for the
' reading. Application starts this assembly as its own process named PCDLRN when none runs, as COM
' would start the server; that process registers PC-DMIS's main window and waits until it is ended.
' The machine it is set to is the value Machine under HKEY_CURRENT_USER\Software\PCDLRN (CMM1 when
' unset, OFFLINE possible); WriteRegistryString keeps options under that key too.
'
' A part program is a text file, one command a line, its columns separated by "|":
'   LABEL|ID                         a label (flow control; its Label is the ID)
'   ASSIGN|ID|NAME|VALUE             a parameter assignment NAME = VALUE (flow control)
'   COMMENT|ID|TEXT
'   PRECISION|ID|DIGITS              Dimension Display Precision (modal)
'   LOADPROBE|ID|FILE                loads a probe file
'   POINT|ID|X|Y|Z                   a point the machine reads, such as its position
'   DIM|ID|TYPE|FEAT1|FEAT2|NOMINAL|PLUS|MINUS|MEASURED
'                                    a dimension: TYPE is its type number (1000 start of a
'                                    location, 1002 its X and so on), PLUS and MINUS the tolerances
'                                    as sizes, MEASURED the reading
'   FILE|ID|PATH|TEXT                writes TEXT to PATH when executed; "\n" is a line break
'   CANCEL|ID                        the execution is cancelled here
' In PATH and TEXT, {NAME} is the value of assignment NAME (without its quotes) and {ID.FIELD} a
' field of command ID (X, Y, Z, MEASURED, NOMINAL ...). Backslashes in paths are mapped to this
' machine's separator. Close saves the program back in this format.
Imports System.Collections.Generic
Imports System.Diagnostics
Imports System.Globalization
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions
Imports Microsoft.Win32

Namespace PCDLRN

    Friend Module Host
        Public Const WindowClass As String = "WilcoxAssociatesIncPC-DMISWndClass"
        Public Const SettingsKey As String = "HKEY_CURRENT_USER\Software\PCDLRN"

        ' The process that stands for the running PC-DMIS. With /regserver it registers the
        ' installation with the installed programs instead, as PC-DMIS's setup does.
        Sub Main(ByVal args As String())
            If args.Length > 0 AndAlso args(0) = "/regserver" Then
                Dim key As String = "HKEY_LOCAL_MACHINE\Software\Microsoft\Windows\CurrentVersion\Uninstall\PCDLRN"
                Registry.SetValue(key, "DisplayName", "PC-DMIS " & FileVersionInfo.GetVersionInfo(InstallFolder() & "PCDLRN.exe").FileVersion & " (stand-in)")
                Registry.SetValue(key, "DisplayIcon", """" & InstallFolder() & "PCDLRN.exe""")
                Return
            End If
            RegisterWindow(WindowClass, "PC-DMIS")
            Threading.Thread.Sleep(Threading.Timeout.Infinite)
        End Sub

        ' The folder this assembly was installed in (not a shadow copy), with a closing separator.
        Function InstallFolder() As String
            Return IO.Path.GetDirectoryName(New Uri(GetType(Host).Assembly.CodeBase).LocalPath) & IO.Path.DirectorySeparatorChar
        End Function

        Function MapPath(ByVal fileName As String) As String
            Return fileName.Replace("\"c, Path.DirectorySeparatorChar)
        End Function

        Function ToNumber(ByVal text As String) As Double
            If String.IsNullOrWhiteSpace(text) Then Return 0
            Return Double.Parse(text, CultureInfo.InvariantCulture)
        End Function
    End Module

    Public Enum OBTYPE
        OB_TYPE_COMMENT = 1
        OB_TYPE_PARAMETER_COMMENT = 2
        OB_TYPE_PROBE = 3
    End Enum

    Public Enum ENUM_FIELD_TYPES
        FIELD_TYPE_ALIGN_SETUP_Name
        FIELD_TYPE_ALIGN_SETUP_files
        FIELD_TYPE_ALIGN_SETUP_ABC1A_X
        FIELD_TYPE_ALIGN_SETUP_ABC1A_Y
        FIELD_TYPE_ALIGN_SETUP_ABC1A_Z
        FIELD_TYPE_COMM_COMMENT
        FIELD_TYPE_COMM_FORMAT
        FIELD_TYPE_comment_properties_comment_type
        FIELD_TYPE_MATH_functions_4
        FIELD_TYPE_MATH_functions_7
    End Enum

    <ComVisible(True), ProgId("PCDLRN.Application")>
    Public Class Application
        Public Property Visible As Boolean
        Public ReadOnly Property PartPrograms As New PartPrograms

        Public Sub New()
            If FindWindow(WindowClass, Nothing) = 0 Then
                ' Off Windows, PCDLRN beside it is the Mono runtime under that name, which names the process.
                If File.Exists(InstallFolder & "PCDLRN") Then
                    Process.Start(InstallFolder & "PCDLRN", """" & InstallFolder & "PCDLRN.exe""")
                Else
                    Process.Start(InstallFolder & "PCDLRN.exe")
                End If
                Dim giveUp As Date = Now.AddSeconds(60)
                While FindWindow(WindowClass, Nothing) = 0 AndAlso Now < giveUp
                    Threading.Thread.Sleep(100)
                End While
            End If
        End Sub

        Public ReadOnly Property Path As String
            Get
                Return InstallFolder
            End Get
        End Property

        Public ReadOnly Property Machines As Machines
            Get
                Return New Machines(CStr(Registry.GetValue(SettingsKey, "Machine", "CMM1")))
            End Get
        End Property

        Public Function WriteRegistryString(ByVal Section As String, ByVal Entry As String, ByVal Value As String, ByVal Create As Boolean) As Boolean
            Registry.SetValue(SettingsKey & "\" & Section, Entry, If(Value, ""))
            Return True
        End Function

        ' Closes the open part programs; PC-DMIS itself goes on running.
        Public Sub Quit()
            While PartPrograms.Count > 0
                PartPrograms.Programs(0).Close()
            End While
        End Sub
    End Class

    Public Class Machine
        Public ReadOnly Property Name As String

        Friend Sub New(ByVal name As String)
            Me.Name = name
        End Sub
    End Class

    Public Class Machines
        Private ReadOnly m_Machines As New List(Of Machine)

        Friend Sub New(ByVal name As String)
            If Not String.IsNullOrEmpty(name) Then m_Machines.Add(New Machine(name))
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return m_Machines.Count
            End Get
        End Property

        ' One-based.
        Default Public ReadOnly Property Item(ByVal index As Integer) As Machine
            Get
                Return m_Machines(index - 1)
            End Get
        End Property
    End Class

    Public Class PartPrograms
        Friend ReadOnly Programs As New List(Of PartProgram)

        Public ReadOnly Property Count As Integer
            Get
                Return Programs.Count
            End Get
        End Property

        Public Function Open(ByVal FileName As String, ByVal MachineName As String) As PartProgram
            Dim program As New PartProgram(Me, FileName)
            Programs.Add(program)
            Return program
        End Function
    End Class

    Public Class PartProgram
        Private ReadOnly m_Owner As PartPrograms

        Public ReadOnly Property FullName As String
        Public ReadOnly Property Commands As New Commands
        Public Property Visible As Boolean
        Public Property ExecuteDialogVisible As Boolean
        Public ReadOnly Property ExecutionWasCancelled As Boolean

        Friend Sub New(ByVal owner As PartPrograms, ByVal fileName As String)
            m_Owner = owner
            FullName = fileName
            For Each line As String In File.ReadAllLines(MapPath(fileName))
                If line.Trim() <> "" Then Commands.List.Add(Command.Parse(Commands, line))
            Next
        End Sub

        ' Runs the marked commands in order: a FILE command writes its file (one that cannot be
        ' written is left out), a CANCEL command ends the run as cancelled.
        Public Function Execute() As Boolean
            _ExecutionWasCancelled = False
            For Each cmd As Command In Commands.List.ToArray()
                If Not cmd.Marked Then Continue For
                Select Case cmd.Kind
                    Case "FILE"
                        Try
                            File.WriteAllText(MapPath(Expand(cmd.Fields("PATH"))), Expand(cmd.Fields("TEXT")).Replace("\n", vbCrLf))
                        Catch ex As IOException
                        Catch ex As UnauthorizedAccessException
                        End Try
                    Case "CANCEL"
                        _ExecutionWasCancelled = True
                        Exit For
                End Select
            Next
            Return Not _ExecutionWasCancelled
        End Function

        ' {NAME} is the value of an assignment, {ID.FIELD} a field of a command.
        Private Function Expand(ByVal text As String) As String
            Return Regex.Replace(text, "\{([^}.]+)(?:\.([^}]+))?\}",
                Function(m)
                    For Each cmd As Command In Commands.List
                        If m.Groups(2).Success Then
                            If cmd.ID = m.Groups(1).Value AndAlso cmd.Fields.ContainsKey(m.Groups(2).Value) Then Return cmd.Fields(m.Groups(2).Value)
                        ElseIf cmd.Kind = "ASSIGN" AndAlso cmd.Fields("NAME") = m.Groups(1).Value Then
                            Return cmd.Fields("VALUE").Trim().Trim(""""c)
                        End If
                    Next
                    Return m.Value
                End Function)
        End Function

        ' Saves the program and closes it.
        Public Sub Close()
            Dim lines As New List(Of String)
            For Each cmd As Command In Commands.List
                lines.Add(cmd.ToLine())
            Next
            File.WriteAllLines(MapPath(FullName), lines)
            m_Owner.Programs.Remove(Me)
        End Sub
    End Class

    Public Class Commands
        Friend ReadOnly List As New List(Of Command)
        Private m_InsertAfter As Command

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        ' One-based.
        Default Public ReadOnly Property Item(ByVal index As Integer) As Command
            Get
                Return List(index - 1)
            End Get
        End Property

        Public Sub MarkAll(ByVal Mark As Boolean)
            For Each cmd As Command In List
                cmd.Marked = Mark
            Next
        End Sub

        ' Following Adds come after this command; without one they go to the end.
        Public Function InsertionPointAfter(ByVal Cmd As Command) As Boolean
            m_InsertAfter = Cmd
            Return List.Contains(Cmd)
        End Function

        Public Function Add(ByVal Type As OBTYPE, ByVal AutoPosition As Boolean) As Command
            Dim kind As String = If(Type = OBTYPE.OB_TYPE_COMMENT, "COMMENT", If(Type = OBTYPE.OB_TYPE_PARAMETER_COMMENT, "ASSIGN", "LABEL"))
            Dim cmd As Command = Command.Parse(Me, kind)
            Dim index As Integer = If(m_InsertAfter IsNot Nothing AndAlso List.Contains(m_InsertAfter), List.IndexOf(m_InsertAfter) + 1, List.Count)
            List.Insert(index, cmd)
            m_InsertAfter = cmd
            Return cmd
        End Function
    End Class

    Public Class Command
        Private Shared ReadOnly Layouts As New Dictionary(Of String, String()) From {
            {"LABEL", {"ID"}},
            {"ASSIGN", {"ID", "NAME", "VALUE"}},
            {"COMMENT", {"ID", "TEXT"}},
            {"PRECISION", {"ID", "DIGITS"}},
            {"LOADPROBE", {"ID", "FILE"}},
            {"POINT", {"ID", "X", "Y", "Z"}},
            {"DIM", {"ID", "TYPE", "FEAT1", "FEAT2", "NOMINAL", "PLUS", "MINUS", "MEASURED"}},
            {"FILE", {"ID", "PATH", "TEXT"}},
            {"CANCEL", {"ID"}}}

        Private ReadOnly m_Owner As Commands
        Private m_RemovedAt As Integer = -1
        Friend ReadOnly Kind As String
        Friend ReadOnly Fields As New Dictionary(Of String, String)

        Public Property Marked As Boolean

        Private Sub New(ByVal owner As Commands, ByVal kind As String)
            m_Owner = owner
            Me.Kind = kind
        End Sub

        Friend Shared Function Parse(ByVal owner As Commands, ByVal line As String) As Command
            Dim parts As String() = line.Split("|"c)
            If Not Layouts.ContainsKey(parts(0)) Then Throw New InvalidDataException("Unknown command: " & line)
            Dim cmd As New Command(owner, parts(0))
            Dim layout As String() = Layouts(cmd.Kind)
            For i As Integer = 0 To layout.Length - 1
                cmd.Fields(layout(i)) = If(i + 1 < parts.Length, parts(i + 1), "")
            Next
            Return cmd
        End Function

        Friend Function ToLine() As String
            Dim parts As New List(Of String) From {Kind}
            For Each field As String In Layouts(Kind)
                parts.Add(Fields(field))
            Next
            Return String.Join("|", parts)
        End Function

        Public ReadOnly Property ID As String
            Get
                Return Fields("ID")
            End Get
        End Property

        Public ReadOnly Property [Type] As Integer
            Get
                Select Case Kind
                    Case "DIM" : Return CInt(ToNumber(Fields("TYPE")))
                    Case "COMMENT" : Return OBTYPE.OB_TYPE_COMMENT
                    Case "ASSIGN" : Return OBTYPE.OB_TYPE_PARAMETER_COMMENT
                    Case "LABEL" : Return OBTYPE.OB_TYPE_PROBE
                    Case Else : Return 0
                End Select
            End Get
        End Property

        Public ReadOnly Property TypeDescription As String
            Get
                Select Case Kind
                    Case "PRECISION" : Return "Dimension Display Precision"
                    Case "LOADPROBE" : Return "Load Probe"
                    Case "DIM" : Return "Dimension"
                    Case Else : Return StrConv(Kind, VbStrConv.ProperCase)
                End Select
            End Get
        End Property

        Public ReadOnly Property IsDimension As Boolean
            Get
                Return Kind = "DIM"
            End Get
        End Property

        Public ReadOnly Property IsComment As Boolean
            Get
                Return Kind = "COMMENT"
            End Get
        End Property

        Public ReadOnly Property IsModal As Boolean
            Get
                Return Kind = "PRECISION"
            End Get
        End Property

        Public ReadOnly Property IsFlowControl As Boolean
            Get
                Return Kind = "LABEL" OrElse Kind = "ASSIGN"
            End Get
        End Property

        Public ReadOnly Property IsLoadProbe As Boolean
            Get
                Return Kind = "LOADPROBE"
            End Get
        End Property

        Public ReadOnly Property DimensionCommand As DimensionCmd
            Get
                Return If(IsDimension, New DimensionCmd(Me), Nothing)
            End Get
        End Property

        Public ReadOnly Property ModalCommand As ModalCmd
            Get
                Return If(IsModal, New ModalCmd(Me), Nothing)
            End Get
        End Property

        Public ReadOnly Property FlowControlCommand As FlowControlCmd
            Get
                Return If(IsFlowControl, New FlowControlCmd(Me), Nothing)
            End Get
        End Property

        Public ReadOnly Property LoadProbeCommand As LoadProbeCmd
            Get
                Return If(IsLoadProbe, New LoadProbeCmd(Me), Nothing)
            End Get
        End Property

        Private Shared Function FieldName(ByVal field As ENUM_FIELD_TYPES) As String
            Select Case field
                Case ENUM_FIELD_TYPES.FIELD_TYPE_ALIGN_SETUP_Name : Return "ID"
                Case ENUM_FIELD_TYPES.FIELD_TYPE_ALIGN_SETUP_files : Return "FILE"
                Case ENUM_FIELD_TYPES.FIELD_TYPE_ALIGN_SETUP_ABC1A_X : Return "X"
                Case ENUM_FIELD_TYPES.FIELD_TYPE_ALIGN_SETUP_ABC1A_Y : Return "Y"
                Case ENUM_FIELD_TYPES.FIELD_TYPE_ALIGN_SETUP_ABC1A_Z : Return "Z"
                Case ENUM_FIELD_TYPES.FIELD_TYPE_COMM_COMMENT : Return "TEXT"
                Case ENUM_FIELD_TYPES.FIELD_TYPE_MATH_functions_4 : Return "NAME"
                Case ENUM_FIELD_TYPES.FIELD_TYPE_MATH_functions_7 : Return "VALUE"
                Case Else : Return field.ToString()
            End Select
        End Function

        Public Function PutText(ByVal Text As String, ByVal Field As ENUM_FIELD_TYPES, ByVal Index As Integer) As Boolean
            Fields(FieldName(Field)) = Text
            Return True
        End Function

        Public Function GetText(ByVal Field As ENUM_FIELD_TYPES, ByVal Index As Integer) As String
            Dim value As String = Nothing
            Return If(Fields.TryGetValue(FieldName(Field), value), value, "")
        End Function

        Public Function GetExpression(ByVal Field As ENUM_FIELD_TYPES, ByVal Index As Integer) As String
            Return GetText(Field, Index)
        End Function

        Public Function SetToggleString(ByVal Value As Integer, ByVal Field As ENUM_FIELD_TYPES, ByVal Index As Integer) As Boolean
            Return PutText(CStr(Value), Field, Index)
        End Function

        Public Function ReDraw() As Boolean
            Return True
        End Function

        ' Removes this command. Once removed, a further Remove takes the command that has moved
        ' into its place.
        Public Function Remove() As Boolean
            Dim index As Integer = m_Owner.List.IndexOf(Me)
            If index < 0 Then index = m_RemovedAt
            If index < 0 OrElse index >= m_Owner.List.Count Then Return False
            m_Owner.List.RemoveAt(index)
            m_RemovedAt = index
            Return True
        End Function
    End Class

    Public Class DimensionCmd
        Private ReadOnly m_Cmd As Command

        Friend Sub New(ByVal cmd As Command)
            m_Cmd = cmd
        End Sub

        Public ReadOnly Property ID As String
            Get
                Return m_Cmd.ID
            End Get
        End Property

        Public ReadOnly Property Feat1 As String
            Get
                Return m_Cmd.Fields("FEAT1")
            End Get
        End Property

        Public ReadOnly Property Feat2 As String
            Get
                Return m_Cmd.Fields("FEAT2")
            End Get
        End Property

        Public ReadOnly Property NOMINAL As Double
            Get
                Return ToNumber(m_Cmd.Fields("NOMINAL"))
            End Get
        End Property

        Public ReadOnly Property Measured As Double
            Get
                Return ToNumber(m_Cmd.Fields("MEASURED"))
            End Get
        End Property

        Public ReadOnly Property Plus As Double
            Get
                Return ToNumber(m_Cmd.Fields("PLUS"))
            End Get
        End Property

        Public ReadOnly Property Minus As Double
            Get
                Return ToNumber(m_Cmd.Fields("MINUS"))
            End Get
        End Property

        Public ReadOnly Property Deviation As Double
            Get
                Return Measured - NOMINAL
            End Get
        End Property

        ' How far the deviation lies outside the tolerance band; 0 inside it.
        Public ReadOnly Property OutTol As Double
            Get
                If Deviation > Plus Then Return Deviation - Plus
                If Deviation < -Minus Then Return Deviation + Minus
                Return 0
            End Get
        End Property
    End Class

    Public Class ModalCmd
        Private ReadOnly m_Cmd As Command

        Friend Sub New(ByVal cmd As Command)
            m_Cmd = cmd
        End Sub

        Public ReadOnly Property Digits As Integer
            Get
                Return CInt(ToNumber(m_Cmd.Fields("DIGITS")))
            End Get
        End Property
    End Class

    Public Class FlowControlCmd
        Private ReadOnly m_Cmd As Command

        Friend Sub New(ByVal cmd As Command)
            m_Cmd = cmd
        End Sub

        Public Function GetLeftSideOfExpression() As String
            Return If(m_Cmd.Kind = "ASSIGN", m_Cmd.Fields("NAME"), "")
        End Function

        Public ReadOnly Property Label As String
            Get
                Return If(m_Cmd.Kind = "LABEL", m_Cmd.ID, "")
            End Get
        End Property
    End Class

    Public Class LoadProbeCmd
        Private ReadOnly m_Cmd As Command

        Friend Sub New(ByVal cmd As Command)
            m_Cmd = cmd
        End Sub

        Public ReadOnly Property filename As String
            Get
                Return m_Cmd.Fields("FILE")
            End Get
        End Property
    End Class

    ' Declared by the program, never used.
    Public Class PointData
    End Class

    Public Class RegistrySettings
    End Class

    Public Class RegistrySetting
    End Class

End Namespace
