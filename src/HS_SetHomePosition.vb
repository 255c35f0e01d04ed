' Shows and edits a stored home position, keeping a copy so it can be undone. Load copies
' CUSTOMER.HOME_X/Y/Z into STORE_X/Y/Z and displays the values. The read-point button, enabled
' only with DefPark on and PC-DMIS available, replaces them with a point from GetHomeCMM. Cancel
' restores the copy, while OK asks whether to call HOME before closing.
Option Strict Off
Option Explicit On
Friend Class HS_SetHomePosition
    Inherits System.Windows.Forms.Form
    Public STORE_X, STORE_Y, STORE_Z As Double

    Private Sub CancelButton_Renamed_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CancelButton_Renamed.Click
        ' With DefPark off the read-point button is disabled, so the home values cannot have
        ' changed and the form just closes.
        If My.Settings.DefPark = False Then GoTo EventExitSub
        CUSTOMER.HOME_X = STORE_X
        CUSTOMER.HOME_Y = STORE_Y
        CUSTOMER.HOME_Z = STORE_Z

        ' Pushes the restored values from Load's copy back through UPDATE_HOME.
        UPDATE_HOME()

        MainPage.ERRORS.Text = LANG(9009)

EventExitSub:
        Me.Close()
    End Sub

    Private Sub HS_SetHomePosition_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Activated repeats Load's placement, putting the form 30 pixels below the file-name frame
        ' whenever it is activated.
        Me.Top = (MainPage.Top + MainPage.Frame_FileNames.Bottom) + 30
        Me.Left = (MainPage.Left + MainPage.Frame_FileNames.Left)
        TopMost = True
    End Sub

    Private Sub HS_SetHomePosition_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        'set coords
        Me.Top = (MainPage.Top + MainPage.Frame_FileNames.Bottom) + 30
        Me.Left = (MainPage.Left + MainPage.Frame_FileNames.Left)
        TopMost = True
        If APP_PCDMIS Is Nothing = True Then
            Me.ReadPointCmd.Enabled = False
        Else
            Me.ReadPointCmd.Enabled = True
        End If

        ' The copy must be taken before any read so Cancel can undo it.
        STORE_X = CUSTOMER.HOME_X
        STORE_Y = CUSTOMER.HOME_Y
        STORE_Z = CUSTOMER.HOME_Z
        HX.Enabled = False
        HY.Enabled = False
        HZ.Enabled = False
        ' The optional # digits drop a leading zero: 12.5 shows as "12.500", 0.25 as ".250".
        HX.Text = Format(CUSTOMER.HOME_X, "#####.000")
        HY.Text = Format(CUSTOMER.HOME_Y, "#####.000")
        HZ.Text = Format(CUSTOMER.HOME_Z, "#####.000")

        HS_GLOBAL.ButtonSide = 76

        ReadPointCmd.Image = System.Drawing.Image.FromFile((ROOT_DIR & "Graphics\GET_POINT.bmp"))

        ' With DefPark off the button is disabled; with it on, the PC-DMIS check above stands.
        If My.Settings.DefPark = False Then
            Me.ReadPointCmd.Enabled = False
        Else
            Me.ReadPointCmd.Enabled = Not APP_PCDMIS Is Nothing
        End If

    End Sub

    Private Sub OKButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKButton.Click
        ' The question is asked whether or not DefPark saved anything.
        If My.Settings.DefPark = True Then
            UPDATE_HOME()
        End If

        Dim x As String
        x = clsTopMostMessageBox.Show(LANG(9011), LANG(9012), MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        Select Case x
            ' 6 and 7 are the DialogResult values for Yes and No; No leaves the form open.
            Case 6 'yes
                HOME()
                HX.Text = CType(CUSTOMER.HOME_X, String)
                HY.Text = CType(CUSTOMER.HOME_Y, String)
                HZ.Text = CType(CUSTOMER.HOME_Z, String)

                MainPage.ERRORS.Text = LANG(9010)

                Me.Close()
            Case 7 'NO 
        End Select

    End Sub

    Private Sub ReadPointCmd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ReadPointCmd.Click
        ' A failed read leaves the home values and display unchanged.
        If GetHomeCMM() = False Then GoTo EventExitSub
        CUSTOMER.HOME_X = XVAL
        CUSTOMER.HOME_Y = YVAL
        CUSTOMER.HOME_Z = ZVAL

        HX.Text = Format(CUSTOMER.HOME_X, "#####.000")
        HY.Text = Format(CUSTOMER.HOME_Y, "#####.000")
        HZ.Text = Format(CUSTOMER.HOME_Z, "#####.000")

        DISPLAY_MSG(LANG(9009))

EventExitSub:

    End Sub
End Class
