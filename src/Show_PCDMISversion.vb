' Lets the user pick a program folder from a list, read that program's version, and store the
' folder and version in settings and CUSTOMER. Selecting a row copies its path (sub-item 2) into
' SelectedVersion and unchecks the version check box. Checking the box runs PCD_VersionIs on that
' path, then ClosePCDMIS, and enables OK. btAdd appends rows entered in a PathEntry dialog. SelIdx
' is set on each selection change and is the row index that the selection and check-box handlers
' read.
Imports System.Media
Imports System.Windows.Forms
Imports ParseControls.ControlsCollection

Public Class Show_PCDMISversion
    Dim m_ControlsCollection As ParseControls.ControlsCollection
    ''' <summary>
    ''' Set for selection and deselection alike, so it can name a row that is no longer selected.
    ''' </summary>
    Public SelIdx As Integer

    Public ReadOnly Property MyControls() As Microsoft.VisualBasic.Collection
        Get
            MyControls = m_ControlsCollection.Controls
        End Get
    End Property

    ''' <summary>
    ''' End stops the whole application at once rather than closing only this form.
    ''' </summary>
    Private Sub EXIT_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EXIT_Button.Click
        End
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' The folder always gets a trailing backslash. OK is enabled only after a successful ID
        ' read of the selected row, so VERSION holds that read or "NONE" from a later failed one.
        My.Settings.PCD_Folder = GetAbsolutePath(SelectedVersion.Text) & "\"
        CUSTOMER.FOLDER = My.Settings.PCD_Folder
        My.Settings.PCD_Version = CUSTOMER.VERSION
        Me.Close()
    End Sub

    Private Sub lstPrograms_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles lstPrograms.ItemSelectionChanged
        ' Clearing the folder means a changed selection leaves no folder in settings until OK
        ' stores one.
        My.Settings.PCD_Folder = ""
        SelIdx = e.Item.Index
        GetPCD_Version.Enabled = True
        RememberThis.Enabled = True
    End Sub

    Private Sub lstPrograms_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstPrograms.SelectedIndexChanged

        If lstPrograms.SelectedItems.Count = 0 Then
            Exit Sub
        End If
        SelectedVersion.Text = lstPrograms.Items(SelIdx).SubItems(2).Text
        VersionID.Text = ""
        ' The toggle handler returns on Unchecked, so this reset starts no read. OK waits for the
        ' version of this row to be read.
        GetPCD_Version.Checked = False
        OK_Button.Enabled = False

    End Sub

    Private Sub GetPCD_Version_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GetPCD_Version.CheckedChanged
        Dim objSnd As SoundPlayer
        Dim sPCDPath As String
        Try
            objSnd = New SoundPlayer()
            If GetPCD_Version.CheckState = CheckState.Unchecked Then
                Exit Sub
            End If
            VersionID.BackColor = Drawing.SystemColors.ButtonFace
            VersionID.ForeColor = Drawing.Color.Red
            VersionID.Text = "Wait, please..."
            VersionID.Refresh()
            sPCDPath = lstPrograms.Items(SelIdx).SubItems(2).Text
            ' If PCD_VersionIs throws, the catch sets VERSION to "NONE" and does not enable OK.
            ' The box stays checked, so the user must uncheck it and check it again to retry.
            CUSTOMER.VERSION = PCD_VersionIs(sPCDPath)
            VersionID.ForeColor = Drawing.Color.Black
            VersionID.BackColor = Drawing.Color.Gold
            VersionID.Text = CUSTOMER.VERSION
            ClosePCDMIS()
            OK_Button.Enabled = True
        Catch ex As Exception
            CUSTOMER.VERSION = "NONE"
            VersionID.ForeColor = Drawing.Color.Black
            VersionID.Text = "Cannot identify this version!"
            SystemSounds.Hand.Play()
        End Try
    End Sub

    Public Sub New()
        InitializeComponent()
        GetPCD_Version.Enabled = False
        RememberThis.Enabled = True
        OK_Button.Enabled = False
    End Sub

    Private Sub btAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAdd.Click
        Dim EnterPath As New PathEntry
        Dim Result As System.Windows.Forms.DialogResult
        Dim Items() As String
        Dim itLine As ListViewItem

        ' TopMost is dropped so the modal PathEntry, itself TopMost, shows above this form. It is
        ' restored after the dialog closes.
        TopMost = False
        EnterPath.TopMost = True
        Result = EnterPath.ShowDialog()
        ' And evaluates both sides. An empty path adds nothing, but an empty name is accepted.
        If Result = Windows.Forms.DialogResult.OK And Not EnterPath.tbPath.Text = "" Then
            ' The row number is count + 1, so with 2 rows the new one shows 3. Converting Count to
            ' UInt16 throws above 65535 rows.
            Dim mElem As UInt16 = lstPrograms.Items.Count
            ' New String(3) makes four slots, 0 to 3, and slot 3 stays Nothing.
            Items = New String(3) {}
            Items(0) = CStr(mElem + 1)
            Items(1) = EnterPath.tbName.Text
            Items(2) = EnterPath.tbPath.Text
            itLine = New ListViewItem(Items)
            lstPrograms.Items.Add(itLine)


        End If
        ' These resets run whether or not a row was added. The folder setting and version text are
        ' cleared, but OK keeps whatever state it had.
        TopMost = True
        My.Settings.PCD_Folder = ""
        GetPCD_Version.Enabled = True
        RememberThis.Enabled = True
        VersionID.Text = ""
        GetPCD_Version.Checked = False
    End Sub
End Class
