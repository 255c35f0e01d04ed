' Stand-in for the drive, folder and file list boxes of the VB6 compatibility library
' (Microsoft.VisualBasic.Compatibility.VB6): they list this machine's drives, folders and files.
Imports System.IO

Namespace Microsoft.VisualBasic.Compatibility.VB6

    Friend Module PathNames
        ' Backslashes become this machine's separator; a trailing separator is dropped except at a root.
        Function Normalize(ByVal value As String) As String
            Dim full As String = Path.GetFullPath(value.Replace("\"c, Path.DirectorySeparatorChar))
            If full.Length > Path.GetPathRoot(full).Length Then full = full.TrimEnd(Path.DirectorySeparatorChar)
            Return full
        End Function
    End Module

    Public Class DriveListBox
        Inherits ComboBox

        Public Sub New()
            DropDownStyle = ComboBoxStyle.DropDownList
            For Each d As DriveInfo In DriveInfo.GetDrives()
                If d.IsReady Then Items.Add(d.Name)
            Next
            Drive = Path.GetPathRoot(Directory.GetCurrentDirectory())
        End Sub

        Public Property Drive As String
            Get
                Return Text
            End Get
            Set(ByVal value As String)
                For i As Integer = 0 To Items.Count - 1
                    If Items(i).ToString().StartsWith(value, StringComparison.OrdinalIgnoreCase) Then
                        SelectedIndex = i
                        Exit For
                    End If
                Next
            End Set
        End Property
    End Class

    Public Class DirListBox
        Inherits ListBox

        Public Event Change As EventHandler
        ' The folders shown: the current folder's ancestors from the root, the current folder, its subfolders.
        Private ReadOnly m_Dirs As New List(Of String)
        Private m_Current As Integer
        Private m_Path As String

        Public Sub New()
            Path = Directory.GetCurrentDirectory()
        End Sub

        Public Property Path As String
            Get
                Return m_Path
            End Get
            Set(ByVal value As String)
                Dim full As String = Normalize(value)
                If Not Directory.Exists(full) Then Throw New DirectoryNotFoundException(value)
                m_Path = full
                m_Dirs.Clear()
                Dim d As DirectoryInfo = New DirectoryInfo(full)
                While d IsNot Nothing
                    m_Dirs.Insert(0, d.FullName)
                    d = d.Parent
                End While
                m_Current = m_Dirs.Count - 1
                Dim subDirs As String() = Directory.GetDirectories(full)
                Array.Sort(subDirs, StringComparer.OrdinalIgnoreCase)
                m_Dirs.AddRange(subDirs)
                Items.Clear()
                For i As Integer = 0 To m_Dirs.Count - 1
                    Dim name As String = IO.Path.GetFileName(m_Dirs(i))
                    If name = "" Then name = m_Dirs(i)
                    Items.Add(New String(" "c, 2 * Math.Min(i, m_Current + 1)) & name)
                Next
                SelectedIndex = m_Current
                RaiseEvent Change(Me, EventArgs.Empty)
            End Set
        End Property

        ' The selected item counted from the current folder: -1 is the current folder, 0 its first
        ' subfolder, -2 its parent.
        Public ReadOnly Property DirListIndex As Integer
            Get
                If SelectedIndex < 0 Then Return -1
                Return SelectedIndex - m_Current - 1
            End Get
        End Property

        Public ReadOnly Property DirList(ByVal index As Integer) As String
            Get
                Return m_Dirs(m_Current + 1 + index)
            End Get
        End Property

        Protected Overrides Sub OnDoubleClick(ByVal e As EventArgs)
            If SelectedIndex >= 0 Then Path = m_Dirs(SelectedIndex)
            MyBase.OnDoubleClick(e)
        End Sub
    End Class

    Public Class FileListBox
        Inherits ListBox

        Private m_Path As String = Directory.GetCurrentDirectory()
        Private m_Pattern As String = "*.*"

        Public Property Path As String
            Get
                Return m_Path
            End Get
            Set(ByVal value As String)
                m_Path = Normalize(value)
                Refill()
            End Set
        End Property

        ' One or more patterns separated by ";", matched without regard to case as Windows does.
        Public Property Pattern As String
            Get
                Return m_Pattern
            End Get
            Set(ByVal value As String)
                m_Pattern = value
                Refill()
            End Set
        End Property

        Private Sub Refill()
            Items.Clear()
            If Not Directory.Exists(m_Path) Then Return
            ' Every file is listed here, hidden and system files too; the library's FileListBox
            ' leaves those out unless its Hidden or System property is set to True.
            Dim files As String() = Directory.GetFiles(m_Path)
            Array.Sort(files, StringComparer.OrdinalIgnoreCase)
            For Each file As String In files
                Dim name As String = IO.Path.GetFileName(file)
                For Each p As String In m_Pattern.Split(";"c)
                    p = Trim(p)
                    If p = "*.*" Then p = "*"
                    ' Like treats # as any digit and [ ] as a character list, while Windows file
                    ' patterns, which the library's FileListBox follows, take those characters
                    ' literally.
                    If LCase(name) Like LCase(p) Then
                        Items.Add(name)
                        Exit For
                    End If
                Next
            Next
        End Sub
    End Class

End Namespace
