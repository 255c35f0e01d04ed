<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Show_PCDMISversion
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer


    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.OK_Button = New System.Windows.Forms.Button
        Me.EXIT_Button = New System.Windows.Forms.Button
        Me.SelectedVersion = New System.Windows.Forms.Label
        Me.lstPrograms = New System.Windows.Forms.ListView
        Me.Column_No = New System.Windows.Forms.ColumnHeader
        Me.Column_Version = New System.Windows.Forms.ColumnHeader
        Me.Column_Path = New System.Windows.Forms.ColumnHeader
        Me.RememberThis = New System.Windows.Forms.CheckBox
        Me.GetPCD_Version = New System.Windows.Forms.CheckBox
        Me.VersionID = New System.Windows.Forms.Label
        Me.BrowseForFolder = New System.Windows.Forms.FolderBrowserDialog
        Me.btAdd = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(787, 271)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(50, 50)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        Me.OK_Button.UseVisualStyleBackColor = True
        '
        'EXIT_Button
        '
        Me.EXIT_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.EXIT_Button.Location = New System.Drawing.Point(731, 271)
        Me.EXIT_Button.Name = "EXIT_Button"
        Me.EXIT_Button.Size = New System.Drawing.Size(50, 50)
        Me.EXIT_Button.TabIndex = 1
        Me.EXIT_Button.Text = "EXIT"
        Me.EXIT_Button.UseVisualStyleBackColor = True
        '
        'SelectedVersion
        '
        Me.SelectedVersion.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SelectedVersion.Location = New System.Drawing.Point(175, 299)
        Me.SelectedVersion.Margin = New System.Windows.Forms.Padding(3)
        Me.SelectedVersion.Name = "SelectedVersion"
        Me.SelectedVersion.Size = New System.Drawing.Size(550, 22)
        Me.SelectedVersion.TabIndex = 2
        Me.SelectedVersion.Text = "Select your PC-DMIS working version, please!"
        Me.SelectedVersion.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lstPrograms
        '
        Me.lstPrograms.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.lstPrograms.AutoArrange = False
        Me.lstPrograms.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Column_No, Me.Column_Version, Me.Column_Path})
        Me.lstPrograms.FullRowSelect = True
        Me.lstPrograms.GridLines = True
        Me.lstPrograms.HideSelection = False
        Me.lstPrograms.LabelEdit = True
        Me.lstPrograms.Location = New System.Drawing.Point(9, 12)
        Me.lstPrograms.MultiSelect = False
        Me.lstPrograms.Name = "lstPrograms"
        Me.lstPrograms.ShowGroups = False
        Me.lstPrograms.Size = New System.Drawing.Size(828, 253)
        Me.lstPrograms.TabIndex = 5
        Me.lstPrograms.UseCompatibleStateImageBehavior = False
        Me.lstPrograms.View = System.Windows.Forms.View.Details
        '
        'Column_No
        '
        Me.Column_No.Text = "No"
        Me.Column_No.Width = 30
        '
        'Column_Version
        '
        Me.Column_Version.Text = "Version"
        Me.Column_Version.Width = 200
        '
        'Column_Path
        '
        Me.Column_Path.Text = "Path"
        Me.Column_Path.Width = 510
        '
        'RememberThis
        '
        Me.RememberThis.Location = New System.Drawing.Point(9, 342)
        Me.RememberThis.Name = "RememberThis"
        Me.RememberThis.Size = New System.Drawing.Size(100, 22)
        Me.RememberThis.TabIndex = 6
        Me.RememberThis.Text = "Remember this"
        Me.RememberThis.UseVisualStyleBackColor = True
        '
        'GetPCD_Version
        '
        Me.GetPCD_Version.Appearance = System.Windows.Forms.Appearance.Button
        Me.GetPCD_Version.Location = New System.Drawing.Point(10, 271)
        Me.GetPCD_Version.Name = "GetPCD_Version"
        Me.GetPCD_Version.Size = New System.Drawing.Size(103, 50)
        Me.GetPCD_Version.TabIndex = 7
        Me.GetPCD_Version.Text = "Get version ID"
        Me.GetPCD_Version.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.GetPCD_Version.UseVisualStyleBackColor = True
        '
        'VersionID
        '
        Me.VersionID.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.VersionID.Location = New System.Drawing.Point(175, 271)
        Me.VersionID.Margin = New System.Windows.Forms.Padding(3)
        Me.VersionID.Name = "VersionID"
        Me.VersionID.Size = New System.Drawing.Size(550, 22)
        Me.VersionID.TabIndex = 8
        Me.VersionID.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btAdd
        '
        Me.btAdd.Location = New System.Drawing.Point(119, 271)
        Me.btAdd.Name = "btAdd"
        Me.btAdd.Size = New System.Drawing.Size(50, 50)
        Me.btAdd.TabIndex = 9
        Me.btAdd.Text = "Add version"
        Me.btAdd.UseVisualStyleBackColor = True
        '
        'Show_PCDMISversion
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.EXIT_Button
        Me.ClientSize = New System.Drawing.Size(849, 330)
        Me.Controls.Add(Me.btAdd)
        Me.Controls.Add(Me.VersionID)
        Me.Controls.Add(Me.GetPCD_Version)
        Me.Controls.Add(Me.RememberThis)
        Me.Controls.Add(Me.lstPrograms)
        Me.Controls.Add(Me.SelectedVersion)
        Me.Controls.Add(Me.EXIT_Button)
        Me.Controls.Add(Me.OK_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Show_PCDMISversion"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "PC-DMIS Installed Versions"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents EXIT_Button As System.Windows.Forms.Button
    Friend WithEvents SelectedVersion As System.Windows.Forms.Label
    Friend WithEvents lstPrograms As System.Windows.Forms.ListView
    Friend WithEvents Column_No As System.Windows.Forms.ColumnHeader
    Friend WithEvents Column_Version As System.Windows.Forms.ColumnHeader
    Friend WithEvents Column_Path As System.Windows.Forms.ColumnHeader
    Friend WithEvents RememberThis As System.Windows.Forms.CheckBox
    Friend WithEvents GetPCD_Version As System.Windows.Forms.CheckBox
    Friend WithEvents VersionID As System.Windows.Forms.Label
    Friend WithEvents BrowseForFolder As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents btAdd As System.Windows.Forms.Button
End Class
