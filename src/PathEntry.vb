Option Strict On
Option Explicit On

Public Class PathEntry

    ''' <summary>
    ''' Cleared so that no designer default name is offered; a cancelled dialog leaves the path as
    ''' it was.
    ''' </summary>
    Private Sub btFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFind.Click
        dlgFile.Title = "Locate target PCDLRN.exe"
        dlgFile.InitialDirectory = "C:\program files"
        dlgFile.FileName = ""
        If dlgFile.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
        tbPath.Text = dlgFile.FileName
        If tbName.Text = "" Then tbName.Text = "PC-DMIS XX"
        Dim MyExeName = dlgFile.SafeFileName

    End Sub

    Private Sub btOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btOK.Click
        ' Closes the modal form and returns OK.
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub
End Class
