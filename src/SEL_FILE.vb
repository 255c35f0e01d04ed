' A picker for part-program files, built from drive, directory and file list boxes. Read fills in
' the title and extension filter and chooses a starting directory from the shared INPUT_DIR, or
' else from ChuckPartProgram. It then shows the form and spins DoEvents until Result leaves 0. OK
' and a file double-click set 2, while Cancel and other closes set 1. The chosen path travels in
' the shared SELECTED_FILE, and DIR_NAME_Change stores the browsed directory in INPUT_DIR for the
' next call.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Imports VB = Microsoft.VisualBasic

Friend Class SEL_FILE
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' 0 while the form is open, 1 for cancel, 2 for an accepted file; Read returns it.
    ''' </summary>
    Public Result As Short
    Public SELECTED_DRV As String
    Public EXT_STR As String
    Public PrbFile As String

    Dim m_ControlsCollection As ParseControls.ControlsCollection

    Public ReadOnly Property MyControls() As Collection
        Get
            MyControls = m_ControlsCollection.Controls
        End Get
    End Property

    Default Public ReadOnly Property Read(ByVal Title As String, ByVal EXTENSION As String) As Short
        Get
            Dim path1 As String

            path1 = ChuckPartProgram
            ' The current program path is kept only if it holds a backslash and "PRG" in any case,
            ' so "D:\JOBS\A.PRG" survives and a bare name is dropped.
            If InStr(1, path1, "\", CompareMethod.Text) = 0 _
                 Or InStr(1, path1, "PRG", CompareMethod.Text) = 0 Then path1 = ""
            Frame_label.Text = Title
            SELECTED_DRV = VB.Left(DRV_NAME.Drive, 2) & "\"
            FILE_EXT.Text = EXTENSION
            FILE_LIST.Pattern = FILE_EXT.Text
            ' Last four characters, lowercased, used as the suffix to append: "*.PRG" gives
            ' ".prg".
            EXT_STR = LCase(VB.Right(EXTENSION, 4))
            On Error Resume Next
            If INPUT_DIR = "" Then
                I = InStrRev(path1, "\", -1, CompareMethod.Text) - 1
                If I <= 0 Then
                    DIR_NAME.Path = SELECTED_DRV
                Else
                    INPUT_DIR = VB.Left(path1, I)
                    DIR_NAME.Path = INPUT_DIR
                    ' Error 76 is VB's "path not found"; Resume Next lets the code fall back to
                    ' C:\ instead of failing.
                    If Err.Number = 76 Then DIR_NAME.Path = "C:\"
                End If
                If path1 <> "" Then
                    FILE_NAME.Text = path1
                    ' On this first call the stored directory was just set, so the Dir check below
                    ' is skipped.
                    GoTo CONTINUE_READ
                End If
            End If
            Dim FName As String
            FName = Dir(INPUT_DIR, FileAttribute.Directory)
            If FName <> "" Then
                ' INPUT_DIR carries the trailing backslash added by DIR_NAME_Change, so cutting at
                ' the last one gives the folder itself: "D:\JOBS\" gives I = 7 and "D:\JOBS".
                I = InStrRev(INPUT_DIR, "\", -1, CompareMethod.Text) - 1
                DIR_NAME.Path = VB.Left(INPUT_DIR, I)
            End If
            If path1 <> "" Then
                FILE_NAME.Text = path1
            End If
CONTINUE_READ:
            Result = 0
            Me.Text = Title
            Call VB6.ShowForm(Me, 1, Nothing)
            ' Handlers set Result to end the wait; until then DoEvents keeps the form responsive.
            While Result = 0
                System.Windows.Forms.Application.DoEvents()
            End While
            Read = Result
        End Get
    End Property

    ''' <summary>
    ''' The form itself stands for the file dialog; ShowOpen is Read under its dialog name.
    ''' </summary>
    Public ReadOnly Property CMM_DIALOG() As SEL_FILE
        Get
            Return Me
        End Get
    End Property

    Public Function ShowOpen(ByVal Title As String, ByVal EXTENSION As String) As Short
        Return Read(Title, EXTENSION)
    End Function

    Private Sub FILE_LIST_DoubleClick(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles FILE_LIST.DoubleClick
        ' Item text is only the file name, so the list's folder is prefixed.
        SELECTED_FILE = FILE_LIST.Path & "\" & FILE_LIST.Items(FILE_LIST.SelectedIndex)
        ' A file that is no part program is refused, as OK refuses it.
        If InStr(1, SELECTED_FILE, ".PRG", CompareMethod.Text) = 0 Then
            MainPage.ERRORS.Text = LANG(564)
            Exit Sub
        End If
        MainPage.ProgramNameText.Text = SELECTED_FILE
        FILE_NAME.Text = SELECTED_FILE
        ' Accepting here also writes the name to the main page, which the OK path does not do.
        Result = 2
        Me.Close()
    End Sub

    Private Sub FILE_NAME_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles FILE_NAME.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If FILE_NAME.Text = "" Then GoTo EventExitSub
        If KeyAscii = System.Windows.Forms.Keys.Return Then
            SELECTED_FILE = FILE_NAME.Text
            ' Enter with no matching suffix appends it to SELECTED_FILE only, not to the text box:
            ' "A" becomes "A.prg".
            If LCase(VB.Right(SELECTED_FILE, 4)) = EXT_STR Then GoTo EventExitSub
            SELECTED_FILE = SELECTED_FILE & EXT_STR
        End If
EventExitSub:
        ' KeyAscii is never zeroed here, so every key still reaches the box.
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub

    Private Sub FILE_NAME_Validating(ByVal eventSender As Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles FILE_NAME.Validating
        Dim Cancel As Boolean = eventArgs.Cancel
        If FILE_NAME.Text = "" Then GoTo EventExitSub
        ' Same suffix rule as Enter, applied when focus leaves the box; Cancel is passed back
        ' unchanged, so leaving is never blocked.
        SELECTED_FILE = FILE_NAME.Text
        If LCase(VB.Right(SELECTED_FILE, 4)) = EXT_STR Then GoTo EventExitSub
        SELECTED_FILE = SELECTED_FILE & EXT_STR
EventExitSub:
        eventArgs.Cancel = Cancel
    End Sub

    Private Sub CANCEL_BUTTON_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles CANCEL_BUTTON.Click
        ' Puts the form back where Load places it, 50 twips below STARTUP_DLG at 8460 by 4200
        ' twips.
        Me.Left = STARTUP_DLG.Left
        Me.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(STARTUP_DLG.Top) + VB6.PixelsToTwipsY(STARTUP_DLG.Height) + 50)
        Me.Width = VB6.TwipsToPixelsX(8460)
        Me.Height = VB6.TwipsToPixelsY(4200)
        Result = 1
        Me.Close()
    End Sub

    Private Sub DIR_NAME_Change(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles DIR_NAME.Change
        ' The file list follows the directory, and the name box shows that folder with a trailing
        ' backslash.
        FILE_LIST.Path = DIR_NAME.DirList(DIR_NAME.DirListIndex)
        FILE_NAME.Text = FILE_LIST.Path
        If VB.Right(FILE_NAME.Text, 1) <> "\" Then
            FILE_NAME.Text = FILE_NAME.Text & "\"
        End If
        SELECTED_FILE = FILE_NAME.Text
        INPUT_DIR = SELECTED_FILE
    End Sub

    Private Sub DRV_NAME_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles DRV_NAME.SelectedIndexChanged
        On Error Resume Next
        ' Error 68 is VB's "device unavailable". The drive box is reset to the drive the directory
        ' list still shows.
        SELECTED_DRV = VB.Left(DRV_NAME.Drive, 2) & "\"
        DIR_NAME.Path = SELECTED_DRV
        If Err.Number = 68 Then
            MsgBox(LANG(551), MsgBoxStyle.OkOnly)
            DRV_NAME.Drive = VB.Left(DIR_NAME.Path, 2)
        End If
    End Sub

    Private Sub FILE_EXT_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles FILE_EXT.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = System.Windows.Forms.Keys.Return Then
            ' The filter applies on Enter here and on leaving the box below.
            FILE_LIST.Pattern = FILE_EXT.Text
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub

    Private Sub FILE_EXT_Validating(ByVal eventSender As Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles FILE_EXT.Validating
        Dim Cancel As Boolean = eventArgs.Cancel
        FILE_LIST.Pattern = FILE_EXT.Text
        eventArgs.Cancel = Cancel
    End Sub

    Private Sub SEL_FILE_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load
        Me.Left = STARTUP_DLG.Left
        Me.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(STARTUP_DLG.Top) + VB6.PixelsToTwipsY(STARTUP_DLG.Height) + 50)
        Me.Width = VB6.TwipsToPixelsX(8460)
        Me.Height = VB6.TwipsToPixelsY(4200)
        Me.Text = LANG(651)
        ' The collection must exist before UpdateCtrls and before MyControls is read.
        m_ControlsCollection = New ParseControls.ControlsCollection(Me)
        ParseControls.UpdateCtrls(650, m_ControlsCollection, Me)
    End Sub

    Private Sub SEL_FILE_FormClosing(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason
        ' Closing is refused only when the reason is None. Every other reason lets the form close,
        ' and a close without OK or Cancel, such as from the title bar, counts as Cancel.
        Select Case UnloadMode
            Case System.Windows.Forms.CloseReason.None
                Cancel = True
            Case Else
                Cancel = False
                If Result = 0 Then Result = 1
        End Select
        eventArgs.Cancel = Cancel
    End Sub

    Private Sub OK_BUTTON_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles OK_BUTTON.Click
        ' An empty name returns without closing, so Result stays 0 and Read keeps waiting.
        If FILE_NAME.Text = "" Then
            SELECTED_FILE = ""
            Exit Sub
        End If
        SELECTED_FILE = FILE_NAME.Text
        ' ".PRG" may appear anywhere in the path, in any case, so "a.prg" passes.
        If InStr(1, SELECTED_FILE, ".PRG", CompareMethod.Text) = 0 Then
            MainPage.ERRORS.Text = LANG(564)
            Exit Sub
        End If
        Result = 2
        Me.Close()
    End Sub

    Private Sub FILE_LIST_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles FILE_LIST.SelectedIndexChanged
        ' A single click only fills the name box; OK or a double-click is still needed to finish.
        SELECTED_FILE = FILE_LIST.Path & "\" & FILE_LIST.Items(FILE_LIST.SelectedIndex)
        If InStr(1, SELECTED_FILE, ".PRG", CompareMethod.Text) = 0 Then
            MainPage.ERRORS.Text = LANG(564)
            Exit Sub
        End If
        FILE_NAME.Text = SELECTED_FILE
    End Sub
End Class
