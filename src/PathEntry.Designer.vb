<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PathEntry
    Inherits System.Windows.Forms.Form

    'Форма переопределяет dispose для очистки списка компонентов.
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

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tbName = New System.Windows.Forms.TextBox()
        Me.tbPath = New System.Windows.Forms.TextBox()
        Me.dlgFile = New System.Windows.Forms.OpenFileDialog()
        Me.btFind = New System.Windows.Forms.Button()
        Me.btOK = New System.Windows.Forms.Button()
        Me.lbName = New System.Windows.Forms.Label()
        Me.lbPath = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'tbName
        '
        Me.tbName.Location = New System.Drawing.Point(133, 7)
        Me.tbName.Name = "tbName"
        Me.tbName.Size = New System.Drawing.Size(326, 20)
        Me.tbName.TabIndex = 0
        '
        'tbPath
        '
        Me.tbPath.Location = New System.Drawing.Point(133, 42)
        Me.tbPath.Name = "tbPath"
        Me.tbPath.Size = New System.Drawing.Size(326, 20)
        Me.tbPath.TabIndex = 1
        '
        'dlgFile
        '
        Me.dlgFile.FileName = "OpenFileDialog1"
        Me.dlgFile.Filter = "pcdlrn|pcdlrn.exe"
        '
        'btFind
        '
        Me.btFind.Location = New System.Drawing.Point(12, 12)
        Me.btFind.Name = "btFind"
        Me.btFind.Size = New System.Drawing.Size(50, 50)
        Me.btFind.TabIndex = 2
        Me.btFind.Text = "Find ..."
        Me.btFind.UseVisualStyleBackColor = True
        '
        'btOK
        '
        Me.btOK.Location = New System.Drawing.Point(486, 12)
        Me.btOK.Name = "btOK"
        Me.btOK.Size = New System.Drawing.Size(50, 50)
        Me.btOK.TabIndex = 3
        Me.btOK.Text = "OK"
        Me.btOK.UseVisualStyleBackColor = True
        '
        'lbName
        '
        Me.lbName.AutoSize = True
        Me.lbName.Location = New System.Drawing.Point(74, 10)
        Me.lbName.Name = "lbName"
        Me.lbName.Size = New System.Drawing.Size(35, 13)
        Me.lbName.TabIndex = 4
        Me.lbName.Text = "Name"
        '
        'lbPath
        '
        Me.lbPath.AutoSize = True
        Me.lbPath.Location = New System.Drawing.Point(75, 49)
        Me.lbPath.Name = "lbPath"
        Me.lbPath.Size = New System.Drawing.Size(29, 13)
        Me.lbPath.TabIndex = 5
        Me.lbPath.Text = "Path"
        '
        'PathEntry
        '
        Me.AcceptButton = Me.btOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(556, 85)
        Me.Controls.Add(Me.lbPath)
        Me.Controls.Add(Me.lbName)
        Me.Controls.Add(Me.btOK)
        Me.Controls.Add(Me.btFind)
        Me.Controls.Add(Me.tbPath)
        Me.Controls.Add(Me.tbName)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PathEntry"
        Me.Text = "Add PC-DMIS Version"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tbName As System.Windows.Forms.TextBox
    Friend WithEvents tbPath As System.Windows.Forms.TextBox
    Friend WithEvents dlgFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btFind As System.Windows.Forms.Button
    Friend WithEvents btOK As System.Windows.Forms.Button
    Friend WithEvents lbName As System.Windows.Forms.Label
    Friend WithEvents lbPath As System.Windows.Forms.Label
End Class
