' Stand-in for the Windows functions (kernel32, user32, shell32) that DORLALIN's jobs call, for a
' machine without Windows. Same names and compatible signatures; a managed function cannot fill a
' ByVal String as a Declare does, so output buffers are ByRef.
' Windows: the stand-ins register theirs with RegisterWindow; each is a file "<pid>-<n>.window"
' holding class and caption on two lines in the folder WindowsFolder, and it lasts as long as
' its process. Its handle is pid * 100 + n.
Imports System.Collections.Generic
Imports System.Diagnostics
Imports System.IO
Imports System.Text

Public Module Win32Api

    Private ReadOnly WindowsFolder As String = Path.Combine(Path.GetTempPath(), "Win32Windows")
    Private m_WindowCount As Integer

    ' Backslashes in a Windows file name become this machine's separator.
    Private Function MapPath(ByVal fileName As String) As String
        Return fileName.Replace("\"c, Path.DirectorySeparatorChar)
    End Function

#Region "Profiles (INI files)"

    Private Function ReadLines(ByVal fileName As String, ByRef encoding As Encoding) As List(Of String)
        Dim lines As New List(Of String)
        ' Without a byte order mark the file is read and written as UTF-8 without one.
        encoding = New UTF8Encoding(False)
        If Not File.Exists(fileName) Then Return lines
        Using reader As New StreamReader(fileName, encoding, True)
            While Not reader.EndOfStream
                lines.Add(reader.ReadLine())
            End While
            encoding = reader.CurrentEncoding
        End Using
        Return lines
    End Function

    Private Function IsSection(ByVal line As String, ByVal section As String) As Boolean
        Dim t As String = line.Trim()
        Return t.StartsWith("[") AndAlso t.EndsWith("]") AndAlso
            String.Equals(t.Substring(1, t.Length - 2).Trim(), section, StringComparison.OrdinalIgnoreCase)
    End Function

    ' The line of the key within the section, or -1; sectionEnd gets the line after the section's last entry.
    Private Function FindKey(ByVal lines As List(Of String), ByVal section As String, ByVal key As String,
                             ByRef sectionStart As Integer, ByRef sectionEnd As Integer) As Integer
        sectionStart = -1 : sectionEnd = -1
        Dim found As Integer = -1
        For i As Integer = 0 To lines.Count - 1
            Dim t As String = lines(i).Trim()
            If t.StartsWith("[") Then
                If sectionStart >= 0 Then Exit For
                If IsSection(t, section) Then sectionStart = i : sectionEnd = i + 1
            ElseIf sectionStart >= 0 AndAlso t <> "" Then
                sectionEnd = i + 1
                Dim eq As Integer = t.IndexOf("="c)
                If found < 0 AndAlso key IsNot Nothing AndAlso eq > 0 AndAlso
                   String.Equals(t.Substring(0, eq).Trim(), key, StringComparison.OrdinalIgnoreCase) Then found = i
            End If
        Next
        Return found
    End Function

    Public Function GetPrivateProfileString(ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String,
                                            ByRef lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
        Dim value As String = If(lpDefault, "")
        Dim lines As List(Of String) = ReadLines(MapPath(lpFileName), Nothing)
        Dim sectionStart, sectionEnd As Integer
        Dim i As Integer = FindKey(lines, lpApplicationName, lpKeyName, sectionStart, sectionEnd)
        If i >= 0 Then
            value = lines(i).Substring(lines(i).IndexOf("="c) + 1).Trim()
            If value.Length >= 2 AndAlso (value(0) = """"c OrElse value(0) = "'"c) AndAlso value(value.Length - 1) = value(0) Then
                value = value.Substring(1, value.Length - 2)
            End If
        End If
        If value.Length > nSize - 1 Then value = value.Substring(0, Math.Max(nSize - 1, 0))
        lpReturnedString = value
        Return value.Length
    End Function

    ' The file's encoding is taken from its byte order mark, so a Unicode file reads as Unicode.
    Public Function GetPrivateProfileStringW(ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String,
                                             ByRef lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
        Return GetPrivateProfileString(lpApplicationName, lpKeyName, lpDefault, lpReturnedString, nSize, lpFileName)
    End Function

    ' Replaces the key's value in place, or adds the key at the end of its section, or adds the
    ' section at the end of the file. A Nothing value deletes the key, a Nothing key the section.
    ' Fails (0) when the file's folder does not exist, as Windows does.
    Public Function WritePrivateProfileString(ByVal lpApplicationName As String, ByVal lpKeyName As String,
                                              ByVal lpString As String, ByVal lpFileName As String) As Integer
        Dim fileName As String = MapPath(lpFileName)
        Dim folder As String = Path.GetDirectoryName(Path.GetFullPath(fileName))
        If Not Directory.Exists(folder) Then Return 0
        Dim encoding As Encoding = Nothing
        Dim lines As List(Of String) = ReadLines(fileName, encoding)
        Dim sectionStart, sectionEnd As Integer
        Dim i As Integer = FindKey(lines, lpApplicationName, lpKeyName, sectionStart, sectionEnd)
        If lpKeyName Is Nothing Then
            If sectionStart >= 0 Then lines.RemoveRange(sectionStart, sectionEnd - sectionStart)
        ElseIf lpString Is Nothing Then
            If i >= 0 Then lines.RemoveAt(i)
        ElseIf i >= 0 Then
            lines(i) = lpKeyName & "=" & lpString
        ElseIf sectionStart >= 0 Then
            lines.Insert(sectionEnd, lpKeyName & "=" & lpString)
        Else
            lines.Add("[" & lpApplicationName & "]")
            lines.Add(lpKeyName & "=" & lpString)
        End If
        Try
            File.WriteAllText(fileName, String.Join(vbCrLf, lines) & vbCrLf, encoding)
        Catch ex As IOException
            Return 0
        Catch ex As UnauthorizedAccessException
            Return 0
        End Try
        Return 1
    End Function

#End Region

    Public Function GetComputerName(ByRef lpBuffer As String, ByRef nSize As Integer) As Integer
        Dim name As String = Environment.MachineName
        If name.Length >= nSize Then
            nSize = name.Length + 1
            Return 0
        End If
        lpBuffer = name
        nSize = name.Length
        Return 1
    End Function

    ' nFolder is a CSIDL number, which System.Environment.SpecialFolder shares.
    Public Function SHGetSpecialFolderPath(ByVal hWndOwner As IntPtr, ByVal lpszPath As StringBuilder,
                                           ByVal nFolder As Integer, ByVal fCreate As Boolean) As Integer
        Dim folder As String = Environment.GetFolderPath(CType(nFolder, Environment.SpecialFolder))
        If folder = "" Then Return 0
        If fCreate Then Directory.CreateDirectory(folder)
        lpszPath.Clear().Append(folder)
        Return 1
    End Function

#Region "Windows and processes"

    Public Function RegisterWindow(ByVal className As String, ByVal caption As String) As Integer
        Directory.CreateDirectory(WindowsFolder)
        Dim pid As Integer = Process.GetCurrentProcess().Id
        m_WindowCount += 1
        ' Written aside and moved in, so that FindWindow never reads half a window.
        Dim file As String = Path.Combine(WindowsFolder, pid & "-" & m_WindowCount & ".window")
        IO.File.WriteAllLines(file & ".new", {className, caption})
        IO.File.Move(file & ".new", file)
        Return pid * 100 + m_WindowCount
    End Function

    ' A Nothing class or caption matches any. Windows of ended processes are removed on the way.
    Public Function FindWindow(ByVal lpClassName As String, ByVal lpWindowName As String) As Integer
        If Not Directory.Exists(WindowsFolder) Then Return 0
        For Each file As String In Directory.GetFiles(WindowsFolder, "*.window")
            Dim name As String() = Path.GetFileNameWithoutExtension(file).Split("-"c)
            Dim alive As Boolean
            Try
                alive = Not Process.GetProcessById(CInt(name(0))).HasExited
            Catch ex As Exception
                alive = False
            End Try
            If Not alive Then
                Try
                    IO.File.Delete(file)
                Catch ex As IOException
                End Try
                Continue For
            End If
            Dim lines As String()
            Try
                lines = IO.File.ReadAllLines(file)
            Catch ex As IOException
                Continue For
            End Try
            If (lpClassName Is Nothing OrElse lines(0) = lpClassName) AndAlso (lpWindowName Is Nothing OrElse lines(1) = lpWindowName) Then
                Return CInt(name(0)) * 100 + CInt(name(1))
            End If
        Next
        Return 0
    End Function

    ' Runs the program of the command line; a quoted program name may hold spaces. Returns 33 when
    ' it started, else Windows' error code: 2 for a missing file, 3 for a missing folder.
    Public Function WinExec(ByVal lpCmdLine As String, ByVal nCmdShow As Integer) As Integer
        Dim program, arguments As String
        Dim cmd As String = lpCmdLine.Trim()
        If cmd.StartsWith("""") Then
            Dim q As Integer = cmd.IndexOf(""""c, 1)
            program = cmd.Substring(1, q - 1)
            arguments = cmd.Substring(q + 1).Trim()
        Else
            Dim sp As Integer = cmd.IndexOf(" "c)
            program = If(sp < 0, cmd, cmd.Substring(0, sp))
            arguments = If(sp < 0, "", cmd.Substring(sp + 1).Trim())
        End If
        program = MapPath(program)
        If Not Directory.Exists(Path.GetDirectoryName(Path.GetFullPath(program))) Then Return 3
        If Not File.Exists(program) Then Return 2
        Process.Start(program, arguments)
        Return 33
    End Function

    Public Function GetTickCount() As Integer
        Return Environment.TickCount
    End Function

    ' The count of open handles (file descriptors) of the process, for GDI and USER objects alike.
    Public Function GetGuiResources(ByVal hProcess As Integer, ByVal uiFlags As Integer) As Integer
        For Each p As Process In Process.GetProcesses()
            Try
                If CInt(p.Handle) = hProcess Then Return Directory.GetFiles("/proc/" & p.Id & "/fd").Length
            Catch ex As Exception
            End Try
        Next
        Return 0
    End Function

#End Region

End Module
