' Holds program-wide structures and flags plus shared helpers: a screen-size query that also
' stores the size in HS_PCDMIS, a single-instance guard, dialog wrappers that return a chosen file
' or folder as text, a culture-aware number test and the HASP licence check. The guard and the
' licence check can stop the process with End after a message from EDM_Languages.LANG.
Option Strict Off
Imports System
Imports System.Globalization
Imports System.IO
Imports System.Diagnostics
Module HS_GLOBAL

    Public Structure DefineOS
        Dim OS As String
        Dim PtrSize As Integer
        Dim Dir As String
        Dim Drv As String
    End Structure

    Public Structure f
        Dim I_Am_Here As Boolean
        Dim sContents As String
    End Structure
    Public Structure tParam
        Dim TipID As String
        Dim TipMeasDiam As Double
        Dim TipCalibDate As String
        Dim TipCalibTime As String
        Dim TipActivProbeOffsetZ As Double
    End Structure
    Public MATRIX_ENHANCED As Boolean
    Public ActiveOS As DefineOS
    Public TipParam As tParam
    Public FirstInstallation As Boolean

    Public ButtonSide As Integer
    ''' <summary>
    ''' Uses the working area, which leaves out the taskbar, and stores it in HS_PCDMIS.Screen_W and
    ''' Screen_H before building the text. A 1920 by 1040 area yields "Actual resolution :  1920  x
    ''' 1040".
    ''' </summary>
    Function GetScreenResolution() As String
        Dim Greater_Screen_W, Greater_Screen_H As Integer
        Dim SR As String

        Greater_Screen_W = Screen.PrimaryScreen.WorkingArea.Width
        Greater_Screen_H = Screen.PrimaryScreen.WorkingArea.Height

        HS_PCDMIS.Screen_W = Greater_Screen_W
        HS_PCDMIS.Screen_H = Greater_Screen_H


        SR = "Actual resolution :  " & CStr(HS_PCDMIS.Screen_W) & "  x  " & CStr(HS_PCDMIS.Screen_H)

        GetScreenResolution = SR
    End Function

    Sub CannotHaveBoth()
        Dim FullName As String = Process.GetCurrentProcess.MainModule.ModuleName
        Dim FileName = System.IO.Path.GetFileNameWithoutExtension(FullName)
        ' The count covers every process with this executable's name, including this one and
        ' copies started from other folders. A count above 1 therefore means another copy is
        ' running, and End then stops this one at once.
        If Process.GetProcessesByName(FileName).Length > 1 Then
            MsgBox(EDM_Languages.LANG(4), MsgBoxStyle.Critical)
            End
        End If
    End Sub

    Public Function GetFilePath(ByRef dlg As OpenFileDialog, ByVal path As String) As String
        Dim ReturnToScript As String = path

        Select Case dlg.ShowDialog
            Case Windows.Forms.DialogResult.Cancel : path = "NONE"

            Case Windows.Forms.DialogResult.OK
                Dim f As String = My.Computer.FileSystem.GetParentPath(dlg.FileName)
                Dim n As String = dlg.SafeFileName
                path = f & "@" & n
        End Select

        GetFilePath = path
        Return GetFilePath

    End Function


    Public Function isNumeric(ByVal val As String, ByVal NumberStyle As NumberStyles) As Boolean
        Dim result As Double
        ' Parsing follows the current culture as well as the given styles, so "1,5" can pass under
        ' a comma-decimal culture. A Nothing string returns False.
        isNumeric = Double.TryParse(val, NumberStyle, CultureInfo.CurrentCulture, result)
    End Function


    Public Function SetYourFolder(ByRef Mydialog As FolderBrowserDialog, ByRef MyTitle As String, ByRef MySetting As String, Optional ShowNewFolder As Boolean = True) As String
        Dim foldername As String = ""
        ' Show the FolderBrowserDialog.
        Mydialog.RootFolder = Environment.SpecialFolder.Desktop
        Mydialog.ShowNewFolderButton = ShowNewFolder
        Mydialog.Description = MyTitle

        ' OK appends a backslash, so "C:\Jobs" becomes "C:\Jobs\". Cancel returns MySetting
        ' unchanged, so the caller keeps its previous folder.
        Dim result As DialogResult = Mydialog.ShowDialog()
        Select Case result

            Case Windows.Forms.DialogResult.OK
                foldername = Mydialog.SelectedPath & "\"

            Case Windows.Forms.DialogResult.Cancel
                foldername = MySetting
        End Select


        Return foldername

    End Function


    Public EDM_Installed As Boolean = True
    Public ignoreVersion As Boolean = False
    Public Function HASP_Check() As Integer
        Dim Result As Integer
        Dim MyHaspModule = New HaspModule

        ' A code of -2 shows ROOT_DIR, disposes MainPage and ends the process. The code -1, and
        ' any other nonzero code, shows a message but is still returned for the caller to act on;
        ' only 0 means authorised.
        Result = MyHaspModule.IsEdmAuthorised()
        If Result = -2 Then
            Console.WriteLine("Hasp DLL not found in current folder") 'linia
            MsgBox(EDM_Languages.LANG(2662) & " " & HS_PCDMIS.ROOT_DIR, MsgBoxStyle.Critical, "DORLALIN")
            MainPage.Dispose() ' with the message boxes it owns, as in EndThisApp
            End
        ElseIf Result = -1 Then
            Console.WriteLine("Hasp Key is not connected.") 'linia
            MsgBox(EDM_Languages.LANG(2663), MsgBoxStyle.Critical, "DORLALIN")
        Else
            Console.WriteLine("Hasp Key connected.")
            If Result = 0 Then
                Console.WriteLine("EDM is OK")
            Else
                Console.WriteLine("EDM NOT AUTORIZED")
                MsgBox(EDM_Languages.LANG(2664), MsgBoxStyle.Critical, "DORLALIN")
            End If
        End If
        HASP_Check = Result

    End Function

End Module
