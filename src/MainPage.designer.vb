<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class MainPage
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()>
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    Public CommonDialog1Open As System.Windows.Forms.OpenFileDialog
	Public CommonDialog1Save As System.Windows.Forms.SaveFileDialog
	Public CommonDialog1Font As System.Windows.Forms.FontDialog
	Public CommonDialog1Color As System.Windows.Forms.ColorDialog
	Public CommonDialog1Print As System.Windows.Forms.PrintDialog
	Public WithEvents DISP_DATA As System.Windows.Forms.RichTextBox
    Public WithEvents PCD_ACTIVE_PICT As System.Windows.Forms.PictureBox
    Public WithEvents CMM_ACTIVE_PICT As System.Windows.Forms.PictureBox
    Public WithEvents Check_SIM As System.Windows.Forms.CheckBox
    Public WithEvents Check_OFFL As System.Windows.Forms.CheckBox
    Public WithEvents Frame_CMM As System.Windows.Forms.Panel
    Public WithEvents _OptionImg_3 As System.Windows.Forms.PictureBox
    Public WithEvents _OptionImg_4 As System.Windows.Forms.PictureBox
    Public WithEvents _OptionImg_2 As System.Windows.Forms.PictureBox
    Public WithEvents _OptionImg_1 As System.Windows.Forms.PictureBox
    Public WithEvents _OptionImg_0 As System.Windows.Forms.PictureBox
    Public WithEvents _OptionChk_0 As System.Windows.Forms.RadioButton
    Public WithEvents _OptionChk_1 As System.Windows.Forms.RadioButton
    Public WithEvents _OptionChk_2 As System.Windows.Forms.RadioButton
    Public WithEvents _OptionChk_4 As System.Windows.Forms.RadioButton
    Public WithEvents _OptionChk_3 As System.Windows.Forms.RadioButton
    Public WithEvents Frame_Options As System.Windows.Forms.Panel
    Public WithEvents CommTimer As System.Windows.Forms.Timer
    Public WithEvents _MESS_9 As System.Windows.Forms.Label
    Public WithEvents _MESS_8 As System.Windows.Forms.Label
    Public WithEvents _MESS_7 As System.Windows.Forms.Label
    Public WithEvents _MESS_6 As System.Windows.Forms.Label
    Public WithEvents _MESS_5 As System.Windows.Forms.Label
    Public WithEvents _MESS_4 As System.Windows.Forms.Label
    Public WithEvents _MESS_3 As System.Windows.Forms.Label
    Public WithEvents _MESS_2 As System.Windows.Forms.Label
    Public WithEvents _MESS_1 As System.Windows.Forms.Label
    Public WithEvents _MESS_0 As System.Windows.Forms.Label
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents Timer1 As System.Windows.Forms.Timer
    Public WithEvents _TIME_ON_0 As System.Windows.Forms.TextBox
    Public WithEvents _TIME_ON_1 As System.Windows.Forms.TextBox
    Public WithEvents Timer_Timeout As System.Windows.Forms.Timer
    Public WithEvents ProgramNameText As System.Windows.Forms.TextBox
    Public WithEvents Frame_FileNames As System.Windows.Forms.GroupBox
    Public WithEvents _SLMESS_9 As System.Windows.Forms.Label
    Public WithEvents _SLMESS_8 As System.Windows.Forms.Label
    Public WithEvents _SLMESS_7 As System.Windows.Forms.Label
    Public WithEvents _SLMESS_6 As System.Windows.Forms.Label
    Public WithEvents _SLMESS_5 As System.Windows.Forms.Label
    Public WithEvents _SLMESS_4 As System.Windows.Forms.Label
    Public WithEvents _SLMESS_3 As System.Windows.Forms.Label
    Public WithEvents _SLMESS_2 As System.Windows.Forms.Label
    Public WithEvents _SLMESS_1 As System.Windows.Forms.Label
    Public WithEvents _SLMESS_0 As System.Windows.Forms.Label
    Public WithEvents FrameDisplayArea2 As System.Windows.Forms.GroupBox
    Public WithEvents LogoMain As System.Windows.Forms.PictureBox
    Public WithEvents OkButton As System.Windows.Forms.Button
    Public WithEvents StopButton As System.Windows.Forms.Button
    Public WithEvents PartStatusImg As System.Windows.Forms.PictureBox
    Public WithEvents ERRORS As System.Windows.Forms.Label
    Public WithEvents MESS As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents OptionChk As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    Public WithEvents OptionImg As Microsoft.VisualBasic.Compatibility.VB6.PictureBoxArray
    Public WithEvents SLMESS As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents TIME_ON As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    '----- My Code after this 2  lines -----
	'DO NOT PUT CODE IN THIS REGION!
	'----------------------------------
    Public WithEvents ExitMenu As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Frame_CMD As System.Windows.Forms.Panel
    Public WithEvents _OptionImg_5 As System.Windows.Forms.PictureBox
    Public WithEvents _OptionChk_5 As System.Windows.Forms.RadioButton

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainPage))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip()
        Me.ExitMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.CommonDialog1Open = New System.Windows.Forms.OpenFileDialog()
        Me.CommonDialog1Save = New System.Windows.Forms.SaveFileDialog()
        Me.CommonDialog1Font = New System.Windows.Forms.FontDialog()
        Me.CommonDialog1Color = New System.Windows.Forms.ColorDialog()
        Me.CommonDialog1Print = New System.Windows.Forms.PrintDialog()
        Me.DISP_DATA = New System.Windows.Forms.RichTextBox()
        Me.Frame_CMM = New System.Windows.Forms.Panel()
        Me.PCD_ACTIVE_PICT = New System.Windows.Forms.PictureBox()
        Me.CMM_ACTIVE_PICT = New System.Windows.Forms.PictureBox()
        Me.Check_SIM = New System.Windows.Forms.CheckBox()
        Me.Check_OFFL = New System.Windows.Forms.CheckBox()
        Me.Frame_Options = New System.Windows.Forms.Panel()
        Me._OptionImg_3 = New System.Windows.Forms.PictureBox()
        Me._OptionImg_4 = New System.Windows.Forms.PictureBox()
        Me._OptionImg_2 = New System.Windows.Forms.PictureBox()
        Me._OptionImg_1 = New System.Windows.Forms.PictureBox()
        Me._OptionImg_0 = New System.Windows.Forms.PictureBox()
        Me._OptionChk_0 = New System.Windows.Forms.RadioButton()
        Me._OptionChk_1 = New System.Windows.Forms.RadioButton()
        Me._OptionChk_2 = New System.Windows.Forms.RadioButton()
        Me._OptionChk_4 = New System.Windows.Forms.RadioButton()
        Me._OptionImg_5 = New System.Windows.Forms.PictureBox()
        Me._OptionChk_3 = New System.Windows.Forms.RadioButton()
        Me._OptionChk_5 = New System.Windows.Forms.RadioButton()
        Me.CommTimer = New System.Windows.Forms.Timer(Me.components)
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me._MESS_9 = New System.Windows.Forms.Label()
        Me._MESS_8 = New System.Windows.Forms.Label()
        Me._MESS_7 = New System.Windows.Forms.Label()
        Me._MESS_6 = New System.Windows.Forms.Label()
        Me._MESS_5 = New System.Windows.Forms.Label()
        Me._MESS_4 = New System.Windows.Forms.Label()
        Me._MESS_3 = New System.Windows.Forms.Label()
        Me._MESS_2 = New System.Windows.Forms.Label()
        Me._MESS_1 = New System.Windows.Forms.Label()
        Me._MESS_0 = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me._TIME_ON_0 = New System.Windows.Forms.TextBox()
        Me._TIME_ON_1 = New System.Windows.Forms.TextBox()
        Me.Timer_Timeout = New System.Windows.Forms.Timer(Me.components)
        Me.Frame_FileNames = New System.Windows.Forms.GroupBox()
        Me.ProgramNameText = New System.Windows.Forms.TextBox()
        Me.FrameDisplayArea2 = New System.Windows.Forms.GroupBox()
        Me._SLMESS_9 = New System.Windows.Forms.Label()
        Me._SLMESS_8 = New System.Windows.Forms.Label()
        Me._SLMESS_7 = New System.Windows.Forms.Label()
        Me._SLMESS_6 = New System.Windows.Forms.Label()
        Me._SLMESS_5 = New System.Windows.Forms.Label()
        Me._SLMESS_4 = New System.Windows.Forms.Label()
        Me._SLMESS_3 = New System.Windows.Forms.Label()
        Me._SLMESS_2 = New System.Windows.Forms.Label()
        Me._SLMESS_1 = New System.Windows.Forms.Label()
        Me._SLMESS_0 = New System.Windows.Forms.Label()
        Me.LogoMain = New System.Windows.Forms.PictureBox()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.StopButton = New System.Windows.Forms.Button()
        Me.PartStatusImg = New System.Windows.Forms.PictureBox()
        Me.ERRORS = New System.Windows.Forms.Label()
        Me.MESS = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.OptionChk = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.OptionImg = New Microsoft.VisualBasic.Compatibility.VB6.PictureBoxArray(Me.components)
        Me.SLMESS = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.TIME_ON = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.Frame_CMD = New System.Windows.Forms.Panel()
        Me.MainMenu1.SuspendLayout()
        Me.Frame_CMM.SuspendLayout()
        CType(Me.PCD_ACTIVE_PICT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CMM_ACTIVE_PICT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame_Options.SuspendLayout()
        CType(Me._OptionImg_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._OptionImg_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._OptionImg_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._OptionImg_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._OptionImg_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._OptionImg_5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame1.SuspendLayout()
        Me.Frame_FileNames.SuspendLayout()
        Me.FrameDisplayArea2.SuspendLayout()
        CType(Me.LogoMain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PartStatusImg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MESS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OptionChk, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OptionImg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SLMESS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TIME_ON, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame_CMD.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.AutoSize = False
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExitMenu})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(834, 24)
        Me.MainMenu1.TabIndex = 49
        '
        'ExitMenu
        '
        Me.ExitMenu.Name = "ExitMenu"
        Me.ExitMenu.Size = New System.Drawing.Size(37, 20)
        Me.ExitMenu.Text = "Exit"
        Me.ExitMenu.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'DISP_DATA
        '
        Me.DISP_DATA.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DISP_DATA.BackColor = System.Drawing.Color.FromArgb(128, 128, 128)
        Me.DISP_DATA.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DISP_DATA.Location = New System.Drawing.Point(8, 240)
        Me.DISP_DATA.Name = "DISP_DATA"
        Me.DISP_DATA.Size = New System.Drawing.Size(817, 465)
        Me.DISP_DATA.TabIndex = 46
        Me.DISP_DATA.Text = ""
        '
        'Frame_CMM
        '
        Me.Frame_CMM.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Frame_CMM.BackColor = System.Drawing.Color.FromArgb(0, 0, 64)
        Me.Frame_CMM.Controls.Add(Me.PCD_ACTIVE_PICT)
        Me.Frame_CMM.Controls.Add(Me.CMM_ACTIVE_PICT)
        Me.Frame_CMM.Controls.Add(Me.Check_SIM)
        Me.Frame_CMM.Controls.Add(Me.Check_OFFL)
        Me.Frame_CMM.Cursor = System.Windows.Forms.Cursors.Default
        Me.Frame_CMM.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame_CMM.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame_CMM.Location = New System.Drawing.Point(0, 761)
        Me.Frame_CMM.Name = "Frame_CMM"
        Me.Frame_CMM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame_CMM.Size = New System.Drawing.Size(169, 77)
        Me.Frame_CMM.TabIndex = 41
        '
        'PCD_ACTIVE_PICT
        '
        Me.PCD_ACTIVE_PICT.BackColor = System.Drawing.SystemColors.Control
        Me.PCD_ACTIVE_PICT.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PCD_ACTIVE_PICT.Cursor = System.Windows.Forms.Cursors.Default
        Me.PCD_ACTIVE_PICT.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PCD_ACTIVE_PICT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PCD_ACTIVE_PICT.Image = CType(resources.GetObject("PCD_ACTIVE_PICT.Image"), System.Drawing.Image)
        Me.PCD_ACTIVE_PICT.Location = New System.Drawing.Point(14, 8)
        Me.PCD_ACTIVE_PICT.Name = "PCD_ACTIVE_PICT"
        Me.PCD_ACTIVE_PICT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PCD_ACTIVE_PICT.Size = New System.Drawing.Size(60, 60)
        Me.PCD_ACTIVE_PICT.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PCD_ACTIVE_PICT.TabIndex = 43
        Me.PCD_ACTIVE_PICT.TabStop = False
        '
        'CMM_ACTIVE_PICT
        '
        Me.CMM_ACTIVE_PICT.BackColor = System.Drawing.SystemColors.Control
        Me.CMM_ACTIVE_PICT.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.CMM_ACTIVE_PICT.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMM_ACTIVE_PICT.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CMM_ACTIVE_PICT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CMM_ACTIVE_PICT.Image = CType(resources.GetObject("CMM_ACTIVE_PICT.Image"), System.Drawing.Image)
        Me.CMM_ACTIVE_PICT.Location = New System.Drawing.Point(96, 8)
        Me.CMM_ACTIVE_PICT.Name = "CMM_ACTIVE_PICT"
        Me.CMM_ACTIVE_PICT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMM_ACTIVE_PICT.Size = New System.Drawing.Size(60, 60)
        Me.CMM_ACTIVE_PICT.TabIndex = 42
        Me.CMM_ACTIVE_PICT.TabStop = False
        '
        'Check_SIM
        '
        Me.Check_SIM.Appearance = System.Windows.Forms.Appearance.Button
        Me.Check_SIM.BackColor = System.Drawing.Color.FromArgb(255, 128, 128)
        Me.Check_SIM.Cursor = System.Windows.Forms.Cursors.Default
        Me.Check_SIM.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Check_SIM.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Check_SIM.Location = New System.Drawing.Point(5, 0)
        Me.Check_SIM.Name = "Check_SIM"
        Me.Check_SIM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Check_SIM.Size = New System.Drawing.Size(77, 77)
        Me.Check_SIM.TabIndex = 44
        Me.Check_SIM.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Check_SIM.UseVisualStyleBackColor = False
        '
        'Check_OFFL
        '
        Me.Check_OFFL.Appearance = System.Windows.Forms.Appearance.Button
        Me.Check_OFFL.BackColor = System.Drawing.Color.FromArgb(255, 192, 192)
        Me.Check_OFFL.Cursor = System.Windows.Forms.Cursors.Default
        Me.Check_OFFL.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Check_OFFL.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Check_OFFL.Location = New System.Drawing.Point(88, 0)
        Me.Check_OFFL.Name = "Check_OFFL"
        Me.Check_OFFL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Check_OFFL.Size = New System.Drawing.Size(77, 77)
        Me.Check_OFFL.TabIndex = 45
        Me.Check_OFFL.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Check_OFFL.UseVisualStyleBackColor = False
        '
        'Frame_Options
        '
        Me.Frame_Options.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Frame_Options.BackColor = System.Drawing.Color.FromArgb(0, 128, 128)
        Me.Frame_Options.Controls.Add(Me._OptionImg_3)
        Me.Frame_Options.Controls.Add(Me._OptionImg_4)
        Me.Frame_Options.Controls.Add(Me._OptionImg_2)
        Me.Frame_Options.Controls.Add(Me._OptionImg_1)
        Me.Frame_Options.Controls.Add(Me._OptionImg_0)
        Me.Frame_Options.Controls.Add(Me._OptionChk_0)
        Me.Frame_Options.Controls.Add(Me._OptionChk_1)
        Me.Frame_Options.Controls.Add(Me._OptionChk_2)
        Me.Frame_Options.Controls.Add(Me._OptionChk_4)
        Me.Frame_Options.Controls.Add(Me._OptionImg_5)
        Me.Frame_Options.Controls.Add(Me._OptionChk_3)
        Me.Frame_Options.Controls.Add(Me._OptionChk_5)
        Me.Frame_Options.Cursor = System.Windows.Forms.Cursors.Default
        Me.Frame_Options.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame_Options.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame_Options.Location = New System.Drawing.Point(171, 761)
        Me.Frame_Options.Name = "Frame_Options"
        Me.Frame_Options.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame_Options.Size = New System.Drawing.Size(493, 77)
        Me.Frame_Options.TabIndex = 30
        '
        '_OptionImg_3
        '
        Me._OptionImg_3.BackColor = System.Drawing.SystemColors.Control
        Me._OptionImg_3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._OptionImg_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._OptionImg_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._OptionImg_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._OptionImg_3.Image = CType(resources.GetObject("_OptionImg_3.Image"), System.Drawing.Image)
        Me.OptionImg.SetIndex(Me._OptionImg_3, CType(3, Short))
        Me._OptionImg_3.Location = New System.Drawing.Point(268, 10)
        Me._OptionImg_3.Name = "_OptionImg_3"
        Me._OptionImg_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._OptionImg_3.Size = New System.Drawing.Size(60, 60)
        Me._OptionImg_3.TabIndex = 39
        Me._OptionImg_3.TabStop = False
        '
        '_OptionImg_4
        '
        Me._OptionImg_4.BackColor = System.Drawing.SystemColors.Control
        Me._OptionImg_4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._OptionImg_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._OptionImg_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._OptionImg_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._OptionImg_4.Image = CType(resources.GetObject("_OptionImg_4.Image"), System.Drawing.Image)
        Me.OptionImg.SetIndex(Me._OptionImg_4, CType(4, Short))
        Me._OptionImg_4.Location = New System.Drawing.Point(428, 10)
        Me._OptionImg_4.Name = "_OptionImg_4"
        Me._OptionImg_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._OptionImg_4.Size = New System.Drawing.Size(60, 60)
        Me._OptionImg_4.TabIndex = 37
        Me._OptionImg_4.TabStop = False
        '
        '_OptionImg_2
        '
        Me._OptionImg_2.BackColor = System.Drawing.SystemColors.Control
        Me._OptionImg_2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._OptionImg_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._OptionImg_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._OptionImg_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._OptionImg_2.Image = CType(resources.GetObject("_OptionImg_2.Image"), System.Drawing.Image)
        Me.OptionImg.SetIndex(Me._OptionImg_2, CType(2, Short))
        Me._OptionImg_2.Location = New System.Drawing.Point(24, 10)
        Me._OptionImg_2.Name = "_OptionImg_2"
        Me._OptionImg_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._OptionImg_2.Size = New System.Drawing.Size(60, 60)
        Me._OptionImg_2.TabIndex = 35
        Me._OptionImg_2.TabStop = False
        '
        '_OptionImg_1
        '
        Me._OptionImg_1.BackColor = System.Drawing.SystemColors.Control
        Me._OptionImg_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._OptionImg_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._OptionImg_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._OptionImg_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._OptionImg_1.Image = CType(resources.GetObject("_OptionImg_1.Image"), System.Drawing.Image)
        Me.OptionImg.SetIndex(Me._OptionImg_1, CType(1, Short))
        Me._OptionImg_1.Location = New System.Drawing.Point(188, 10)
        Me._OptionImg_1.Name = "_OptionImg_1"
        Me._OptionImg_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._OptionImg_1.Size = New System.Drawing.Size(60, 60)
        Me._OptionImg_1.TabIndex = 33
        Me._OptionImg_1.TabStop = False
        '
        '_OptionImg_0
        '
        Me._OptionImg_0.BackColor = System.Drawing.SystemColors.Control
        Me._OptionImg_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._OptionImg_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._OptionImg_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._OptionImg_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._OptionImg_0.Image = CType(resources.GetObject("_OptionImg_0.Image"), System.Drawing.Image)
        Me.OptionImg.SetIndex(Me._OptionImg_0, CType(0, Short))
        Me._OptionImg_0.Location = New System.Drawing.Point(348, 10)
        Me._OptionImg_0.Name = "_OptionImg_0"
        Me._OptionImg_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._OptionImg_0.Size = New System.Drawing.Size(60, 60)
        Me._OptionImg_0.TabIndex = 31
        Me._OptionImg_0.TabStop = False
        '
        '_OptionChk_0
        '
        Me._OptionChk_0.BackColor = System.Drawing.SystemColors.Control
        Me._OptionChk_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._OptionChk_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._OptionChk_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptionChk.SetIndex(Me._OptionChk_0, CType(0, Short))
        Me._OptionChk_0.Location = New System.Drawing.Point(332, 7)
        Me._OptionChk_0.Name = "_OptionChk_0"
        Me._OptionChk_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._OptionChk_0.Size = New System.Drawing.Size(77, 65)
        Me._OptionChk_0.TabIndex = 32
        Me._OptionChk_0.TabStop = True
        Me._OptionChk_0.UseVisualStyleBackColor = False
        '
        '_OptionChk_1
        '
        Me._OptionChk_1.BackColor = System.Drawing.SystemColors.Control
        Me._OptionChk_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._OptionChk_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._OptionChk_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptionChk.SetIndex(Me._OptionChk_1, CType(1, Short))
        Me._OptionChk_1.Location = New System.Drawing.Point(172, 7)
        Me._OptionChk_1.Name = "_OptionChk_1"
        Me._OptionChk_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._OptionChk_1.Size = New System.Drawing.Size(77, 65)
        Me._OptionChk_1.TabIndex = 34
        Me._OptionChk_1.TabStop = True
        Me._OptionChk_1.UseVisualStyleBackColor = False
        '
        '_OptionChk_2
        '
        Me._OptionChk_2.BackColor = System.Drawing.SystemColors.Control
        Me._OptionChk_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._OptionChk_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._OptionChk_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptionChk.SetIndex(Me._OptionChk_2, CType(2, Short))
        Me._OptionChk_2.Location = New System.Drawing.Point(7, 7)
        Me._OptionChk_2.Name = "_OptionChk_2"
        Me._OptionChk_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._OptionChk_2.Size = New System.Drawing.Size(77, 65)
        Me._OptionChk_2.TabIndex = 36
        Me._OptionChk_2.TabStop = True
        Me._OptionChk_2.UseVisualStyleBackColor = False
        '
        '_OptionChk_4
        '
        Me._OptionChk_4.BackColor = System.Drawing.SystemColors.Control
        Me._OptionChk_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._OptionChk_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._OptionChk_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptionChk.SetIndex(Me._OptionChk_4, CType(4, Short))
        Me._OptionChk_4.Location = New System.Drawing.Point(412, 7)
        Me._OptionChk_4.Name = "_OptionChk_4"
        Me._OptionChk_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._OptionChk_4.Size = New System.Drawing.Size(77, 65)
        Me._OptionChk_4.TabIndex = 38
        Me._OptionChk_4.TabStop = True
        Me._OptionChk_4.UseVisualStyleBackColor = False
        '
        '_OptionImg_5
        '
        Me._OptionImg_5.BackColor = System.Drawing.SystemColors.Control
        Me._OptionImg_5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._OptionImg_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._OptionImg_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._OptionImg_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me._OptionImg_5.Image = CType(resources.GetObject("_OptionImg_5.Image"), System.Drawing.Image)
        Me.OptionImg.SetIndex(Me._OptionImg_5, CType(5, Short))
        Me._OptionImg_5.Location = New System.Drawing.Point(106, 10)
        Me._OptionImg_5.Name = "_OptionImg_5"
        Me._OptionImg_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._OptionImg_5.Size = New System.Drawing.Size(60, 60)
        Me._OptionImg_5.TabIndex = 43
        Me._OptionImg_5.TabStop = False
        '
        '_OptionChk_3
        '
        Me._OptionChk_3.BackColor = System.Drawing.SystemColors.Control
        Me._OptionChk_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._OptionChk_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._OptionChk_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptionChk.SetIndex(Me._OptionChk_3, CType(3, Short))
        Me._OptionChk_3.Location = New System.Drawing.Point(252, 7)
        Me._OptionChk_3.Name = "_OptionChk_3"
        Me._OptionChk_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._OptionChk_3.Size = New System.Drawing.Size(77, 65)
        Me._OptionChk_3.TabIndex = 40
        Me._OptionChk_3.TabStop = True
        Me._OptionChk_3.UseVisualStyleBackColor = False
        '
        '_OptionChk_5
        '
        Me._OptionChk_5.BackColor = System.Drawing.SystemColors.Control
        Me._OptionChk_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._OptionChk_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._OptionChk_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptionChk.SetIndex(Me._OptionChk_5, CType(5, Short))
        Me._OptionChk_5.Location = New System.Drawing.Point(90, 7)
        Me._OptionChk_5.Name = "_OptionChk_5"
        Me._OptionChk_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._OptionChk_5.Size = New System.Drawing.Size(77, 65)
        Me._OptionChk_5.TabIndex = 44
        Me._OptionChk_5.TabStop = True
        Me._OptionChk_5.UseVisualStyleBackColor = False
        '
        'CommTimer
        '
        Me.CommTimer.Enabled = True
        Me.CommTimer.Interval = 50
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.Color.FromArgb(0, 0, 64)
        Me.Frame1.Controls.Add(Me._MESS_9)
        Me.Frame1.Controls.Add(Me._MESS_8)
        Me.Frame1.Controls.Add(Me._MESS_7)
        Me.Frame1.Controls.Add(Me._MESS_6)
        Me.Frame1.Controls.Add(Me._MESS_5)
        Me.Frame1.Controls.Add(Me._MESS_4)
        Me.Frame1.Controls.Add(Me._MESS_3)
        Me.Frame1.Controls.Add(Me._MESS_2)
        Me.Frame1.Controls.Add(Me._MESS_1)
        Me.Frame1.Controls.Add(Me._MESS_0)
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.Color.White
        Me.Frame1.Location = New System.Drawing.Point(440, 34)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(385, 155)
        Me.Frame1.TabIndex = 9
        Me.Frame1.TabStop = False
        '
        '_MESS_9
        '
        Me._MESS_9.BackColor = System.Drawing.Color.FromArgb(0, 0, 64)
        Me._MESS_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._MESS_9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._MESS_9.ForeColor = System.Drawing.Color.Yellow
        Me.MESS.SetIndex(Me._MESS_9, CType(9, Short))
        Me._MESS_9.Location = New System.Drawing.Point(5, 138)
        Me._MESS_9.Name = "_MESS_9"
        Me._MESS_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._MESS_9.Size = New System.Drawing.Size(375, 13)
        Me._MESS_9.TabIndex = 20
        '
        '_MESS_8
        '
        Me._MESS_8.BackColor = System.Drawing.Color.FromArgb(0, 0, 64)
        Me._MESS_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._MESS_8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._MESS_8.ForeColor = System.Drawing.Color.Yellow
        Me.MESS.SetIndex(Me._MESS_8, CType(8, Short))
        Me._MESS_8.Location = New System.Drawing.Point(5, 125)
        Me._MESS_8.Name = "_MESS_8"
        Me._MESS_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._MESS_8.Size = New System.Drawing.Size(375, 13)
        Me._MESS_8.TabIndex = 19
        '
        '_MESS_7
        '
        Me._MESS_7.BackColor = System.Drawing.Color.FromArgb(0, 0, 64)
        Me._MESS_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._MESS_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._MESS_7.ForeColor = System.Drawing.Color.Yellow
        Me.MESS.SetIndex(Me._MESS_7, CType(7, Short))
        Me._MESS_7.Location = New System.Drawing.Point(5, 110)
        Me._MESS_7.Name = "_MESS_7"
        Me._MESS_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._MESS_7.Size = New System.Drawing.Size(375, 13)
        Me._MESS_7.TabIndex = 18
        '
        '_MESS_6
        '
        Me._MESS_6.BackColor = System.Drawing.Color.FromArgb(0, 0, 64)
        Me._MESS_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._MESS_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._MESS_6.ForeColor = System.Drawing.Color.Yellow
        Me.MESS.SetIndex(Me._MESS_6, CType(6, Short))
        Me._MESS_6.Location = New System.Drawing.Point(5, 97)
        Me._MESS_6.Name = "_MESS_6"
        Me._MESS_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._MESS_6.Size = New System.Drawing.Size(375, 13)
        Me._MESS_6.TabIndex = 17
        '
        '_MESS_5
        '
        Me._MESS_5.BackColor = System.Drawing.Color.FromArgb(0, 0, 64)
        Me._MESS_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._MESS_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._MESS_5.ForeColor = System.Drawing.Color.Yellow
        Me.MESS.SetIndex(Me._MESS_5, CType(5, Short))
        Me._MESS_5.Location = New System.Drawing.Point(5, 82)
        Me._MESS_5.Name = "_MESS_5"
        Me._MESS_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._MESS_5.Size = New System.Drawing.Size(375, 13)
        Me._MESS_5.TabIndex = 16
        '
        '_MESS_4
        '
        Me._MESS_4.BackColor = System.Drawing.Color.FromArgb(0, 0, 64)
        Me._MESS_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._MESS_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._MESS_4.ForeColor = System.Drawing.Color.Yellow
        Me.MESS.SetIndex(Me._MESS_4, CType(4, Short))
        Me._MESS_4.Location = New System.Drawing.Point(5, 69)
        Me._MESS_4.Name = "_MESS_4"
        Me._MESS_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._MESS_4.Size = New System.Drawing.Size(375, 13)
        Me._MESS_4.TabIndex = 15
        '
        '_MESS_3
        '
        Me._MESS_3.BackColor = System.Drawing.Color.FromArgb(0, 0, 64)
        Me._MESS_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._MESS_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._MESS_3.ForeColor = System.Drawing.Color.Yellow
        Me.MESS.SetIndex(Me._MESS_3, CType(3, Short))
        Me._MESS_3.Location = New System.Drawing.Point(5, 54)
        Me._MESS_3.Name = "_MESS_3"
        Me._MESS_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._MESS_3.Size = New System.Drawing.Size(375, 13)
        Me._MESS_3.TabIndex = 14
        '
        '_MESS_2
        '
        Me._MESS_2.BackColor = System.Drawing.Color.FromArgb(0, 0, 64)
        Me._MESS_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._MESS_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._MESS_2.ForeColor = System.Drawing.Color.Yellow
        Me.MESS.SetIndex(Me._MESS_2, CType(2, Short))
        Me._MESS_2.Location = New System.Drawing.Point(5, 40)
        Me._MESS_2.Name = "_MESS_2"
        Me._MESS_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._MESS_2.Size = New System.Drawing.Size(375, 13)
        Me._MESS_2.TabIndex = 13
        '
        '_MESS_1
        '
        Me._MESS_1.BackColor = System.Drawing.Color.FromArgb(0, 0, 64)
        Me._MESS_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._MESS_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._MESS_1.ForeColor = System.Drawing.Color.Yellow
        Me.MESS.SetIndex(Me._MESS_1, CType(1, Short))
        Me._MESS_1.Location = New System.Drawing.Point(5, 26)
        Me._MESS_1.Name = "_MESS_1"
        Me._MESS_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._MESS_1.Size = New System.Drawing.Size(375, 13)
        Me._MESS_1.TabIndex = 12
        '
        '_MESS_0
        '
        Me._MESS_0.BackColor = System.Drawing.Color.FromArgb(0, 0, 64)
        Me._MESS_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._MESS_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._MESS_0.ForeColor = System.Drawing.Color.Yellow
        Me.MESS.SetIndex(Me._MESS_0, CType(0, Short))
        Me._MESS_0.Location = New System.Drawing.Point(5, 12)
        Me._MESS_0.Name = "_MESS_0"
        Me._MESS_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._MESS_0.Size = New System.Drawing.Size(375, 13)
        Me._MESS_0.TabIndex = 10
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        '_TIME_ON_0
        '
        Me._TIME_ON_0.AcceptsReturn = True
        Me._TIME_ON_0.BackColor = System.Drawing.Color.FromArgb(0, 0, 64)
        Me._TIME_ON_0.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._TIME_ON_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._TIME_ON_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me._TIME_ON_0.ForeColor = System.Drawing.Color.Yellow
        Me.TIME_ON.SetIndex(Me._TIME_ON_0, CType(0, Short))
        Me._TIME_ON_0.Location = New System.Drawing.Point(14, 208)
        Me._TIME_ON_0.MaxLength = 0
        Me._TIME_ON_0.Name = "_TIME_ON_0"
        Me._TIME_ON_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TIME_ON_0.Size = New System.Drawing.Size(129, 13)
        Me._TIME_ON_0.TabIndex = 8
        Me._TIME_ON_0.Text = "23.04.2014"
        '
        '_TIME_ON_1
        '
        Me._TIME_ON_1.AcceptsReturn = True
        Me._TIME_ON_1.BackColor = System.Drawing.Color.FromArgb(0, 0, 64)
        Me._TIME_ON_1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._TIME_ON_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._TIME_ON_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me._TIME_ON_1.ForeColor = System.Drawing.Color.Yellow
        Me.TIME_ON.SetIndex(Me._TIME_ON_1, CType(1, Short))
        Me._TIME_ON_1.Location = New System.Drawing.Point(150, 208)
        Me._TIME_ON_1.MaxLength = 0
        Me._TIME_ON_1.Name = "_TIME_ON_1"
        Me._TIME_ON_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TIME_ON_1.Size = New System.Drawing.Size(41, 13)
        Me._TIME_ON_1.TabIndex = 7
        Me._TIME_ON_1.Text = "23:59"
        '
        'Timer_Timeout
        '
        Me.Timer_Timeout.Enabled = True
        '
        'Frame_FileNames
        '
        Me.Frame_FileNames.BackColor = System.Drawing.SystemColors.Control
        Me.Frame_FileNames.Controls.Add(Me.ProgramNameText)
        Me.Frame_FileNames.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame_FileNames.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame_FileNames.Location = New System.Drawing.Point(208, 197)
        Me.Frame_FileNames.Name = "Frame_FileNames"
        Me.Frame_FileNames.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame_FileNames.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame_FileNames.Size = New System.Drawing.Size(617, 31)
        Me.Frame_FileNames.TabIndex = 5
        Me.Frame_FileNames.TabStop = False
        '
        'ProgramNameText
        '
        Me.ProgramNameText.AcceptsReturn = True
        Me.ProgramNameText.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.ProgramNameText.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ProgramNameText.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProgramNameText.ForeColor = System.Drawing.Color.FromArgb(192, 0, 0)
        Me.ProgramNameText.Location = New System.Drawing.Point(7, 8)
        Me.ProgramNameText.MaxLength = 0
        Me.ProgramNameText.Name = "ProgramNameText"
        Me.ProgramNameText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ProgramNameText.Size = New System.Drawing.Size(602, 20)
        Me.ProgramNameText.TabIndex = 6
        '
        'FrameDisplayArea2
        '
        Me.FrameDisplayArea2.BackColor = System.Drawing.Color.FromArgb(0, 0, 64)
        Me.FrameDisplayArea2.Controls.Add(Me._SLMESS_9)
        Me.FrameDisplayArea2.Controls.Add(Me._SLMESS_8)
        Me.FrameDisplayArea2.Controls.Add(Me._SLMESS_7)
        Me.FrameDisplayArea2.Controls.Add(Me._SLMESS_6)
        Me.FrameDisplayArea2.Controls.Add(Me._SLMESS_5)
        Me.FrameDisplayArea2.Controls.Add(Me._SLMESS_4)
        Me.FrameDisplayArea2.Controls.Add(Me._SLMESS_3)
        Me.FrameDisplayArea2.Controls.Add(Me._SLMESS_2)
        Me.FrameDisplayArea2.Controls.Add(Me._SLMESS_1)
        Me.FrameDisplayArea2.Controls.Add(Me._SLMESS_0)
        Me.FrameDisplayArea2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FrameDisplayArea2.ForeColor = System.Drawing.Color.White
        Me.FrameDisplayArea2.Location = New System.Drawing.Point(208, 34)
        Me.FrameDisplayArea2.Name = "FrameDisplayArea2"
        Me.FrameDisplayArea2.Padding = New System.Windows.Forms.Padding(0)
        Me.FrameDisplayArea2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FrameDisplayArea2.Size = New System.Drawing.Size(225, 155)
        Me.FrameDisplayArea2.TabIndex = 4
        Me.FrameDisplayArea2.TabStop = False
        '
        '_SLMESS_9
        '
        Me._SLMESS_9.BackColor = System.Drawing.Color.FromArgb(0, 0, 64)
        Me._SLMESS_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._SLMESS_9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._SLMESS_9.ForeColor = System.Drawing.Color.FromArgb(192, 192, 192)
        Me.SLMESS.SetIndex(Me._SLMESS_9, CType(9, Short))
        Me._SLMESS_9.Location = New System.Drawing.Point(5, 138)
        Me._SLMESS_9.Name = "_SLMESS_9"
        Me._SLMESS_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._SLMESS_9.Size = New System.Drawing.Size(217, 13)
        Me._SLMESS_9.TabIndex = 29
        '
        '_SLMESS_8
        '
        Me._SLMESS_8.BackColor = System.Drawing.Color.FromArgb(0, 0, 64)
        Me._SLMESS_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._SLMESS_8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._SLMESS_8.ForeColor = System.Drawing.Color.FromArgb(192, 192, 192)
        Me.SLMESS.SetIndex(Me._SLMESS_8, CType(8, Short))
        Me._SLMESS_8.Location = New System.Drawing.Point(5, 125)
        Me._SLMESS_8.Name = "_SLMESS_8"
        Me._SLMESS_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._SLMESS_8.Size = New System.Drawing.Size(217, 13)
        Me._SLMESS_8.TabIndex = 28
        '
        '_SLMESS_7
        '
        Me._SLMESS_7.BackColor = System.Drawing.Color.FromArgb(0, 0, 64)
        Me._SLMESS_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._SLMESS_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._SLMESS_7.ForeColor = System.Drawing.Color.FromArgb(192, 192, 192)
        Me.SLMESS.SetIndex(Me._SLMESS_7, CType(7, Short))
        Me._SLMESS_7.Location = New System.Drawing.Point(5, 110)
        Me._SLMESS_7.Name = "_SLMESS_7"
        Me._SLMESS_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._SLMESS_7.Size = New System.Drawing.Size(217, 13)
        Me._SLMESS_7.TabIndex = 27
        '
        '_SLMESS_6
        '
        Me._SLMESS_6.BackColor = System.Drawing.Color.FromArgb(0, 0, 64)
        Me._SLMESS_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._SLMESS_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._SLMESS_6.ForeColor = System.Drawing.Color.FromArgb(192, 192, 192)
        Me.SLMESS.SetIndex(Me._SLMESS_6, CType(6, Short))
        Me._SLMESS_6.Location = New System.Drawing.Point(5, 97)
        Me._SLMESS_6.Name = "_SLMESS_6"
        Me._SLMESS_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._SLMESS_6.Size = New System.Drawing.Size(217, 13)
        Me._SLMESS_6.TabIndex = 26
        '
        '_SLMESS_5
        '
        Me._SLMESS_5.BackColor = System.Drawing.Color.FromArgb(0, 0, 64)
        Me._SLMESS_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._SLMESS_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._SLMESS_5.ForeColor = System.Drawing.Color.FromArgb(192, 192, 192)
        Me.SLMESS.SetIndex(Me._SLMESS_5, CType(5, Short))
        Me._SLMESS_5.Location = New System.Drawing.Point(5, 82)
        Me._SLMESS_5.Name = "_SLMESS_5"
        Me._SLMESS_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._SLMESS_5.Size = New System.Drawing.Size(217, 13)
        Me._SLMESS_5.TabIndex = 25
        '
        '_SLMESS_4
        '
        Me._SLMESS_4.BackColor = System.Drawing.Color.FromArgb(0, 0, 64)
        Me._SLMESS_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._SLMESS_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._SLMESS_4.ForeColor = System.Drawing.Color.FromArgb(192, 192, 192)
        Me.SLMESS.SetIndex(Me._SLMESS_4, CType(4, Short))
        Me._SLMESS_4.Location = New System.Drawing.Point(5, 69)
        Me._SLMESS_4.Name = "_SLMESS_4"
        Me._SLMESS_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._SLMESS_4.Size = New System.Drawing.Size(217, 13)
        Me._SLMESS_4.TabIndex = 24
        '
        '_SLMESS_3
        '
        Me._SLMESS_3.BackColor = System.Drawing.Color.FromArgb(0, 0, 64)
        Me._SLMESS_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._SLMESS_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._SLMESS_3.ForeColor = System.Drawing.Color.FromArgb(192, 192, 192)
        Me.SLMESS.SetIndex(Me._SLMESS_3, CType(3, Short))
        Me._SLMESS_3.Location = New System.Drawing.Point(5, 54)
        Me._SLMESS_3.Name = "_SLMESS_3"
        Me._SLMESS_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._SLMESS_3.Size = New System.Drawing.Size(217, 13)
        Me._SLMESS_3.TabIndex = 23
        '
        '_SLMESS_2
        '
        Me._SLMESS_2.BackColor = System.Drawing.Color.FromArgb(0, 0, 64)
        Me._SLMESS_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._SLMESS_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._SLMESS_2.ForeColor = System.Drawing.Color.FromArgb(192, 192, 192)
        Me.SLMESS.SetIndex(Me._SLMESS_2, CType(2, Short))
        Me._SLMESS_2.Location = New System.Drawing.Point(5, 40)
        Me._SLMESS_2.Name = "_SLMESS_2"
        Me._SLMESS_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._SLMESS_2.Size = New System.Drawing.Size(217, 13)
        Me._SLMESS_2.TabIndex = 22
        '
        '_SLMESS_1
        '
        Me._SLMESS_1.BackColor = System.Drawing.Color.FromArgb(0, 0, 64)
        Me._SLMESS_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._SLMESS_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._SLMESS_1.ForeColor = System.Drawing.Color.FromArgb(192, 192, 192)
        Me.SLMESS.SetIndex(Me._SLMESS_1, CType(1, Short))
        Me._SLMESS_1.Location = New System.Drawing.Point(5, 26)
        Me._SLMESS_1.Name = "_SLMESS_1"
        Me._SLMESS_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._SLMESS_1.Size = New System.Drawing.Size(217, 13)
        Me._SLMESS_1.TabIndex = 21
        '
        '_SLMESS_0
        '
        Me._SLMESS_0.BackColor = System.Drawing.Color.FromArgb(0, 0, 64)
        Me._SLMESS_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._SLMESS_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._SLMESS_0.ForeColor = System.Drawing.Color.FromArgb(192, 192, 192)
        Me.SLMESS.SetIndex(Me._SLMESS_0, CType(0, Short))
        Me._SLMESS_0.Location = New System.Drawing.Point(5, 12)
        Me._SLMESS_0.Name = "_SLMESS_0"
        Me._SLMESS_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._SLMESS_0.Size = New System.Drawing.Size(217, 13)
        Me._SLMESS_0.TabIndex = 11
        '
        'LogoMain
        '
        Me.LogoMain.BackColor = System.Drawing.SystemColors.Control
        Me.LogoMain.Cursor = System.Windows.Forms.Cursors.Default
        Me.LogoMain.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LogoMain.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LogoMain.Image = CType(resources.GetObject("LogoMain.Image"), System.Drawing.Image)
        Me.LogoMain.Location = New System.Drawing.Point(16, 40)
        Me.LogoMain.Name = "LogoMain"
        Me.LogoMain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LogoMain.Size = New System.Drawing.Size(167, 159)
        Me.LogoMain.TabIndex = 3
        Me.LogoMain.TabStop = False
        '
        'OkButton
        '
        Me.OkButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.OkButton.BackColor = System.Drawing.SystemColors.Control
        Me.OkButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.OkButton.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OkButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OkButton.Image = CType(resources.GetObject("OkButton.Image"), System.Drawing.Image)
        Me.OkButton.Location = New System.Drawing.Point(86, 0)
        Me.OkButton.Name = "OkButton"
        Me.OkButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OkButton.Size = New System.Drawing.Size(79, 77)
        Me.OkButton.TabIndex = 1
        Me.OkButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.OkButton.UseVisualStyleBackColor = False
        '
        'StopButton
        '
        Me.StopButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.StopButton.BackColor = System.Drawing.SystemColors.Control
        Me.StopButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.StopButton.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StopButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.StopButton.Image = CType(resources.GetObject("StopButton.Image"), System.Drawing.Image)
        Me.StopButton.Location = New System.Drawing.Point(3, 0)
        Me.StopButton.Name = "StopButton"
        Me.StopButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StopButton.Size = New System.Drawing.Size(77, 77)
        Me.StopButton.TabIndex = 0
        Me.StopButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.StopButton.UseVisualStyleBackColor = False
        '
        'PartStatusImg
        '
        Me.PartStatusImg.Cursor = System.Windows.Forms.Cursors.Default
        Me.PartStatusImg.Image = CType(resources.GetObject("PartStatusImg.Image"), System.Drawing.Image)
        Me.PartStatusImg.Location = New System.Drawing.Point(16, 40)
        Me.PartStatusImg.Name = "PartStatusImg"
        Me.PartStatusImg.Size = New System.Drawing.Size(167, 159)
        Me.PartStatusImg.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PartStatusImg.TabIndex = 48
        Me.PartStatusImg.TabStop = False
        '
        'ERRORS
        '
        Me.ERRORS.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ERRORS.BackColor = System.Drawing.Color.FromArgb(0, 0, 64)
        Me.ERRORS.Cursor = System.Windows.Forms.Cursors.Default
        Me.ERRORS.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.ERRORS.ForeColor = System.Drawing.Color.Red
        Me.ERRORS.Location = New System.Drawing.Point(3, 729)
        Me.ERRORS.Name = "ERRORS"
        Me.ERRORS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ERRORS.Size = New System.Drawing.Size(817, 25)
        Me.ERRORS.TabIndex = 2
        Me.ERRORS.Text = "Message Area (100 chr)"
        Me.ERRORS.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Frame_CMD
        '
        Me.Frame_CMD.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Frame_CMD.BackColor = System.Drawing.Color.FromArgb(0, 0, 64)
        Me.Frame_CMD.Controls.Add(Me.StopButton)
        Me.Frame_CMD.Controls.Add(Me.OkButton)
        Me.Frame_CMD.Cursor = System.Windows.Forms.Cursors.Default
        Me.Frame_CMD.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame_CMD.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame_CMD.Location = New System.Drawing.Point(665, 761)
        Me.Frame_CMD.Name = "Frame_CMD"
        Me.Frame_CMD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame_CMD.Size = New System.Drawing.Size(169, 77)
        Me.Frame_CMD.TabIndex = 50
        '
        'MainPage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(0, 0, 64)
        Me.ClientSize = New System.Drawing.Size(834, 847)
        Me.Controls.Add(Me.Frame_CMD)
        Me.Controls.Add(Me.DISP_DATA)
        Me.Controls.Add(Me.Frame_CMM)
        Me.Controls.Add(Me.Frame_Options)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me._TIME_ON_0)
        Me.Controls.Add(Me._TIME_ON_1)
        Me.Controls.Add(Me.Frame_FileNames)
        Me.Controls.Add(Me.FrameDisplayArea2)
        Me.Controls.Add(Me.LogoMain)
        Me.Controls.Add(Me.PartStatusImg)
        Me.Controls.Add(Me.ERRORS)
        Me.Controls.Add(Me.MainMenu1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(11, 30)
        Me.MaximizeBox = False
        Me.Name = "MainPage"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "PC-DMIS & SIGMA Interface"
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.Frame_CMM.ResumeLayout(False)
        Me.Frame_CMM.PerformLayout()
        CType(Me.PCD_ACTIVE_PICT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CMM_ACTIVE_PICT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame_Options.ResumeLayout(False)
        CType(Me._OptionImg_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._OptionImg_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._OptionImg_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._OptionImg_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._OptionImg_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._OptionImg_5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame1.ResumeLayout(False)
        Me.Frame_FileNames.ResumeLayout(False)
        Me.Frame_FileNames.PerformLayout()
        Me.FrameDisplayArea2.ResumeLayout(False)
        CType(Me.LogoMain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PartStatusImg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MESS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OptionChk, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OptionImg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SLMESS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TIME_ON, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame_CMD.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
