' Holds shared declarations: module-level Word and Excel interop Global objects, two structures of
' string fields, and a watcher class. WatchExec polls for a dialog window with a given caption,
' class and child, and raises ThreadComplete once that window appears.
Imports System.Runtime.InteropServices

'====================================================================
'   Main definition module for all structures used in compounds
'====================================================================

Friend Module UpgradeSupport
    ''' <summary>
    ''' Both Global instances are created with the module and are reachable from any code in the
    ''' assembly through Friend access.
    ''' </summary>
    Friend WordGlobal_definst As Microsoft.Office.Interop.Word.Global = New Microsoft.Office.Interop.Word.Global()
    Friend ExcelGlobal_definst As Microsoft.Office.Interop.Excel.Global = New Microsoft.Office.Interop.Excel.Global()
End Module
Public Structure pFile
    Public p1 As String
    Public icon As String
    Public exe As String
    Public p4 As String
    Public p5 As String
    Public p6 As String
    Public p7 As String
End Structure

Public Structure DefFile
    Public PRG As String
    Public PRB As String
    Public BMP As String
    Public DEF As String
End Structure

Public Class Watch
    Public Event ThreadComplete(ByVal MissLock As Boolean)

    Public Sub WatchExec()
        Dim winHandle As Integer
        Dim winText As String
        Dim winClass As String
        Dim winSubName As String
        Dim winSubClass As String
        Dim MissLock As Boolean = False
        Try
            winText = "HASP Protection System"
            winClass = "#32770"
            winSubName = "Dialog"
            winSubClass = "Cancel"

            ' The loop runs until ThisWindowIsActive returns a positive handle. The event then
            ' fires once with True, and the loop ends after one more Sleep. If the window never
            ' appears, the loop never ends. Any exception ends it silently without raising the
            ' event.
            Do While MissLock = False
                winHandle = ThisWindowIsActive(winClass, winText, winSubName, winSubClass)
                If winHandle > 0 Then
                    MissLock = True
                    RaiseEvent ThreadComplete(MissLock)
                End If
                Sleep(5)
            Loop
        Catch ex As Exception
        End Try
    End Sub
End Class
