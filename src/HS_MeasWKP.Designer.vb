<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class HS_MeasWKP
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        f_IsInitializing = True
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
    Public WithEvents _MeasOpImg_4 As System.Windows.Forms.PictureBox
    Public WithEvents _MeasOption_4 As System.Windows.Forms.CheckBox
    Public WithEvents _Frame1_4 As System.Windows.Forms.GroupBox
    Public WithEvents REMOFF As System.Windows.Forms.CheckBox
    Public WithEvents Frame2 As System.Windows.Forms.GroupBox
    Public WithEvents _MeasOpImg_0 As System.Windows.Forms.PictureBox
    Public WithEvents _MeasOption_0 As System.Windows.Forms.CheckBox
    Public WithEvents _Frame1_0 As System.Windows.Forms.GroupBox
    Public WithEvents _MeasOpImg_3 As System.Windows.Forms.PictureBox
    Public WithEvents _MeasOption_3 As System.Windows.Forms.CheckBox
    Public WithEvents _Frame1_3 As System.Windows.Forms.GroupBox
    Public WithEvents _MeasOpImg_1 As System.Windows.Forms.PictureBox
    Public WithEvents _MeasOption_1 As System.Windows.Forms.CheckBox
    Public WithEvents _Frame1_1 As System.Windows.Forms.GroupBox
    Public WithEvents _MeasOpImg_2 As System.Windows.Forms.PictureBox
    Public WithEvents _MeasOption_2 As System.Windows.Forms.CheckBox
    Public WithEvents _Frame1_2 As System.Windows.Forms.GroupBox
    Public WithEvents StopButton As System.Windows.Forms.Button
    Public WithEvents Frame1 As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
    Public WithEvents MeasOpImg As Microsoft.VisualBasic.Compatibility.VB6.PictureBoxArray
    Public WithEvents MeasOption As Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(HS_MeasWKP))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me._Frame1_4 = New System.Windows.Forms.GroupBox
        Me._MeasOpImg_4 = New System.Windows.Forms.PictureBox
        Me._MeasOption_4 = New System.Windows.Forms.CheckBox
        Me.Frame2 = New System.Windows.Forms.GroupBox
        Me.REMOFF = New System.Windows.Forms.CheckBox
        Me._Frame1_0 = New System.Windows.Forms.GroupBox
        Me._MeasOpImg_0 = New System.Windows.Forms.PictureBox
        Me._MeasOption_0 = New System.Windows.Forms.CheckBox
        Me._Frame1_3 = New System.Windows.Forms.GroupBox
        Me._MeasOpImg_3 = New System.Windows.Forms.PictureBox
        Me._MeasOption_3 = New System.Windows.Forms.CheckBox
        Me._Frame1_1 = New System.Windows.Forms.GroupBox
        Me._MeasOpImg_1 = New System.Windows.Forms.PictureBox
        Me._MeasOption_1 = New System.Windows.Forms.CheckBox
        Me._Frame1_2 = New System.Windows.Forms.GroupBox
        Me._MeasOpImg_2 = New System.Windows.Forms.PictureBox
        Me._MeasOption_2 = New System.Windows.Forms.CheckBox
        Me.StopButton = New System.Windows.Forms.Button
        Me.Frame1 = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
        Me.MeasOpImg = New Microsoft.VisualBasic.Compatibility.VB6.PictureBoxArray(Me.components)
        Me.MeasOption = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(Me.components)
        Me._Frame1_4.SuspendLayout()
        CType(Me._MeasOpImg_4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame2.SuspendLayout()
        Me._Frame1_0.SuspendLayout()
        CType(Me._MeasOpImg_0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._Frame1_3.SuspendLayout()
        CType(Me._MeasOpImg_3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._Frame1_1.SuspendLayout()
        CType(Me._MeasOpImg_1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._Frame1_2.SuspendLayout()
        CType(Me._MeasOpImg_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Frame1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MeasOpImg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MeasOption, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        '_Frame1_4
        '
        Me._Frame1_4.BackColor = System.Drawing.SystemColors.Control
        Me._Frame1_4.Controls.Add(Me._MeasOpImg_4)
        Me._Frame1_4.Controls.Add(Me._MeasOption_4)
        Me._Frame1_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Frame1_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.SetIndex(Me._Frame1_4, CType(4, Short))
        Me._Frame1_4.Location = New System.Drawing.Point(344, 8)
        Me._Frame1_4.Name = "_Frame1_4"
        Me._Frame1_4.Padding = New System.Windows.Forms.Padding(0)
        Me._Frame1_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Frame1_4.Size = New System.Drawing.Size(150, 100)
        Me._Frame1_4.TabIndex = 15
        Me._Frame1_4.TabStop = False
        '
        '_MeasOpImg_4
        '
        Me._MeasOpImg_4.BackColor = System.Drawing.SystemColors.Control
        Me._MeasOpImg_4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._MeasOpImg_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._MeasOpImg_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._MeasOpImg_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._MeasOpImg_4.Image = CType(resources.GetObject("_MeasOpImg_4.Image"), System.Drawing.Image)
        Me.MeasOpImg.SetIndex(Me._MeasOpImg_4, CType(4, Short))
        Me._MeasOpImg_4.Location = New System.Drawing.Point(37, 8)
        Me._MeasOpImg_4.Name = "_MeasOpImg_4"
        Me._MeasOpImg_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._MeasOpImg_4.Size = New System.Drawing.Size(94, 87)
        Me._MeasOpImg_4.TabIndex = 16
        Me._MeasOpImg_4.TabStop = False
        '
        '_MeasOption_4
        '
        Me._MeasOption_4.BackColor = System.Drawing.SystemColors.Control
        Me._MeasOption_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._MeasOption_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._MeasOption_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MeasOption.SetIndex(Me._MeasOption_4, CType(4, Short))
        Me._MeasOption_4.Location = New System.Drawing.Point(8, 8)
        Me._MeasOption_4.Name = "_MeasOption_4"
        Me._MeasOption_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._MeasOption_4.Size = New System.Drawing.Size(124, 90)
        Me._MeasOption_4.TabIndex = 17
        Me._MeasOption_4.UseVisualStyleBackColor = False
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.SystemColors.Control
        Me.Frame2.Controls.Add(Me.REMOFF)
        Me.Frame2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(184, 160)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(150, 37)
        Me.Frame2.TabIndex = 13
        Me.Frame2.TabStop = False
        '
        'REMOFF
        '
        Me.REMOFF.BackColor = System.Drawing.SystemColors.Control
        Me.REMOFF.Cursor = System.Windows.Forms.Cursors.Default
        Me.REMOFF.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.REMOFF.ForeColor = System.Drawing.SystemColors.ControlText
        Me.REMOFF.Location = New System.Drawing.Point(5, 8)
        Me.REMOFF.Name = "REMOFF"
        Me.REMOFF.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.REMOFF.Size = New System.Drawing.Size(140, 25)
        Me.REMOFF.TabIndex = 14
        Me.REMOFF.Text = "   Remeasure offsets?"
        Me.REMOFF.UseVisualStyleBackColor = False
        '
        '_Frame1_0
        '
        Me._Frame1_0.BackColor = System.Drawing.SystemColors.Control
        Me._Frame1_0.Controls.Add(Me._MeasOpImg_0)
        Me._Frame1_0.Controls.Add(Me._MeasOption_0)
        Me._Frame1_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Frame1_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.SetIndex(Me._Frame1_0, CType(0, Short))
        Me._Frame1_0.Location = New System.Drawing.Point(184, 8)
        Me._Frame1_0.Name = "_Frame1_0"
        Me._Frame1_0.Padding = New System.Windows.Forms.Padding(0)
        Me._Frame1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Frame1_0.Size = New System.Drawing.Size(150, 100)
        Me._Frame1_0.TabIndex = 10
        Me._Frame1_0.TabStop = False
        '
        '_MeasOpImg_0
        '
        Me._MeasOpImg_0.BackColor = System.Drawing.SystemColors.Control
        Me._MeasOpImg_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._MeasOpImg_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._MeasOpImg_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._MeasOpImg_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._MeasOpImg_0.Image = CType(resources.GetObject("_MeasOpImg_0.Image"), System.Drawing.Image)
        Me.MeasOpImg.SetIndex(Me._MeasOpImg_0, CType(0, Short))
        Me._MeasOpImg_0.Location = New System.Drawing.Point(37, 8)
        Me._MeasOpImg_0.Name = "_MeasOpImg_0"
        Me._MeasOpImg_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._MeasOpImg_0.Size = New System.Drawing.Size(94, 87)
        Me._MeasOpImg_0.TabIndex = 11
        Me._MeasOpImg_0.TabStop = False
        '
        '_MeasOption_0
        '
        Me._MeasOption_0.BackColor = System.Drawing.SystemColors.Control
        Me._MeasOption_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._MeasOption_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._MeasOption_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MeasOption.SetIndex(Me._MeasOption_0, CType(0, Short))
        Me._MeasOption_0.Location = New System.Drawing.Point(8, 8)
        Me._MeasOption_0.Name = "_MeasOption_0"
        Me._MeasOption_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._MeasOption_0.Size = New System.Drawing.Size(124, 90)
        Me._MeasOption_0.TabIndex = 12
        Me._MeasOption_0.UseVisualStyleBackColor = False
        '
        '_Frame1_3
        '
        Me._Frame1_3.BackColor = System.Drawing.SystemColors.Control
        Me._Frame1_3.Controls.Add(Me._MeasOpImg_3)
        Me._Frame1_3.Controls.Add(Me._MeasOption_3)
        Me._Frame1_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Frame1_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.SetIndex(Me._Frame1_3, CType(3, Short))
        Me._Frame1_3.Location = New System.Drawing.Point(8, 204)
        Me._Frame1_3.Name = "_Frame1_3"
        Me._Frame1_3.Padding = New System.Windows.Forms.Padding(0)
        Me._Frame1_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Frame1_3.Size = New System.Drawing.Size(150, 100)
        Me._Frame1_3.TabIndex = 3
        Me._Frame1_3.TabStop = False
        '
        '_MeasOpImg_3
        '
        Me._MeasOpImg_3.BackColor = System.Drawing.SystemColors.Control
        Me._MeasOpImg_3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._MeasOpImg_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._MeasOpImg_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._MeasOpImg_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._MeasOpImg_3.Image = CType(resources.GetObject("_MeasOpImg_3.Image"), System.Drawing.Image)
        Me.MeasOpImg.SetIndex(Me._MeasOpImg_3, CType(3, Short))
        Me._MeasOpImg_3.Location = New System.Drawing.Point(37, 8)
        Me._MeasOpImg_3.Name = "_MeasOpImg_3"
        Me._MeasOpImg_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._MeasOpImg_3.Size = New System.Drawing.Size(94, 87)
        Me._MeasOpImg_3.TabIndex = 8
        Me._MeasOpImg_3.TabStop = False
        '
        '_MeasOption_3
        '
        Me._MeasOption_3.BackColor = System.Drawing.SystemColors.Control
        Me._MeasOption_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._MeasOption_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._MeasOption_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MeasOption.SetIndex(Me._MeasOption_3, CType(3, Short))
        Me._MeasOption_3.Location = New System.Drawing.Point(8, 8)
        Me._MeasOption_3.Name = "_MeasOption_3"
        Me._MeasOption_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._MeasOption_3.Size = New System.Drawing.Size(124, 90)
        Me._MeasOption_3.TabIndex = 7
        Me._MeasOption_3.UseVisualStyleBackColor = False
        '
        '_Frame1_1
        '
        Me._Frame1_1.BackColor = System.Drawing.SystemColors.Control
        Me._Frame1_1.Controls.Add(Me._MeasOpImg_1)
        Me._Frame1_1.Controls.Add(Me._MeasOption_1)
        Me._Frame1_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Frame1_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.SetIndex(Me._Frame1_1, CType(1, Short))
        Me._Frame1_1.Location = New System.Drawing.Point(8, 4)
        Me._Frame1_1.Name = "_Frame1_1"
        Me._Frame1_1.Padding = New System.Windows.Forms.Padding(0)
        Me._Frame1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Frame1_1.Size = New System.Drawing.Size(150, 100)
        Me._Frame1_1.TabIndex = 2
        Me._Frame1_1.TabStop = False
        '
        '_MeasOpImg_1
        '
        Me._MeasOpImg_1.BackColor = System.Drawing.SystemColors.Control
        Me._MeasOpImg_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._MeasOpImg_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._MeasOpImg_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._MeasOpImg_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._MeasOpImg_1.Image = CType(resources.GetObject("_MeasOpImg_1.Image"), System.Drawing.Image)
        Me.MeasOpImg.SetIndex(Me._MeasOpImg_1, CType(1, Short))
        Me._MeasOpImg_1.Location = New System.Drawing.Point(37, 8)
        Me._MeasOpImg_1.Name = "_MeasOpImg_1"
        Me._MeasOpImg_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._MeasOpImg_1.Size = New System.Drawing.Size(94, 87)
        Me._MeasOpImg_1.TabIndex = 9
        Me._MeasOpImg_1.TabStop = False
        '
        '_MeasOption_1
        '
        Me._MeasOption_1.BackColor = System.Drawing.SystemColors.Control
        Me._MeasOption_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._MeasOption_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._MeasOption_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MeasOption.SetIndex(Me._MeasOption_1, CType(1, Short))
        Me._MeasOption_1.Location = New System.Drawing.Point(8, 8)
        Me._MeasOption_1.Name = "_MeasOption_1"
        Me._MeasOption_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._MeasOption_1.Size = New System.Drawing.Size(124, 90)
        Me._MeasOption_1.TabIndex = 4
        Me._MeasOption_1.UseVisualStyleBackColor = False
        '
        '_Frame1_2
        '
        Me._Frame1_2.BackColor = System.Drawing.SystemColors.Control
        Me._Frame1_2.Controls.Add(Me._MeasOpImg_2)
        Me._Frame1_2.Controls.Add(Me._MeasOption_2)
        Me._Frame1_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Frame1_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.SetIndex(Me._Frame1_2, CType(2, Short))
        Me._Frame1_2.Location = New System.Drawing.Point(8, 104)
        Me._Frame1_2.Name = "_Frame1_2"
        Me._Frame1_2.Padding = New System.Windows.Forms.Padding(0)
        Me._Frame1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Frame1_2.Size = New System.Drawing.Size(150, 100)
        Me._Frame1_2.TabIndex = 1
        Me._Frame1_2.TabStop = False
        '
        '_MeasOpImg_2
        '
        Me._MeasOpImg_2.BackColor = System.Drawing.SystemColors.Control
        Me._MeasOpImg_2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._MeasOpImg_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._MeasOpImg_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._MeasOpImg_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._MeasOpImg_2.Image = CType(resources.GetObject("_MeasOpImg_2.Image"), System.Drawing.Image)
        Me.MeasOpImg.SetIndex(Me._MeasOpImg_2, CType(2, Short))
        Me._MeasOpImg_2.Location = New System.Drawing.Point(37, 8)
        Me._MeasOpImg_2.Name = "_MeasOpImg_2"
        Me._MeasOpImg_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._MeasOpImg_2.Size = New System.Drawing.Size(94, 87)
        Me._MeasOpImg_2.TabIndex = 6
        Me._MeasOpImg_2.TabStop = False
        '
        '_MeasOption_2
        '
        Me._MeasOption_2.BackColor = System.Drawing.SystemColors.Control
        Me._MeasOption_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._MeasOption_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._MeasOption_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MeasOption.SetIndex(Me._MeasOption_2, CType(2, Short))
        Me._MeasOption_2.Location = New System.Drawing.Point(8, 8)
        Me._MeasOption_2.Name = "_MeasOption_2"
        Me._MeasOption_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._MeasOption_2.Size = New System.Drawing.Size(124, 90)
        Me._MeasOption_2.TabIndex = 5
        Me._MeasOption_2.UseVisualStyleBackColor = False
        '
        'StopButton
        '
        Me.StopButton.BackColor = System.Drawing.SystemColors.Control
        Me.StopButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.StopButton.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StopButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.StopButton.Image = CType(resources.GetObject("StopButton.Image"), System.Drawing.Image)
        Me.StopButton.Location = New System.Drawing.Point(48, 312)
        Me.StopButton.Name = "StopButton"
        Me.StopButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StopButton.Size = New System.Drawing.Size(70, 70)
        Me.StopButton.TabIndex = 0
        Me.StopButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.StopButton.UseVisualStyleBackColor = False
        '
        'HS_MeasWKP
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(172, 393)
        Me.ControlBox = False
        Me.Controls.Add(Me._Frame1_4)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me._Frame1_0)
        Me.Controls.Add(Me._Frame1_3)
        Me.Controls.Add(Me._Frame1_1)
        Me.Controls.Add(Me._Frame1_2)
        Me.Controls.Add(Me.StopButton)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MaximizeBox = False
        Me.Name = "HS_MeasWKP"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "Define Measurement"
        Me._Frame1_4.ResumeLayout(False)
        CType(Me._MeasOpImg_4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame2.ResumeLayout(False)
        Me._Frame1_0.ResumeLayout(False)
        CType(Me._MeasOpImg_0, System.ComponentModel.ISupportInitialize).EndInit()
        Me._Frame1_3.ResumeLayout(False)
        CType(Me._MeasOpImg_3, System.ComponentModel.ISupportInitialize).EndInit()
        Me._Frame1_1.ResumeLayout(False)
        CType(Me._MeasOpImg_1, System.ComponentModel.ISupportInitialize).EndInit()
        Me._Frame1_2.ResumeLayout(False)
        CType(Me._MeasOpImg_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Frame1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MeasOpImg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MeasOption, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
