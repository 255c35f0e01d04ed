<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SEL_FILE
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
	Public WithEvents OK_BUTTON As System.Windows.Forms.Button
	Public WithEvents CANCEL_BUTTON As System.Windows.Forms.Button
	Public WithEvents FILE_NAME As System.Windows.Forms.TextBox
	Public WithEvents FILE_EXT As System.Windows.Forms.TextBox
	Public WithEvents FILE_LIST As Microsoft.VisualBasic.Compatibility.VB6.FileListBox
    Public WithEvents DIR_NAME As Microsoft.VisualBasic.Compatibility.VB6.DirListBox
    Public WithEvents DRV_NAME As Microsoft.VisualBasic.Compatibility.VB6.DriveListBox
	Public WithEvents Frame_label As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.OK_BUTTON = New System.Windows.Forms.Button
        Me.CANCEL_BUTTON = New System.Windows.Forms.Button
        Me.FILE_NAME = New System.Windows.Forms.TextBox
        Me.FILE_EXT = New System.Windows.Forms.TextBox
        Me.FILE_LIST = New Microsoft.VisualBasic.Compatibility.VB6.FileListBox
        Me.DIR_NAME = New Microsoft.VisualBasic.Compatibility.VB6.DirListBox
        Me.DRV_NAME = New Microsoft.VisualBasic.Compatibility.VB6.DriveListBox
        Me.Frame_label = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.OK_BUTTON)
        Me.Frame1.Controls.Add(Me.CANCEL_BUTTON)
        Me.Frame1.Controls.Add(Me.FILE_NAME)
        Me.Frame1.Controls.Add(Me.FILE_EXT)
        Me.Frame1.Controls.Add(Me.FILE_LIST)
        Me.Frame1.Controls.Add(Me.DIR_NAME)
        Me.Frame1.Controls.Add(Me.DRV_NAME)
        Me.Frame1.Controls.Add(Me.Frame_label)
        Me.Frame1.Controls.Add(Me.Label1)
        Me.Frame1.Controls.Add(Me.Label5)
        Me.Frame1.Controls.Add(Me.Label4)
        Me.Frame1.Controls.Add(Me.Label2)
        Me.Frame1.Controls.Add(Me.Label3)
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(5, 0)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(547, 249)
        Me.Frame1.TabIndex = 0
        Me.Frame1.TabStop = False
        '
        'OK_BUTTON
        '
        Me.OK_BUTTON.BackColor = System.Drawing.SystemColors.Control
        Me.OK_BUTTON.Cursor = System.Windows.Forms.Cursors.Default
        Me.OK_BUTTON.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.OK_BUTTON.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OK_BUTTON.Location = New System.Drawing.Point(464, 165)
        Me.OK_BUTTON.Name = "OK_BUTTON"
        Me.OK_BUTTON.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OK_BUTTON.Size = New System.Drawing.Size(70, 70)
        Me.OK_BUTTON.TabIndex = 13
        Me.OK_BUTTON.Text = "OK"
        Me.OK_BUTTON.UseVisualStyleBackColor = False
        '
        'CANCEL_BUTTON
        '
        Me.CANCEL_BUTTON.BackColor = System.Drawing.SystemColors.Control
        Me.CANCEL_BUTTON.Cursor = System.Windows.Forms.Cursors.Default
        Me.CANCEL_BUTTON.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.CANCEL_BUTTON.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CANCEL_BUTTON.Location = New System.Drawing.Point(464, 88)
        Me.CANCEL_BUTTON.Name = "CANCEL_BUTTON"
        Me.CANCEL_BUTTON.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CANCEL_BUTTON.Size = New System.Drawing.Size(70, 70)
        Me.CANCEL_BUTTON.TabIndex = 12
        Me.CANCEL_BUTTON.Text = "CANCEL"
        Me.CANCEL_BUTTON.UseVisualStyleBackColor = False
        '
        'FILE_NAME
        '
        Me.FILE_NAME.AcceptsReturn = True
        Me.FILE_NAME.BackColor = System.Drawing.SystemColors.Window
        Me.FILE_NAME.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.FILE_NAME.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FILE_NAME.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FILE_NAME.Location = New System.Drawing.Point(80, 37)
        Me.FILE_NAME.MaxLength = 0
        Me.FILE_NAME.Name = "FILE_NAME"
        Me.FILE_NAME.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FILE_NAME.Size = New System.Drawing.Size(453, 20)
        Me.FILE_NAME.TabIndex = 11
        '
        'FILE_EXT
        '
        Me.FILE_EXT.AcceptsReturn = True
        Me.FILE_EXT.BackColor = System.Drawing.SystemColors.Window
        Me.FILE_EXT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.FILE_EXT.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FILE_EXT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FILE_EXT.Location = New System.Drawing.Point(200, 214)
        Me.FILE_EXT.MaxLength = 0
        Me.FILE_EXT.Name = "FILE_EXT"
        Me.FILE_EXT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FILE_EXT.Size = New System.Drawing.Size(73, 20)
        Me.FILE_EXT.TabIndex = 9
        '
        'FILE_LIST
        '
        Me.FILE_LIST.BackColor = System.Drawing.SystemColors.Window
        Me.FILE_LIST.Cursor = System.Windows.Forms.Cursors.Default
        Me.FILE_LIST.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FILE_LIST.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FILE_LIST.FormattingEnabled = True
        Me.FILE_LIST.Location = New System.Drawing.Point(283, 88)
        Me.FILE_LIST.Name = "FILE_LIST"
        Me.FILE_LIST.Pattern = "*.*"
        Me.FILE_LIST.Size = New System.Drawing.Size(177, 130)
        Me.FILE_LIST.TabIndex = 6
        '
        'DIR_NAME
        '
        Me.DIR_NAME.BackColor = System.Drawing.SystemColors.Window
        Me.DIR_NAME.Cursor = System.Windows.Forms.Cursors.Default
        Me.DIR_NAME.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DIR_NAME.ForeColor = System.Drawing.SystemColors.WindowText
        Me.DIR_NAME.FormattingEnabled = True
        Me.DIR_NAME.IntegralHeight = False
        Me.DIR_NAME.Location = New System.Drawing.Point(16, 88)
        Me.DIR_NAME.Name = "DIR_NAME"
        Me.DIR_NAME.Size = New System.Drawing.Size(257, 96)
        Me.DIR_NAME.TabIndex = 3
        '
        'DRV_NAME
        '
        Me.DRV_NAME.BackColor = System.Drawing.SystemColors.Window
        Me.DRV_NAME.Cursor = System.Windows.Forms.Cursors.Default
        Me.DRV_NAME.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DRV_NAME.ForeColor = System.Drawing.SystemColors.WindowText
        Me.DRV_NAME.FormattingEnabled = True
        Me.DRV_NAME.Location = New System.Drawing.Point(16, 214)
        Me.DRV_NAME.Name = "DRV_NAME"
        Me.DRV_NAME.Size = New System.Drawing.Size(169, 21)
        Me.DRV_NAME.TabIndex = 2
        '
        'Frame_label
        '
        Me.Frame_label.BackColor = System.Drawing.SystemColors.Control
        Me.Frame_label.Cursor = System.Windows.Forms.Cursors.Default
        Me.Frame_label.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame_label.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame_label.Location = New System.Drawing.Point(8, 16)
        Me.Frame_label.Name = "Frame_label"
        Me.Frame_label.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame_label.Size = New System.Drawing.Size(441, 14)
        Me.Frame_label.TabIndex = 1
        Me.Frame_label.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(16, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(65, 17)
        Me.Label1.TabIndex = 656
        Me.Label1.Text = "File Name :"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(200, 194)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(73, 17)
        Me.Label5.TabIndex = 655
        Me.Label5.Text = "File Pattern :"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(288, 67)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(137, 17)
        Me.Label4.TabIndex = 654
        Me.Label4.Text = "Select file :"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(16, 67)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(97, 17)
        Me.Label2.TabIndex = 652
        Me.Label2.Text = "Select directory :"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(16, 194)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(137, 17)
        Me.Label3.TabIndex = 653
        Me.Label3.Text = "Select drive :"
        '
        'SEL_FILE
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(558, 256)
        Me.Controls.Add(Me.Frame1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SEL_FILE"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Select Probe File"
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
