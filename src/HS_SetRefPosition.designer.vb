<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class HS_SetRefPosition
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
	Public WithEvents OKButton As System.Windows.Forms.Button
	Public WithEvents Cancel_Button As System.Windows.Forms.Button
	Public WithEvents HZ As System.Windows.Forms.Label
	Public WithEvents HY As System.Windows.Forms.Label
	Public WithEvents HX As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(HS_SetRefPosition))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.OKButton = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.HZ = New System.Windows.Forms.Label
        Me.HY = New System.Windows.Forms.Label
        Me.HX = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.DEVZ = New System.Windows.Forms.Label
        Me.DEVY = New System.Windows.Forms.Label
        Me.DEVX = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.SPHTOL = New System.Windows.Forms.RichTextBox
        Me.SPHERE_DIAM = New System.Windows.Forms.RichTextBox
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'OKButton
        '
        Me.OKButton.BackColor = System.Drawing.SystemColors.Control
        Me.OKButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.OKButton.Font = New System.Drawing.Font("Times New Roman", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OKButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OKButton.Image = CType(resources.GetObject("OKButton.Image"), System.Drawing.Image)
        Me.OKButton.Location = New System.Drawing.Point(563, 5)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OKButton.Size = New System.Drawing.Size(76, 76)
        Me.OKButton.TabIndex = 2
        Me.OKButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.OKButton.UseVisualStyleBackColor = False
        '
        'Cancel_Button
        '
        Me.Cancel_Button.BackColor = System.Drawing.SystemColors.Control
        Me.Cancel_Button.Cursor = System.Windows.Forms.Cursors.Default
        Me.Cancel_Button.Font = New System.Drawing.Font("Times New Roman", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cancel_Button.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Cancel_Button.Image = CType(resources.GetObject("Cancel_Button.Image"), System.Drawing.Image)
        Me.Cancel_Button.Location = New System.Drawing.Point(481, 5)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Cancel_Button.Size = New System.Drawing.Size(76, 76)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Cancel_Button.UseVisualStyleBackColor = False
        '
        'HZ
        '
        Me.HZ.BackColor = System.Drawing.SystemColors.Control
        Me.HZ.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.HZ.Cursor = System.Windows.Forms.Cursors.Default
        Me.HZ.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HZ.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HZ.Location = New System.Drawing.Point(339, 59)
        Me.HZ.Name = "HZ"
        Me.HZ.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HZ.Size = New System.Drawing.Size(60, 17)
        Me.HZ.TabIndex = 8
        Me.HZ.Text = "-111.999"
        Me.HZ.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'HY
        '
        Me.HY.BackColor = System.Drawing.SystemColors.Control
        Me.HY.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.HY.Cursor = System.Windows.Forms.Cursors.Default
        Me.HY.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HY.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HY.Location = New System.Drawing.Point(339, 34)
        Me.HY.Name = "HY"
        Me.HY.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HY.Size = New System.Drawing.Size(60, 17)
        Me.HY.TabIndex = 7
        Me.HY.Text = "-111.999"
        Me.HY.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'HX
        '
        Me.HX.BackColor = System.Drawing.SystemColors.Control
        Me.HX.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.HX.Cursor = System.Windows.Forms.Cursors.Default
        Me.HX.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HX.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HX.Location = New System.Drawing.Point(339, 9)
        Me.HX.Name = "HX"
        Me.HX.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HX.Size = New System.Drawing.Size(60, 17)
        Me.HX.TabIndex = 6
        Me.HX.Text = "-111.999"
        Me.HX.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(317, 59)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(17, 17)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Z"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(317, 34)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(17, 17)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Y"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(317, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(17, 17)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "X"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DEVZ
        '
        Me.DEVZ.BackColor = System.Drawing.SystemColors.Control
        Me.DEVZ.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DEVZ.Cursor = System.Windows.Forms.Cursors.Default
        Me.DEVZ.Enabled = False
        Me.DEVZ.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DEVZ.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DEVZ.Location = New System.Drawing.Point(435, 59)
        Me.DEVZ.Name = "DEVZ"
        Me.DEVZ.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DEVZ.Size = New System.Drawing.Size(40, 17)
        Me.DEVZ.TabIndex = 11
        Me.DEVZ.Text = "-1.999"
        Me.DEVZ.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DEVY
        '
        Me.DEVY.BackColor = System.Drawing.SystemColors.Control
        Me.DEVY.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DEVY.Cursor = System.Windows.Forms.Cursors.Default
        Me.DEVY.Enabled = False
        Me.DEVY.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DEVY.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DEVY.Location = New System.Drawing.Point(435, 34)
        Me.DEVY.Name = "DEVY"
        Me.DEVY.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DEVY.Size = New System.Drawing.Size(40, 17)
        Me.DEVY.TabIndex = 10
        Me.DEVY.Text = "-1.999"
        Me.DEVY.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DEVX
        '
        Me.DEVX.BackColor = System.Drawing.SystemColors.Control
        Me.DEVX.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DEVX.Cursor = System.Windows.Forms.Cursors.Default
        Me.DEVX.Enabled = False
        Me.DEVX.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DEVX.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DEVX.Location = New System.Drawing.Point(435, 9)
        Me.DEVX.Name = "DEVX"
        Me.DEVX.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DEVX.Size = New System.Drawing.Size(40, 17)
        Me.DEVX.TabIndex = 9
        Me.DEVX.Text = "-1.999"
        Me.DEVX.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(405, 59)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(24, 17)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "DZ"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(405, 34)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(24, 17)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "DY"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(405, 9)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(24, 17)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "DX"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.PaleTurquoise
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(3, 12)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(55, 50)
        Me.Label8.TabIndex = 19
        Me.Label8.Text = "Sphere Diameter"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.PaleTurquoise
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(142, 12)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(66, 50)
        Me.Label9.TabIndex = 21
        Me.Label9.Text = "Position Tolerance"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.PaleTurquoise
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.SPHTOL)
        Me.Panel1.Controls.Add(Me.SPHERE_DIAM)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Location = New System.Drawing.Point(3, 6)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(290, 76)
        Me.Panel1.TabIndex = 22
        '
        'SPHTOL
        '
        Me.SPHTOL.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "SPHERE_TOLERANCE", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.SPHTOL.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SPHTOL.Location = New System.Drawing.Point(214, 20)
        Me.SPHTOL.Name = "SPHTOL"
        Me.SPHTOL.Size = New System.Drawing.Size(62, 31)
        Me.SPHTOL.TabIndex = 23
        Me.SPHTOL.Text = My.MySettings.Default.SPHERE_TOLERANCE
        '
        'SPHERE_DIAM
        '
        Me.SPHERE_DIAM.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "SPHERE_DIAM", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.SPHERE_DIAM.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SPHERE_DIAM.Location = New System.Drawing.Point(64, 20)
        Me.SPHERE_DIAM.Name = "SPHERE_DIAM"
        Me.SPHERE_DIAM.Size = New System.Drawing.Size(72, 31)
        Me.SPHERE_DIAM.TabIndex = 24
        Me.SPHERE_DIAM.Text = My.MySettings.Default.SPHERE_DIAM
        '
        'HS_SetRefPosition
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(644, 84)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.DEVZ)
        Me.Controls.Add(Me.DEVY)
        Me.Controls.Add(Me.DEVX)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.HZ)
        Me.Controls.Add(Me.HY)
        Me.Controls.Add(Me.HX)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(184, 250)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "HS_SetRefPosition"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Define Position for Reference Sphere"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
	Public WithEvents DEVZ As System.Windows.Forms.Label
	Public WithEvents DEVY As System.Windows.Forms.Label
	Public WithEvents DEVX As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents Label6 As System.Windows.Forms.Label
	Public WithEvents Label8 As System.Windows.Forms.Label
	Public WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents SPHTOL As System.Windows.Forms.RichTextBox
    Friend WithEvents SPHERE_DIAM As System.Windows.Forms.RichTextBox
#End Region
End Class
