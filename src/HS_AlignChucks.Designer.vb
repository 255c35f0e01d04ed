Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class HS_AlignChucks
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
        CanSeq = False
        OkSeq = False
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
	Public WithEvents StopButton As System.Windows.Forms.Button
    Public WithEvents GoButton As System.Windows.Forms.Button
    Public WithEvents _ChuckOpImg_1 As System.Windows.Forms.PictureBox
    Public WithEvents _ChuckOption_1 As System.Windows.Forms.CheckBox
	Public WithEvents _Frame1_1 As System.Windows.Forms.GroupBox
    Public WithEvents _ChuckOpImg_0 As System.Windows.Forms.PictureBox
    Public WithEvents _ChuckOption_0 As System.Windows.Forms.CheckBox
	Public WithEvents _Frame1_0 As System.Windows.Forms.GroupBox
	Public WithEvents ChuckOpImg As Microsoft.VisualBasic.Compatibility.VB6.PictureBoxArray
	Public WithEvents ChuckOption As Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray
	Public WithEvents Frame1 As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(HS_AlignChucks))
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.StopButton = New System.Windows.Forms.Button
		Me.GoButton = New System.Windows.Forms.Button
		Me._Frame1_1 = New System.Windows.Forms.GroupBox
        Me._ChuckOpImg_1 = New System.Windows.Forms.PictureBox
        Me._ChuckOption_1 = New System.Windows.Forms.CheckBox
		Me._Frame1_0 = New System.Windows.Forms.GroupBox
        Me._ChuckOpImg_0 = New System.Windows.Forms.PictureBox
        Me._ChuckOption_0 = New System.Windows.Forms.CheckBox
		Me.ChuckOpImg = New Microsoft.VisualBasic.Compatibility.VB6.PictureBoxArray(components)
		Me.ChuckOption = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(components)
		Me.Frame1 = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(components)
		Me._Frame1_1.SuspendLayout()
		Me._Frame1_0.SuspendLayout()
        Me.SuspendLayout()
		Me.ToolTip1.Active = True
		CType(Me.ChuckOpImg, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ChuckOption, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Frame1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.Text = "Chuck Alignment"
		Me.ClientSize = New System.Drawing.Size(169, 295)
		Me.Location = New System.Drawing.Point(4, 23)
		Me.ControlBox = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultLocation
		Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
		Me.Enabled = True
		Me.KeyPreview = False
		Me.MaximizeBox = True
		Me.MinimizeBox = True
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = True
		Me.HelpButton = False
		Me.WindowState = System.Windows.Forms.FormWindowState.Normal
		Me.Name = "HS_AlignChucks"
		Me.StopButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.StopButton.Size = New System.Drawing.Size(70, 70)
		Me.StopButton.Location = New System.Drawing.Point(8, 216)
		Me.StopButton.Image = CType(resources.GetObject("StopButton.Image"), System.Drawing.Image)
		Me.StopButton.TabIndex = 7
		Me.StopButton.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.StopButton.BackColor = System.Drawing.SystemColors.Control
		Me.StopButton.CausesValidation = True
		Me.StopButton.Enabled = True
		Me.StopButton.ForeColor = System.Drawing.SystemColors.ControlText
		Me.StopButton.Cursor = System.Windows.Forms.Cursors.Default
		Me.StopButton.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StopButton.TabStop = True
		Me.StopButton.Name = "StopButton"
		Me.GoButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.GoButton.BackColor = System.Drawing.SystemColors.HighlightText
		Me.GoButton.Size = New System.Drawing.Size(70, 70)
		Me.GoButton.Location = New System.Drawing.Point(88, 216)
		Me.GoButton.Image = CType(resources.GetObject("GoButton.Image"), System.Drawing.Image)
		Me.GoButton.TabIndex = 6
		Me.ToolTip1.SetToolTip(Me.GoButton, "Messung starten")
		Me.GoButton.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.GoButton.CausesValidation = True
		Me.GoButton.Enabled = True
		Me.GoButton.ForeColor = System.Drawing.SystemColors.ControlText
		Me.GoButton.Cursor = System.Windows.Forms.Cursors.Default
		Me.GoButton.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.GoButton.TabStop = True
		Me.GoButton.Name = "GoButton"
		Me._Frame1_1.Size = New System.Drawing.Size(150, 100)
		Me._Frame1_1.Location = New System.Drawing.Point(8, 112)
		Me._Frame1_1.TabIndex = 3
		Me._Frame1_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Frame1_1.BackColor = System.Drawing.SystemColors.Control
		Me._Frame1_1.Enabled = True
		Me._Frame1_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Frame1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Frame1_1.Visible = True
        Me._Frame1_1.Padding = New System.Windows.Forms.Padding(0)
		Me._Frame1_1.Name = "_Frame1_1"
		Me._ChuckOpImg_1.Size = New System.Drawing.Size(94, 87)
		Me._ChuckOpImg_1.Location = New System.Drawing.Point(37, 8)
		Me._ChuckOpImg_1.Image = CType(resources.GetObject("_ChuckOpImg_1.Image"), System.Drawing.Image)
		Me._ChuckOpImg_1.TabIndex = 4
		Me._ChuckOpImg_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._ChuckOpImg_1.Dock = System.Windows.Forms.DockStyle.None
		Me._ChuckOpImg_1.BackColor = System.Drawing.SystemColors.Control
		Me._ChuckOpImg_1.CausesValidation = True
		Me._ChuckOpImg_1.Enabled = True
		Me._ChuckOpImg_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._ChuckOpImg_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._ChuckOpImg_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._ChuckOpImg_1.TabStop = True
		Me._ChuckOpImg_1.Visible = True
		Me._ChuckOpImg_1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Normal
		Me._ChuckOpImg_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._ChuckOpImg_1.Name = "_ChuckOpImg_1"
		Me._ChuckOption_1.Size = New System.Drawing.Size(124, 90)
		Me._ChuckOption_1.Location = New System.Drawing.Point(8, 8)
		Me._ChuckOption_1.TabIndex = 5
		Me._ChuckOption_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._ChuckOption_1.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me._ChuckOption_1.FlatStyle = System.Windows.Forms.FlatStyle.Standard
		Me._ChuckOption_1.BackColor = System.Drawing.SystemColors.Control
		Me._ChuckOption_1.Text = ""
		Me._ChuckOption_1.CausesValidation = True
		Me._ChuckOption_1.Enabled = True
		Me._ChuckOption_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._ChuckOption_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._ChuckOption_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._ChuckOption_1.Appearance = System.Windows.Forms.Appearance.Normal
		Me._ChuckOption_1.TabStop = True
		Me._ChuckOption_1.CheckState = System.Windows.Forms.CheckState.Unchecked
		Me._ChuckOption_1.Visible = True
		Me._ChuckOption_1.Name = "_ChuckOption_1"
		Me._Frame1_0.Size = New System.Drawing.Size(150, 100)
		Me._Frame1_0.Location = New System.Drawing.Point(8, 8)
		Me._Frame1_0.TabIndex = 0
		Me._Frame1_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Frame1_0.BackColor = System.Drawing.SystemColors.Control
		Me._Frame1_0.Enabled = True
		Me._Frame1_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Frame1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Frame1_0.Visible = True
        Me._Frame1_0.Padding = New System.Windows.Forms.Padding(0)
		Me._Frame1_0.Name = "_Frame1_0"
		Me._ChuckOpImg_0.Size = New System.Drawing.Size(94, 87)
		Me._ChuckOpImg_0.Location = New System.Drawing.Point(37, 8)
		Me._ChuckOpImg_0.Image = CType(resources.GetObject("_ChuckOpImg_0.Image"), System.Drawing.Image)
		Me._ChuckOpImg_0.TabIndex = 1
		Me._ChuckOpImg_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._ChuckOpImg_0.Dock = System.Windows.Forms.DockStyle.None
		Me._ChuckOpImg_0.BackColor = System.Drawing.SystemColors.Control
		Me._ChuckOpImg_0.CausesValidation = True
		Me._ChuckOpImg_0.Enabled = True
		Me._ChuckOpImg_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._ChuckOpImg_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._ChuckOpImg_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._ChuckOpImg_0.TabStop = True
		Me._ChuckOpImg_0.Visible = True
		Me._ChuckOpImg_0.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Normal
		Me._ChuckOpImg_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._ChuckOpImg_0.Name = "_ChuckOpImg_0"
		Me._ChuckOption_0.Size = New System.Drawing.Size(124, 90)
		Me._ChuckOption_0.Location = New System.Drawing.Point(8, 8)
		Me._ChuckOption_0.TabIndex = 2
		Me._ChuckOption_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._ChuckOption_0.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me._ChuckOption_0.FlatStyle = System.Windows.Forms.FlatStyle.Standard
		Me._ChuckOption_0.BackColor = System.Drawing.SystemColors.Control
		Me._ChuckOption_0.Text = ""
		Me._ChuckOption_0.CausesValidation = True
		Me._ChuckOption_0.Enabled = True
		Me._ChuckOption_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._ChuckOption_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._ChuckOption_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._ChuckOption_0.Appearance = System.Windows.Forms.Appearance.Normal
		Me._ChuckOption_0.TabStop = True
		Me._ChuckOption_0.CheckState = System.Windows.Forms.CheckState.Unchecked
		Me._ChuckOption_0.Visible = True
		Me._ChuckOption_0.Name = "_ChuckOption_0"
		Me.Controls.Add(StopButton)
		Me.Controls.Add(GoButton)
		Me.Controls.Add(_Frame1_1)
		Me.Controls.Add(_Frame1_0)
		Me._Frame1_1.Controls.Add(_ChuckOpImg_1)
		Me._Frame1_1.Controls.Add(_ChuckOption_1)
		Me._Frame1_0.Controls.Add(_ChuckOpImg_0)
		Me._Frame1_0.Controls.Add(_ChuckOption_0)
		Me.ChuckOpImg.SetIndex(_ChuckOpImg_1, CType(1, Short))
		Me.ChuckOpImg.SetIndex(_ChuckOpImg_0, CType(0, Short))
		Me.ChuckOption.SetIndex(_ChuckOption_1, CType(1, Short))
		Me.ChuckOption.SetIndex(_ChuckOption_0, CType(0, Short))
		Me.Frame1.SetIndex(_Frame1_1, CType(1, Short))
		Me.Frame1.SetIndex(_Frame1_0, CType(0, Short))
		CType(Me.Frame1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ChuckOption, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ChuckOpImg, System.ComponentModel.ISupportInitialize).EndInit()
		Me._Frame1_1.ResumeLayout(False)
		Me._Frame1_0.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region
End Class
