Imports System.Runtime.InteropServices

Public Class HaspModule

    ''' <summary>
    ''' The entry points are bound by export ordinal, so they depend on the ordinal order in
    ''' myhasp.dll.
    ''' </summary>
    <DllImport("myhasp.dll", EntryPoint:="#1")> _
    Public Shared Function HaspIsOk() As Integer  ' Return 0 = Hasp present Else  Hasp key not present or device not found
    End Function

    'Returs 0 if feature flag is ok
    'Remember that the lpdata must be declared as Integer and set to 0 because is an output value
    'The last parameter must be declared as Integer!!!


    <DllImport("myhasp.dll", EntryPoint:="#3")> _
    Public Shared Function HASPGetModule(ByVal ModuleName As Integer, ByRef notused As Single, ByRef ModuleData As Integer) As Integer
    End Function

    <DllImport("myhasp.dll", SetLastError:=True)> _
    Public Shared Function SetDllDirectory(ByVal lpPathName As String) As Boolean
    End Function

    ''' <summary>
    ''' This changes PATH only for this process and the DLL loads that follow. For example, PATH
    ''' "C:\a" plus {"x","y"} gives "C:\a;x;y", and an unset PATH gives ";x;y".
    ''' </summary>
    Private Shared Sub AddEnvironmentPaths(ByVal paths() As String)
        Dim envVelue = Environment.GetEnvironmentVariable("PATH") 'Return nothing if not found
        Dim path As String = If(envVelue, String.Empty)

        path = path & ";" & String.Join(";", paths)
        Environment.SetEnvironmentVariable("PATH", path)

    End Sub

    ' Check if the Module 0 is Ok one time for all the application
    '
    'Returnvalue:
    '            -1     USB Key Locked or not present
    '            -2     Hasp DLL error
    '             0     OK
    '             1     Not Authorised
    Public Function IsEdmAuthorised() As Integer
        Dim lpData As Single
        Dim modvalue, modvalue1 As Integer
        Dim modvalue2, retvalue As Integer
        Dim TestDir As String
        modvalue = 0
        modvalue1 = 100
        modvalue2 = 136
        modvalue1 = 140
        retvalue = 0
        lpData = 0

        Dim intCode As Integer

        Try
            TestDir = My.Computer.FileSystem.CurrentDirectory
            Console.WriteLine(TestDir)

            intCode = HaspIsOk()
            If intCode = 0 Then 'Hasp Key present
                ' VB And does not short-circuit, so both module queries always run. Both write
                ' into modvalue, and 1 comes back only when both calls return 0.
                If (0 = HASPGetModule(modvalue2, lpData, modvalue)) And (0 = HASPGetModule(modvalue1, lpData, modvalue)) Then
                    retvalue = 1
                    Console.WriteLine("DorlaLin NOT AUTORIZED")
                Else
                    retvalue = 0
                    Console.WriteLine("DorlaLin is OK")
                End If
            Else

                retvalue = -1  'Key Locked or not present
                Console.WriteLine("Hasp Key is not connected.")
            End If

        Catch ex As Exception
            ' A DLL that cannot be loaded or an entry point that cannot be found throws on the
            ' first call, and either case comes back as -2.
            retvalue = -2
            Console.WriteLine("Hasp DLL not found in current folder")
        End Try

        IsEdmAuthorised = retvalue

    End Function



End Class
