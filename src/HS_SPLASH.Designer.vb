<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class HS_SPLASH
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents HEADER1 As System.Windows.Forms.PictureBox
    Public WithEvents REV_NO As System.Windows.Forms.Label
    Public WithEvents PCD_STATUS_MSG As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(HS_SPLASH))
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip()
		Me.HEADER1 = New System.Windows.Forms.PictureBox()
		Me.REV_NO = New System.Windows.Forms.Label()
		Me.PCD_STATUS_MSG = New System.Windows.Forms.Label()
		Me.SuspendLayout()
		ToolTip1.Active = True
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
		Me.ClientSize = New System.Drawing.Size(1000, 787)
		Me.Location = New System.Drawing.Point(217, 39)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ControlBox = True
		Me.Enabled = True
		Me.KeyPreview = False
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpButton = False
		Me.WindowState = System.Windows.Forms.FormWindowState.Normal
		Me.Name = "HS_SPLASH"
		Me.HEADER1.Size = New System.Drawing.Size(175, 175)
		Me.HEADER1.Location = New System.Drawing.Point(416, 256)
		Me.HEADER1.Image = CType(resources.GetObject("HEADER1.Image"), System.Drawing.Image)
		Me.HEADER1.TabIndex = 2
		Me.HEADER1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.HEADER1.Dock = System.Windows.Forms.DockStyle.None
		Me.HEADER1.BackColor = System.Drawing.SystemColors.Control
		Me.HEADER1.CausesValidation = True
		Me.HEADER1.Enabled = True
		Me.HEADER1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.HEADER1.Cursor = System.Windows.Forms.Cursors.Default
		Me.HEADER1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HEADER1.TabStop = True
		Me.HEADER1.Visible = True
		Me.HEADER1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
		Me.HEADER1.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.HEADER1.Name = "HEADER1"
		Me.REV_NO.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.REV_NO.BackColor = System.Drawing.Color.Transparent
		Me.REV_NO.Text = "Label1"
		Me.REV_NO.ForeColor = System.Drawing.Color.White
		Me.REV_NO.Size = New System.Drawing.Size(32, 13)
		Me.REV_NO.Location = New System.Drawing.Point(496, 488)
		Me.REV_NO.TabIndex = 1
		Me.REV_NO.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.REV_NO.Enabled = True
		Me.REV_NO.Cursor = System.Windows.Forms.Cursors.Default
		Me.REV_NO.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.REV_NO.UseMnemonic = True
		Me.REV_NO.Visible = True
		Me.REV_NO.AutoSize = True
		Me.REV_NO.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.REV_NO.Name = "REV_NO"
		Me.PCD_STATUS_MSG.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.PCD_STATUS_MSG.BackColor = System.Drawing.Color.Transparent
		Me.PCD_STATUS_MSG.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
		Me.PCD_STATUS_MSG.ForeColor = System.Drawing.Color.White
		Me.PCD_STATUS_MSG.Size = New System.Drawing.Size(337, 41)
		Me.PCD_STATUS_MSG.Location = New System.Drawing.Point(344, 696)
		Me.PCD_STATUS_MSG.TabIndex = 0
		Me.PCD_STATUS_MSG.Enabled = True
		Me.PCD_STATUS_MSG.Cursor = System.Windows.Forms.Cursors.Default
		Me.PCD_STATUS_MSG.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.PCD_STATUS_MSG.UseMnemonic = True
		Me.PCD_STATUS_MSG.Visible = True
		Me.PCD_STATUS_MSG.AutoSize = False
		Me.PCD_STATUS_MSG.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.PCD_STATUS_MSG.Name = "PCD_STATUS_MSG"
		Me.Controls.Add(HEADER1)
		Me.Controls.Add(REV_NO)
		Me.Controls.Add(PCD_STATUS_MSG)
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
#End Region 
End Class
