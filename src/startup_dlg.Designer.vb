<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class STARTUP_DLG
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
	Public WithEvents Cancel_Button As System.Windows.Forms.Button
	Public WithEvents OKButton As System.Windows.Forms.Button
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label7 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(STARTUP_DLG))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.OKButton = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.NewVersionPanel = New System.Windows.Forms.Panel()
        Me.CHECK_SPH = New System.Windows.Forms.CheckBox()
        Me.SELPCD_AlwaysVisible = New System.Windows.Forms.CheckBox()
        Me.New_VersionID = New System.Windows.Forms.RichTextBox()
        Me.ChangePCD_Version = New System.Windows.Forms.CheckBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.SELReportsFolder = New System.Windows.Forms.RichTextBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.SELOffsetsFolder = New System.Windows.Forms.RichTextBox()
        Me.GetPrg2_Button = New System.Windows.Forms.Button()
        Me.SELChuckPRG2 = New System.Windows.Forms.RichTextBox()
        Me.GetPrg1_Button = New System.Windows.Forms.Button()
        Me.SELChuckPRG1 = New System.Windows.Forms.RichTextBox()
        Me.SELDataExchangeFolder = New System.Windows.Forms.RichTextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Dialog_GetFile = New System.Windows.Forms.OpenFileDialog()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.SELPCD_ProbesFolder = New System.Windows.Forms.RichTextBox()
        Me.SELPCD_RecallFolder = New System.Windows.Forms.RichTextBox()
        Me.SELPCD_SubroutineFolder = New System.Windows.Forms.RichTextBox()
        Me.SELPCD_ProgramsFolder = New System.Windows.Forms.RichTextBox()
        Me.BrowseForFolder = New System.Windows.Forms.FolderBrowserDialog()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.CMM_Ident = New System.Windows.Forms.RichTextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.OpName = New System.Windows.Forms.RichTextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.EnableTXT = New System.Windows.Forms.CheckBox()
        Me.EnableWORD = New System.Windows.Forms.CheckBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Enable_TXT = New System.Windows.Forms.RadioButton()
        Me.EnableXLS = New System.Windows.Forms.CheckBox()
        Me.Enable_WORD = New System.Windows.Forms.RadioButton()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.PARK_DCC = New System.Windows.Forms.RadioButton()
        Me.PARK_MAN = New System.Windows.Forms.RadioButton()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.QualityFromFile = New System.Windows.Forms.RadioButton()
        Me.QualityFromPCDMIS = New System.Windows.Forms.RadioButton()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.NewVersionPanel.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.SuspendLayout()
        '
        'Cancel_Button
        '
        Me.Cancel_Button.BackColor = System.Drawing.SystemColors.Control
        Me.Cancel_Button.Cursor = System.Windows.Forms.Cursors.Default
        Me.Cancel_Button.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cancel_Button.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Cancel_Button.Image = CType(resources.GetObject("Cancel_Button.Image"), System.Drawing.Image)
        Me.Cancel_Button.Location = New System.Drawing.Point(666, 429)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Cancel_Button.Size = New System.Drawing.Size(76, 76)
        Me.Cancel_Button.TabIndex = 3
        Me.Cancel_Button.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Cancel_Button.UseVisualStyleBackColor = False
        '
        'OKButton
        '
        Me.OKButton.BackColor = System.Drawing.SystemColors.Control
        Me.OKButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.OKButton.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OKButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OKButton.Image = CType(resources.GetObject("OKButton.Image"), System.Drawing.Image)
        Me.OKButton.Location = New System.Drawing.Point(745, 429)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OKButton.Size = New System.Drawing.Size(76, 76)
        Me.OKButton.TabIndex = 2
        Me.OKButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.OKButton.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(5, 43)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(154, 15)
        Me.Label4.TabIndex = 4002
        Me.Label4.Text = "1st Chuck Align Part Program"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(5, 105)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(154, 15)
        Me.Label2.TabIndex = 4004
        Me.Label2.Text = "Offsets Output Folder"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(5, 138)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(154, 15)
        Me.Label1.TabIndex = 4005
        Me.Label1.Text = "Report Output Folder"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(5, 74)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(154, 15)
        Me.Label3.TabIndex = 4003
        Me.Label3.Text = "2nd Chuck Align  Align Part Program"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(5, 14)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(154, 15)
        Me.Label7.TabIndex = 4001
        Me.Label7.Text = "Data Exchange Folder"
        '
        'NewVersionPanel
        '
        Me.NewVersionPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.NewVersionPanel.Controls.Add(Me.CHECK_SPH)
        Me.NewVersionPanel.Controls.Add(Me.SELPCD_AlwaysVisible)
        Me.NewVersionPanel.Controls.Add(Me.New_VersionID)
        Me.NewVersionPanel.Controls.Add(Me.ChangePCD_Version)
        Me.NewVersionPanel.Controls.Add(Me.Label21)
        Me.NewVersionPanel.Location = New System.Drawing.Point(12, 186)
        Me.NewVersionPanel.Name = "NewVersionPanel"
        Me.NewVersionPanel.Size = New System.Drawing.Size(565, 69)
        Me.NewVersionPanel.TabIndex = 143
        '
        'CHECK_SPH
        '
        Me.CHECK_SPH.BackColor = System.Drawing.SystemColors.Control
        Me.CHECK_SPH.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CHECK_SPH.Checked = My.MySettings.Default.AlwaysCheck_SPH
        Me.CHECK_SPH.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "AlwaysCheck_SPH", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CHECK_SPH.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.CHECK_SPH.FlatAppearance.BorderSize = 3
        Me.CHECK_SPH.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CHECK_SPH.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CHECK_SPH.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CHECK_SPH.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CHECK_SPH.Location = New System.Drawing.Point(467, 7)
        Me.CHECK_SPH.Name = "CHECK_SPH"
        Me.CHECK_SPH.Size = New System.Drawing.Size(91, 54)
        Me.CHECK_SPH.TabIndex = 4019
        Me.CHECK_SPH.Text = "Check the reference element"
        Me.CHECK_SPH.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CHECK_SPH.UseMnemonic = False
        Me.CHECK_SPH.UseVisualStyleBackColor = False
        '
        'SELPCD_AlwaysVisible
        '
        Me.SELPCD_AlwaysVisible.BackColor = System.Drawing.SystemColors.Control
        Me.SELPCD_AlwaysVisible.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.SELPCD_AlwaysVisible.Checked = My.MySettings.Default.PCD_AlwaysVisible
        Me.SELPCD_AlwaysVisible.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "PCD_AlwaysVisible", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.SELPCD_AlwaysVisible.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.SELPCD_AlwaysVisible.FlatAppearance.BorderSize = 3
        Me.SELPCD_AlwaysVisible.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SELPCD_AlwaysVisible.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.SELPCD_AlwaysVisible.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SELPCD_AlwaysVisible.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SELPCD_AlwaysVisible.Location = New System.Drawing.Point(386, 6)
        Me.SELPCD_AlwaysVisible.Name = "SELPCD_AlwaysVisible"
        Me.SELPCD_AlwaysVisible.Size = New System.Drawing.Size(72, 55)
        Me.SELPCD_AlwaysVisible.TabIndex = 4013
        Me.SELPCD_AlwaysVisible.Text = "PCDMIS visible"
        Me.SELPCD_AlwaysVisible.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.SELPCD_AlwaysVisible.UseMnemonic = False
        Me.SELPCD_AlwaysVisible.UseVisualStyleBackColor = False
        '
        'New_VersionID
        '
        Me.New_VersionID.Enabled = False
        Me.New_VersionID.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.New_VersionID.Location = New System.Drawing.Point(74, 22)
        Me.New_VersionID.Name = "New_VersionID"
        Me.New_VersionID.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.New_VersionID.Size = New System.Drawing.Size(219, 21)
        Me.New_VersionID.TabIndex = 125
        Me.New_VersionID.Text = ""
        Me.New_VersionID.WordWrap = False
        '
        'ChangePCD_Version
        '
        Me.ChangePCD_Version.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ChangePCD_Version.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChangePCD_Version.Checked = My.MySettings.Default.ChangeVersionRequest
        Me.ChangePCD_Version.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChangePCD_Version.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "ChangeVersionRequest", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.ChangePCD_Version.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ChangePCD_Version.FlatAppearance.BorderSize = 3
        Me.ChangePCD_Version.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChangePCD_Version.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ChangePCD_Version.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChangePCD_Version.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ChangePCD_Version.Location = New System.Drawing.Point(299, 3)
        Me.ChangePCD_Version.Name = "ChangePCD_Version"
        Me.ChangePCD_Version.Size = New System.Drawing.Size(81, 58)
        Me.ChangePCD_Version.TabIndex = 4007
        Me.ChangePCD_Version.Text = "Change PCDMIS version"
        Me.ChangePCD_Version.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ChangePCD_Version.UseMnemonic = False
        Me.ChangePCD_Version.UseVisualStyleBackColor = False
        '
        'Label21
        '
        Me.Label21.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(6, 5)
        Me.Label21.Margin = New System.Windows.Forms.Padding(3)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(62, 56)
        Me.Label21.TabIndex = 4006
        Me.Label21.Text = "PC-DMIS Version"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.Button3)
        Me.Panel1.Controls.Add(Me.SELReportsFolder)
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Controls.Add(Me.SELOffsetsFolder)
        Me.Panel1.Controls.Add(Me.GetPrg2_Button)
        Me.Panel1.Controls.Add(Me.SELChuckPRG2)
        Me.Panel1.Controls.Add(Me.GetPrg1_Button)
        Me.Panel1.Controls.Add(Me.SELChuckPRG1)
        Me.Panel1.Controls.Add(Me.SELDataExchangeFolder)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Location = New System.Drawing.Point(12, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(809, 168)
        Me.Panel1.TabIndex = 144
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.SystemColors.Control
        Me.Button3.BackgroundImage = CType(resources.GetObject("Button3.BackgroundImage"), System.Drawing.Image)
        Me.Button3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Button3.FlatAppearance.BorderSize = 0
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button3.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
        Me.Button3.Location = New System.Drawing.Point(777, 133)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(25, 25)
        Me.Button3.TabIndex = 153
        Me.Button3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button3.UseVisualStyleBackColor = True
        '
        'SELReportsFolder
        '
        Me.SELReportsFolder.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "ReportsFolder", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.SELReportsFolder.Location = New System.Drawing.Point(165, 133)
        Me.SELReportsFolder.Name = "SELReportsFolder"
        Me.SELReportsFolder.Size = New System.Drawing.Size(606, 25)
        Me.SELReportsFolder.TabIndex = 152
        Me.SELReportsFolder.Text = My.MySettings.Default.ReportsFolder
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.SystemColors.Control
        Me.Button2.BackgroundImage = CType(resources.GetObject("Button2.BackgroundImage"), System.Drawing.Image)
        Me.Button2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Button2.FlatAppearance.BorderSize = 0
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button2.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.Location = New System.Drawing.Point(777, 102)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(25, 25)
        Me.Button2.TabIndex = 151
        Me.Button2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button2.UseVisualStyleBackColor = True
        '
        'SELOffsetsFolder
        '
        Me.SELOffsetsFolder.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "OffsetsFolder", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.SELOffsetsFolder.Location = New System.Drawing.Point(165, 102)
        Me.SELOffsetsFolder.Name = "SELOffsetsFolder"
        Me.SELOffsetsFolder.Size = New System.Drawing.Size(606, 25)
        Me.SELOffsetsFolder.TabIndex = 150
        Me.SELOffsetsFolder.Text = My.MySettings.Default.OffsetsFolder
        '
        'GetPrg2_Button
        '
        Me.GetPrg2_Button.BackColor = System.Drawing.SystemColors.Control
        Me.GetPrg2_Button.BackgroundImage = CType(resources.GetObject("GetPrg2_Button.BackgroundImage"), System.Drawing.Image)
        Me.GetPrg2_Button.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.GetPrg2_Button.FlatAppearance.BorderSize = 0
        Me.GetPrg2_Button.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.GetPrg2_Button.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GetPrg2_Button.Image = CType(resources.GetObject("GetPrg2_Button.Image"), System.Drawing.Image)
        Me.GetPrg2_Button.Location = New System.Drawing.Point(777, 71)
        Me.GetPrg2_Button.Name = "GetPrg2_Button"
        Me.GetPrg2_Button.Size = New System.Drawing.Size(25, 25)
        Me.GetPrg2_Button.TabIndex = 149
        Me.GetPrg2_Button.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.GetPrg2_Button.UseVisualStyleBackColor = True
        '
        'SELChuckPRG2
        '
        Me.SELChuckPRG2.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "ChuckPRG2", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.SELChuckPRG2.Location = New System.Drawing.Point(165, 71)
        Me.SELChuckPRG2.Name = "SELChuckPRG2"
        Me.SELChuckPRG2.Size = New System.Drawing.Size(606, 25)
        Me.SELChuckPRG2.TabIndex = 148
        Me.SELChuckPRG2.Text = My.MySettings.Default.ChuckPRG2
        '
        'GetPrg1_Button
        '
        Me.GetPrg1_Button.BackColor = System.Drawing.SystemColors.Control
        Me.GetPrg1_Button.BackgroundImage = CType(resources.GetObject("GetPrg1_Button.BackgroundImage"), System.Drawing.Image)
        Me.GetPrg1_Button.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.GetPrg1_Button.FlatAppearance.BorderSize = 0
        Me.GetPrg1_Button.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.GetPrg1_Button.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GetPrg1_Button.Image = CType(resources.GetObject("GetPrg1_Button.Image"), System.Drawing.Image)
        Me.GetPrg1_Button.Location = New System.Drawing.Point(777, 40)
        Me.GetPrg1_Button.Name = "GetPrg1_Button"
        Me.GetPrg1_Button.Size = New System.Drawing.Size(25, 25)
        Me.GetPrg1_Button.TabIndex = 148
        Me.GetPrg1_Button.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.GetPrg1_Button.UseVisualStyleBackColor = True
        '
        'SELChuckPRG1
        '
        Me.SELChuckPRG1.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "ChuckPRG1", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.SELChuckPRG1.Location = New System.Drawing.Point(165, 40)
        Me.SELChuckPRG1.Name = "SELChuckPRG1"
        Me.SELChuckPRG1.Size = New System.Drawing.Size(606, 25)
        Me.SELChuckPRG1.TabIndex = 147
        Me.SELChuckPRG1.Text = My.MySettings.Default.ChuckPRG1
        '
        'SELDataExchangeFolder
        '
        Me.SELDataExchangeFolder.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "DataExchangeFolder", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.SELDataExchangeFolder.Location = New System.Drawing.Point(165, 9)
        Me.SELDataExchangeFolder.Name = "SELDataExchangeFolder"
        Me.SELDataExchangeFolder.Size = New System.Drawing.Size(606, 25)
        Me.SELDataExchangeFolder.TabIndex = 146
        Me.SELDataExchangeFolder.Text = My.MySettings.Default.DataExchangeFolder
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.SystemColors.Control
        Me.Button1.BackgroundImage = CType(resources.GetObject("Button1.BackgroundImage"), System.Drawing.Image)
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Button1.FlatAppearance.BorderSize = 0
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button1.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(777, 9)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(25, 25)
        Me.Button1.TabIndex = 145
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Dialog_GetFile
        '
        Me.Dialog_GetFile.FileName = "OpenFileDialog1"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(5, 62)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(154, 25)
        Me.Label6.TabIndex = 4010
        Me.Label6.Text = "Part Programs Folder"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.SystemColors.Control
        Me.Button6.BackgroundImage = CType(resources.GetObject("Button6.BackgroundImage"), System.Drawing.Image)
        Me.Button6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Button6.FlatAppearance.BorderSize = 0
        Me.Button6.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button6.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button6.Image = CType(resources.GetObject("Button6.Image"), System.Drawing.Image)
        Me.Button6.Location = New System.Drawing.Point(777, 95)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(25, 25)
        Me.Button6.TabIndex = 156
        Me.Button6.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(254, 10)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(176, 20)
        Me.Label10.TabIndex = 4008
        Me.Label10.Text = "PC-DMIS Search Paths"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.SystemColors.Control
        Me.Button4.BackgroundImage = CType(resources.GetObject("Button4.BackgroundImage"), System.Drawing.Image)
        Me.Button4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Button4.FlatAppearance.BorderSize = 0
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button4.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.Image = CType(resources.GetObject("Button4.Image"), System.Drawing.Image)
        Me.Button4.Location = New System.Drawing.Point(777, 33)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(25, 25)
        Me.Button4.TabIndex = 147
        Me.Button4.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(5, 98)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(154, 25)
        Me.Label5.TabIndex = 4011
        Me.Label5.Text = "Sub Programs Folder"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(5, 129)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(154, 25)
        Me.Label8.TabIndex = 4012
        Me.Label8.Text = "Recall Folder"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(5, 33)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(154, 25)
        Me.Label9.TabIndex = 4009
        Me.Label9.Text = "Probes Folder"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.SystemColors.Control
        Me.Button5.BackgroundImage = CType(resources.GetObject("Button5.BackgroundImage"), System.Drawing.Image)
        Me.Button5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Button5.FlatAppearance.BorderSize = 0
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button5.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button5.Image = CType(resources.GetObject("Button5.Image"), System.Drawing.Image)
        Me.Button5.Location = New System.Drawing.Point(777, 64)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(25, 25)
        Me.Button5.TabIndex = 153
        Me.Button5.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.BackColor = System.Drawing.SystemColors.Control
        Me.Button7.BackgroundImage = CType(resources.GetObject("Button7.BackgroundImage"), System.Drawing.Image)
        Me.Button7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Button7.FlatAppearance.BorderSize = 0
        Me.Button7.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button7.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button7.Image = CType(resources.GetObject("Button7.Image"), System.Drawing.Image)
        Me.Button7.Location = New System.Drawing.Point(777, 126)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(25, 25)
        Me.Button7.TabIndex = 150
        Me.Button7.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel2.Controls.Add(Me.SELPCD_ProbesFolder)
        Me.Panel2.Controls.Add(Me.SELPCD_RecallFolder)
        Me.Panel2.Controls.Add(Me.Button7)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.Button5)
        Me.Panel2.Controls.Add(Me.Button6)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.SELPCD_SubroutineFolder)
        Me.Panel2.Controls.Add(Me.SELPCD_ProgramsFolder)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.Button4)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Location = New System.Drawing.Point(12, 261)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(809, 162)
        Me.Panel2.TabIndex = 158
        '
        'SELPCD_ProbesFolder
        '
        Me.SELPCD_ProbesFolder.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "PCD_ProbesFolder", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.SELPCD_ProbesFolder.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SELPCD_ProbesFolder.Location = New System.Drawing.Point(165, 33)
        Me.SELPCD_ProbesFolder.Name = "SELPCD_ProbesFolder"
        Me.SELPCD_ProbesFolder.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.SELPCD_ProbesFolder.Size = New System.Drawing.Size(606, 25)
        Me.SELPCD_ProbesFolder.TabIndex = 146
        Me.SELPCD_ProbesFolder.Text = My.MySettings.Default.PCD_ProbesFolder
        Me.SELPCD_ProbesFolder.WordWrap = False
        '
        'SELPCD_RecallFolder
        '
        Me.SELPCD_RecallFolder.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "PCD_RecallFolder", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.SELPCD_RecallFolder.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SELPCD_RecallFolder.Location = New System.Drawing.Point(165, 126)
        Me.SELPCD_RecallFolder.Name = "SELPCD_RecallFolder"
        Me.SELPCD_RecallFolder.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.SELPCD_RecallFolder.Size = New System.Drawing.Size(606, 25)
        Me.SELPCD_RecallFolder.TabIndex = 155
        Me.SELPCD_RecallFolder.Text = My.MySettings.Default.PCD_RecallFolder
        Me.SELPCD_RecallFolder.WordWrap = False
        '
        'SELPCD_SubroutineFolder
        '
        Me.SELPCD_SubroutineFolder.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "PCD_SubroutineFolder", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.SELPCD_SubroutineFolder.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SELPCD_SubroutineFolder.Location = New System.Drawing.Point(165, 95)
        Me.SELPCD_SubroutineFolder.Name = "SELPCD_SubroutineFolder"
        Me.SELPCD_SubroutineFolder.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.SELPCD_SubroutineFolder.Size = New System.Drawing.Size(606, 25)
        Me.SELPCD_SubroutineFolder.TabIndex = 152
        Me.SELPCD_SubroutineFolder.Text = My.MySettings.Default.PCD_SubroutineFolder
        Me.SELPCD_SubroutineFolder.WordWrap = False
        '
        'SELPCD_ProgramsFolder
        '
        Me.SELPCD_ProgramsFolder.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "PCD_ProgramsFolder", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.SELPCD_ProgramsFolder.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SELPCD_ProgramsFolder.Location = New System.Drawing.Point(165, 64)
        Me.SELPCD_ProgramsFolder.Name = "SELPCD_ProgramsFolder"
        Me.SELPCD_ProgramsFolder.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.SELPCD_ProgramsFolder.Size = New System.Drawing.Size(606, 25)
        Me.SELPCD_ProgramsFolder.TabIndex = 149
        Me.SELPCD_ProgramsFolder.Text = My.MySettings.Default.PCD_ProgramsFolder
        Me.SELPCD_ProgramsFolder.WordWrap = False
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel3.Controls.Add(Me.CMM_Ident)
        Me.Panel3.Controls.Add(Me.Label11)
        Me.Panel3.Controls.Add(Me.OpName)
        Me.Panel3.Controls.Add(Me.Label12)
        Me.Panel3.Location = New System.Drawing.Point(583, 186)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(239, 69)
        Me.Panel3.TabIndex = 159
        '
        'CMM_Ident
        '
        Me.CMM_Ident.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "CMM_Ident", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CMM_Ident.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CMM_Ident.Location = New System.Drawing.Point(176, 23)
        Me.CMM_Ident.MaxLength = 8
        Me.CMM_Ident.Name = "CMM_Ident"
        Me.CMM_Ident.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.CMM_Ident.Size = New System.Drawing.Size(53, 21)
        Me.CMM_Ident.TabIndex = 149
        Me.CMM_Ident.Text = My.MySettings.Default.CMM_Ident
        Me.CMM_Ident.WordWrap = False
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(3, 6)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(54, 55)
        Me.Label11.TabIndex = 4014
        Me.Label11.Text = "Operator name"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'OpName
        '
        Me.OpName.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "OperatorName", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.OpName.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OpName.Location = New System.Drawing.Point(63, 23)
        Me.OpName.MaxLength = 20
        Me.OpName.Name = "OpName"
        Me.OpName.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.OpName.Size = New System.Drawing.Size(65, 21)
        Me.OpName.TabIndex = 147
        Me.OpName.Text = My.MySettings.Default.OperatorName
        Me.OpName.WordWrap = False
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(134, 5)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(36, 56)
        Me.Label12.TabIndex = 4015
        Me.Label12.Text = "CMM Id"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'EnableTXT
        '
        Me.EnableTXT.BackColor = System.Drawing.SystemColors.Control
        Me.EnableTXT.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.EnableTXT.Cursor = System.Windows.Forms.Cursors.Default
        Me.EnableTXT.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.EnableTXT.FlatAppearance.BorderSize = 5
        Me.EnableTXT.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.EnableTXT.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.EnableTXT.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnableTXT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.EnableTXT.Image = CType(resources.GetObject("EnableTXT.Image"), System.Drawing.Image)
        Me.EnableTXT.Location = New System.Drawing.Point(579, 666)
        Me.EnableTXT.Name = "EnableTXT"
        Me.EnableTXT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EnableTXT.Size = New System.Drawing.Size(76, 76)
        Me.EnableTXT.TabIndex = 14
        Me.EnableTXT.UseVisualStyleBackColor = False
        '
        'EnableWORD
        '
        Me.EnableWORD.BackColor = System.Drawing.SystemColors.Control
        Me.EnableWORD.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.EnableWORD.Cursor = System.Windows.Forms.Cursors.Default
        Me.EnableWORD.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.EnableWORD.FlatAppearance.BorderSize = 5
        Me.EnableWORD.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnableWORD.ForeColor = System.Drawing.SystemColors.ControlText
        Me.EnableWORD.Image = CType(resources.GetObject("EnableWORD.Image"), System.Drawing.Image)
        Me.EnableWORD.Location = New System.Drawing.Point(497, 667)
        Me.EnableWORD.Name = "EnableWORD"
        Me.EnableWORD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EnableWORD.Size = New System.Drawing.Size(76, 76)
        Me.EnableWORD.TabIndex = 13
        Me.EnableWORD.UseVisualStyleBackColor = False
        '
        'Panel4
        '
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel4.Controls.Add(Me.Enable_TXT)
        Me.Panel4.Controls.Add(Me.EnableXLS)
        Me.Panel4.Controls.Add(Me.Enable_WORD)
        Me.Panel4.Location = New System.Drawing.Point(400, 429)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(260, 76)
        Me.Panel4.TabIndex = 160
        '
        'Enable_TXT
        '
        Me.Enable_TXT.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Enable_TXT.Image = CType(resources.GetObject("Enable_TXT.Image"), System.Drawing.Image)
        Me.Enable_TXT.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Enable_TXT.Location = New System.Drawing.Point(178, 0)
        Me.Enable_TXT.Name = "Enable_TXT"
        Me.Enable_TXT.Size = New System.Drawing.Size(76, 76)
        Me.Enable_TXT.TabIndex = 163
        Me.Enable_TXT.TabStop = True
        Me.Enable_TXT.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Enable_TXT.UseVisualStyleBackColor = True
        '
        'EnableXLS
        '
        Me.EnableXLS.BackColor = System.Drawing.SystemColors.Control
        Me.EnableXLS.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.EnableXLS.Cursor = System.Windows.Forms.Cursors.Default
        Me.EnableXLS.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnableXLS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.EnableXLS.Image = CType(resources.GetObject("EnableXLS.Image"), System.Drawing.Image)
        Me.EnableXLS.Location = New System.Drawing.Point(3, 0)
        Me.EnableXLS.Name = "EnableXLS"
        Me.EnableXLS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EnableXLS.Size = New System.Drawing.Size(76, 76)
        Me.EnableXLS.TabIndex = 12
        Me.EnableXLS.UseVisualStyleBackColor = False
        '
        'Enable_WORD
        '
        Me.Enable_WORD.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Enable_WORD.Image = CType(resources.GetObject("Enable_WORD.Image"), System.Drawing.Image)
        Me.Enable_WORD.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Enable_WORD.Location = New System.Drawing.Point(95, 0)
        Me.Enable_WORD.Name = "Enable_WORD"
        Me.Enable_WORD.Size = New System.Drawing.Size(76, 76)
        Me.Enable_WORD.TabIndex = 162
        Me.Enable_WORD.TabStop = True
        Me.Enable_WORD.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Enable_WORD.UseVisualStyleBackColor = True
        '
        'Panel5
        '
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel5.Controls.Add(Me.PARK_DCC)
        Me.Panel5.Controls.Add(Me.PARK_MAN)
        Me.Panel5.Controls.Add(Me.Label13)
        Me.Panel5.Location = New System.Drawing.Point(180, 429)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(214, 76)
        Me.Panel5.TabIndex = 1
        '
        'PARK_DCC
        '
        Me.PARK_DCC.Location = New System.Drawing.Point(119, 28)
        Me.PARK_DCC.Name = "PARK_DCC"
        Me.PARK_DCC.Size = New System.Drawing.Size(85, 40)
        Me.PARK_DCC.TabIndex = 4018
        Me.PARK_DCC.Text = "Moving Table"
        Me.PARK_DCC.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.PARK_DCC.UseVisualStyleBackColor = True
        '
        'PARK_MAN
        '
        Me.PARK_MAN.Checked = My.MySettings.Default.DefPark
        Me.PARK_MAN.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "DefPark", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.PARK_MAN.Location = New System.Drawing.Point(6, 28)
        Me.PARK_MAN.Name = "PARK_MAN"
        Me.PARK_MAN.Size = New System.Drawing.Size(91, 40)
        Me.PARK_MAN.TabIndex = 4017
        Me.PARK_MAN.TabStop = True
        Me.PARK_MAN.Text = "Moving Bridge"
        Me.PARK_MAN.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.PARK_MAN.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(3, 10)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(204, 15)
        Me.Label13.TabIndex = 4016
        Me.Label13.Text = "Define Parking Position"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel6
        '
        Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel6.Controls.Add(Me.QualityFromFile)
        Me.Panel6.Controls.Add(Me.QualityFromPCDMIS)
        Me.Panel6.Controls.Add(Me.Label14)
        Me.Panel6.Location = New System.Drawing.Point(12, 429)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(162, 76)
        Me.Panel6.TabIndex = 161
        '
        'QualityFromFile
        '
        Me.QualityFromFile.Location = New System.Drawing.Point(92, 28)
        Me.QualityFromFile.Name = "QualityFromFile"
        Me.QualityFromFile.Size = New System.Drawing.Size(56, 40)
        Me.QualityFromFile.TabIndex = 4022
        Me.QualityFromFile.Text = "User file"
        Me.QualityFromFile.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.QualityFromFile.UseVisualStyleBackColor = True
        '
        'QualityFromPCDMIS
        '
        Me.QualityFromPCDMIS.Checked = My.MySettings.Default.QualityCheck_PCD
        Me.QualityFromPCDMIS.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "QualityCheck_PCD", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.QualityFromPCDMIS.Location = New System.Drawing.Point(9, 28)
        Me.QualityFromPCDMIS.Name = "QualityFromPCDMIS"
        Me.QualityFromPCDMIS.Size = New System.Drawing.Size(77, 40)
        Me.QualityFromPCDMIS.TabIndex = 4021
        Me.QualityFromPCDMIS.TabStop = True
        Me.QualityFromPCDMIS.Text = "Inside PC-DMIS"
        Me.QualityFromPCDMIS.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.QualityFromPCDMIS.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(3, 10)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(152, 15)
        Me.Label14.TabIndex = 4020
        Me.Label14.Text = "Part assessment from"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'STARTUP_DLG
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(829, 512)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.EnableTXT)
        Me.Controls.Add(Me.EnableWORD)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.NewVersionPanel)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.OKButton)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(184, 250)
        Me.MaximizeBox = False
        Me.Name = "STARTUP_DLG"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "SETUP Dialog"
        Me.TopMost = True
        Me.NewVersionPanel.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ChangePCD_Version As System.Windows.Forms.CheckBox
    Friend WithEvents NewVersionPanel As System.Windows.Forms.Panel
    Friend WithEvents New_VersionID As System.Windows.Forms.RichTextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents SELDataExchangeFolder As System.Windows.Forms.RichTextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents SELChuckPRG1 As System.Windows.Forms.RichTextBox
    Friend WithEvents GetPrg1_Button As System.Windows.Forms.Button
    Friend WithEvents GetPrg2_Button As System.Windows.Forms.Button
    Friend WithEvents SELChuckPRG2 As System.Windows.Forms.RichTextBox
    Friend WithEvents Dialog_GetFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SELOffsetsFolder As System.Windows.Forms.RichTextBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents SELReportsFolder As System.Windows.Forms.RichTextBox
    Friend WithEvents SELPCD_RecallFolder As System.Windows.Forms.RichTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents SELPCD_SubroutineFolder As System.Windows.Forms.RichTextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents SELPCD_ProgramsFolder As System.Windows.Forms.RichTextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents SELPCD_ProbesFolder As System.Windows.Forms.RichTextBox
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents BrowseForFolder As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents SELPCD_AlwaysVisible As System.Windows.Forms.CheckBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents OpName As System.Windows.Forms.RichTextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents CMM_Ident As System.Windows.Forms.RichTextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents EnableTXT As System.Windows.Forms.CheckBox
    Public WithEvents EnableWORD As System.Windows.Forms.CheckBox
    Public WithEvents EnableXLS As System.Windows.Forms.CheckBox
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents PARK_DCC As System.Windows.Forms.RadioButton
    Friend WithEvents PARK_MAN As System.Windows.Forms.RadioButton
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Enable_WORD As System.Windows.Forms.RadioButton
    Friend WithEvents Enable_TXT As System.Windows.Forms.RadioButton
    Friend WithEvents CHECK_SPH As System.Windows.Forms.CheckBox
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents QualityFromFile As System.Windows.Forms.RadioButton
    Friend WithEvents QualityFromPCDMIS As System.Windows.Forms.RadioButton
    Friend WithEvents Label14 As System.Windows.Forms.Label
#End Region
End Class
