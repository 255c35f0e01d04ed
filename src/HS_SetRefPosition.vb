Option Strict Off
Option Explicit On
Friend Class HS_SetRefPosition
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Snapshot of CUSTOMER.CMMX, CUSTOMER.CMMY and CUSTOMER.CMMZ taken on Load. Deviations after
	''' SET_REF are measured against it, and OK never refreshes it, so repeated confirmations
	''' compare against the values from when the form was loaded.
	''' </summary>
	Public STORE_X As Double
	Public STORE_Y As Double
	Public STORE_Z As Double
	
    Private Sub CancelButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Cancel_Button.Click
		' Cancel only clears the status text and closes the form, so SET_REF is never called.
		MainPage.ERRORS.Text = ""
		Me.Close()
	End Sub

    Private Sub HS_SetRefPosition_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Me.Top = MainPage.Top + MainPage.Frame_FileNames.Bottom + 30
        Me.Left = MainPage.Left + MainPage.Frame_FileNames.Left
        ' This overrides the previous Left assignment and centers the form horizontally over
        ' MainPage.
        Me.Left = MainPage.Left + (MainPage.Width - Me.Width) / 2
        Me.TopMost = True
    End Sub

    Private Sub HS_SetRefPosition_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Me.Top = MainPage.Top + MainPage.Frame_FileNames.Bottom + 30
        Me.Left = MainPage.Left + MainPage.Frame_FileNames.Left
        Me.Left = MainPage.Left + (MainPage.Width - Me.Width) / 2
        Me.TopMost = True
        SPHERE_DIAM.Text = My.Settings.SPHERE_DIAM
        SPHTOL.Text = My.Settings.SPHERE_TOLERANCE

        ' The snapshot must be taken before any SET_REF call so that DEV fields show the total
        ' shift.
        STORE_X = CUSTOMER.CMMX
        STORE_Y = CUSTOMER.CMMY
        STORE_Z = CUSTOMER.CMMZ

        ' The coordinate boxes are display-only and are filled from CUSTOMER rather than edited.
        HX.Enabled = False
        HY.Enabled = False
        HZ.Enabled = False

        HX.Text = Format$(CUSTOMER.CMMX, "#####.000")
        HY.Text = Format$(CUSTOMER.CMMY, "#####.000")
        HZ.Text = Format$(CUSTOMER.CMMZ, "#####.000")
        DEVX.Text = ""
        DEVY.Text = ""
        DEVZ.Text = ""
        HS_GLOBAL.ButtonSide = 76

    End Sub
	Private Sub OKButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKButton.Click
		
		Dim answer As String
        answer = clsTopMostMessageBox.Show(EDM_Languages.LANG(9503), EDM_Languages.LANG(9504), MessageBoxButtons.YesNo, MessageBoxIcon.Question)

		Select Case answer
            Case MsgBoxResult.Yes

                SET_REF()

                ' These are re-read after SET_REF, so they show the coordinates as they stand
                ' after that call.
                HX.Text = Format$(CUSTOMER.CMMX, "#####.000")
                HY.Text = Format$(CUSTOMER.CMMY, "#####.000")
                HZ.Text = Format$(CUSTOMER.CMMZ, "#####.000")

                ' The deviation is the new value minus the stored value. For example, 100.125 -
                ' 100.000 is shown as ".125", because "#" gives no leading zero.
                DEVX.Text = Format$(CUSTOMER.CMMX - STORE_X, "##.000")
                DEVY.Text = Format$(CUSTOMER.CMMY - STORE_Y, "##.000")
                DEVZ.Text = Format$(CUSTOMER.CMMZ - STORE_Z, "##.000")
                MainPage.ERRORS.Text = LANG(9502)

                Exit Sub


            ' Answering No leaves the form open and unchanged.
            Case MsgBoxResult.No

		End Select
		
	End Sub

End Class
