Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Text
Imports System.Runtime.InteropServices

''' <summary>
''' The string overload is picked for String arguments and the Object overload for anything else.
''' </summary>
Module modLenB
    Public Function LenB(ByVal ObjStr As _
       String) As Integer
        ' An empty string returns 0 without creating an encoder.
        If Len(ObjStr) = 0 Then
            Return 0
        End If
        ' UTF-16 counts two bytes per character, so "abc" gives 6.
        Dim uniEncoding As _
          System.Text.UnicodeEncoding = New _
          System.Text.UnicodeEncoding()
        'return the number of bytes
        Return uniEncoding.GetByteCount(ObjStr)
    End Function

    Public Function LenB(ByVal Obj As Object) As Integer
        'This is not great code.
        '1. It promotes multiple return statements
        '2. It causes an additional error Catch
        'in cases where the object cannot be 
        'converted, it should be converted with an unhandled error
        If Obj Is Nothing Then
            Return 0
        End If
        ' A String passed as Object is counted in bytes, as the String overload counts it.
        If TypeOf Obj Is String Then Return LenB(CStr(Obj))
        Try
            Return Len(Obj) 'Len performs implicit conversion
        Catch ex As Exception
            Try
                Return Runtime.InteropServices.Marshal.SizeOf(Obj)
            Catch ex2 As Exception
                ' -1 means the value could neither be measured by Len nor marshalled.
                Return -1
            End Try
        End Try
    End Function

End Module
