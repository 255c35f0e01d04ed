<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class HS_SetHomePosition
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
	Public WithEvents CancelButton_Renamed As System.Windows.Forms.Button
	Public WithEvents ReadPointCmd As System.Windows.Forms.Button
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(HS_SetHomePosition))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.OKButton = New System.Windows.Forms.Button
        Me.CancelButton_Renamed = New System.Windows.Forms.Button
        Me.ReadPointCmd = New System.Windows.Forms.Button
        Me.HZ = New System.Windows.Forms.Label
        Me.HY = New System.Windows.Forms.Label
        Me.HX = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'OKButton
        '
        Me.OKButton.BackColor = System.Drawing.SystemColors.Control
        Me.OKButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.OKButton.Font = New System.Drawing.Font("Times New Roman", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OKButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OKButton.Image = CType(resources.GetObject("OKButton.Image"), System.Drawing.Image)
        Me.OKButton.Location = New System.Drawing.Point(259, 6)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OKButton.Size = New System.Drawing.Size(76, 76)
        Me.OKButton.TabIndex = 2
        Me.OKButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.OKButton.UseVisualStyleBackColor = False
        '
        'CancelButton_Renamed
        '
        Me.CancelButton_Renamed.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton_Renamed.Cursor = System.Windows.Forms.Cursors.Default
        Me.CancelButton_Renamed.Font = New System.Drawing.Font("Times New Roman", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CancelButton_Renamed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CancelButton_Renamed.Image = CType(resources.GetObject("CancelButton_Renamed.Image"), System.Drawing.Image)
        Me.CancelButton_Renamed.Location = New System.Drawing.Point(177, 6)
        Me.CancelButton_Renamed.Name = "CancelButton_Renamed"
        Me.CancelButton_Renamed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CancelButton_Renamed.Size = New System.Drawing.Size(76, 76)
        Me.CancelButton_Renamed.TabIndex = 1
        Me.CancelButton_Renamed.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CancelButton_Renamed.UseVisualStyleBackColor = False
        '
        'ReadPointCmd
        '
        Me.ReadPointCmd.BackColor = System.Drawing.SystemColors.Control
        Me.ReadPointCmd.Cursor = System.Windows.Forms.Cursors.Default
        Me.ReadPointCmd.FlatAppearance.BorderSize = 0
        Me.ReadPointCmd.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ReadPointCmd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ReadPointCmd.Image = CType(resources.GetObject("ReadPointCmd.Image"), System.Drawing.Image)
        Me.ReadPointCmd.Location = New System.Drawing.Point(95, 6)
        Me.ReadPointCmd.Name = "ReadPointCmd"
        Me.ReadPointCmd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ReadPointCmd.Size = New System.Drawing.Size(76, 76)
        Me.ReadPointCmd.TabIndex = 0
        Me.ReadPointCmd.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ReadPointCmd.UseVisualStyleBackColor = False
        '
        'HZ
        '
        Me.HZ.BackColor = System.Drawing.SystemColors.Control
        Me.HZ.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.HZ.Cursor = System.Windows.Forms.Cursors.Default
        Me.HZ.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HZ.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HZ.Location = New System.Drawing.Point(29, 63)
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
        Me.HY.Location = New System.Drawing.Point(29, 35)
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
        Me.HX.Location = New System.Drawing.Point(29, 9)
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
        Me.Label3.Location = New System.Drawing.Point(7, 63)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(17, 17)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Z"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(7, 35)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(17, 17)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Y"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(7, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(17, 17)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "X"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'HS_SetHomePosition
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(341, 90)
        Me.ControlBox = False
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.CancelButton_Renamed)
        Me.Controls.Add(Me.ReadPointCmd)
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
        Me.Name = "HS_SetHomePosition"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Home Position"
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
