' Turns Windows Forms buttons, check boxes and radio buttons into square, image-only controls and
' recolours their images. Each MakeUp routine sizes the control to ButtonSide + 1, clears its
' text, gets a picture through ResizeThisPicture into a scratch PictureBox, and passes that image
' through TurnPictTransparent before assigning it. PaintButton_paint is a paint handler that
' outlines a control in the back colour of the currently active form. Every routine except
' PaintButton_paint catches its own exceptions and shows them in a message box instead of passing
' them on.
Option Strict On
Option Explicit On
Imports DORLALIN.HS_PCDMIS
Imports DORLALIN.HS_GLOBAL
Module MakeItNice
    ' Subs and Functions

    Public Sub PaintButton_paint(ByVal eventSender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim MyButton As System.Windows.Forms.Control
        MyButton = CType(eventSender, System.Windows.Forms.Control)
        Dim myPen = New Pen(Color.Black)
        Dim BodyWindowHandle = GetActiveWindow()
        ' Only the open form whose handle matches GetActiveWindow supplies the colour; if no form
        ' matches, nothing is drawn.
        For Each MyForm As Form In My.Application.OpenForms
            If MyForm.Handle = CType(BodyWindowHandle, IntPtr) Then
                Console.WriteLine("Paint button " & MyButton.Name & "     Parent: " & MyButton.Parent.ToString & "     Time: " & TimeOfDay.ToString)
                myPen.Color = MyForm.BackColor
                ' The rectangle spans pixels 0 to ButtonSide, which fits the ButtonSide + 1 size
                ' set by the MakeUp routines: with ButtonSide 32 the control is 33 pixels wide and
                ' the edges fall at x = 0 and x = 32.
                e.Graphics.DrawRectangle(myPen, 0, 0, ButtonSide, ButtonSide)
                Exit For
            End If
        Next MyForm
        ' The pen is disposed whether or not a matching form was found.
        myPen.Dispose()
    End Sub

    Public Sub MakeUpButton(ByVal MyButton As System.Windows.Forms.Button, ByVal MyPictName As String)

        Try
            Dim myPict As New PictureBox
            MyButton.Width = ButtonSide + 1
            MyButton.Height = ButtonSide + 1
            MyButton.Text = ""
            ' myPict exists only to carry the image that ResizeThisPicture produces at the
            ' control's size.
            ResizeThisPicture(myPict, MyPictName, ButtonSide + 1)
            MyButton.Image = TurnPictTransparent(myPict.Image)
            MyButton.FlatStyle = Windows.Forms.FlatStyle.Flat
            MyButton.FlatAppearance.BorderSize = 1
            MyButton.BackColor = Color.Transparent
            MyButton.Refresh()
        Catch ex As Exception
            clsTopMostMessageBox.Show("MakeUpButton : ", ex.Message, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub
    Public Sub MakeUpChkBox(ByVal MyButton As System.Windows.Forms.CheckBox, ByVal MyPictName As String)
        Try
            Dim myPict As New PictureBox
            MyButton.FlatStyle = Windows.Forms.FlatStyle.Flat
            MyButton.FlatAppearance.BorderSize = 0
            MyButton.Width = ButtonSide + 1
            MyButton.Height = ButtonSide + 1
            MyButton.Text = ""

            ResizeThisPicture(myPict, MyPictName, ButtonSide + 1)
            MyButton.Image = TurnPictTransparent(myPict.Image)
            MyButton.Refresh()
            MyButton.BackColor = Color.Transparent
        Catch ex As Exception
            clsTopMostMessageBox.Show("MakeUpChkBox : ", ex.Message, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub MakeUpRadioButton(ByVal MyButton As System.Windows.Forms.RadioButton, ByVal MyPictName As String)
        Try
            Dim myPict As New PictureBox
            MyButton.FlatStyle = Windows.Forms.FlatStyle.Flat
            MyButton.FlatAppearance.BorderSize = 0
            MyButton.Width = ButtonSide + 1
            MyButton.Height = ButtonSide + 1
            MyButton.Text = ""

            ResizeThisPicture(myPict, MyPictName, ButtonSide + 1)
            MyButton.Image = TurnPictTransparent(myPict.Image)
            MyButton.Refresh()
            MyButton.BackColor = Color.Transparent
        Catch ex As Exception
            clsTopMostMessageBox.Show("MakeUpRadioButton : ", ex.Message, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

    Public Function TurnPictTransparent(ByRef MyImg As System.Drawing.Image) As System.Drawing.Image
        Try
            ' Working on a new Bitmap copy leaves the caller's image untouched.
            Dim bmp As New Bitmap(MyImg)
            ' Every pixel matching the colour at (1, 1), the second row and column, becomes
            ' transparent; an image smaller than 2 by 2 throws here and falls to the catch.
            bmp.MakeTransparent(bmp.GetPixel(1, 1))
            TurnPictTransparent = bmp
        Catch ex As Exception
            clsTopMostMessageBox.Show("TurnPictTransparent : ", ex.Message, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            ' If this fallback bitmap cannot be loaded, the exception leaves the catch block and
            ' reaches the caller.
            Dim MyPict As New Bitmap(ROOT_DIR & "GRAPHICS\QUESTION.bmp")
            TurnPictTransparent = MyPict
        End Try

    End Function

    ''' <summary>
    ''' Returns True only after every pixel is converted; on failure the caller keeps its original
    ''' image and gets False.
    ''' </summary>
    Public Function TurnPictGray(ByRef MyPicture As System.Drawing.Image) As Boolean
        Try
            Dim ColorPoint As System.Drawing.Color
            Dim i As Integer, j As Integer
            Dim r As Integer, g As Integer, b As Integer, max1 As Integer, max2 As Integer
            TurnPictGray = False
            Dim MyBitmap As New Bitmap(MyPicture)
            For i = 0 To MyBitmap.Width - 1
                For j = 0 To MyBitmap.Height - 1
                    ColorPoint = MyBitmap.GetPixel(i, j)
                    r = 0 : r = Convert.ToInt16(ColorPoint.R)
                    g = 0 : g = Convert.ToInt16(ColorPoint.G)
                    b = 0 : b = Convert.ToInt16(ColorPoint.B)
                    ' The grey level is the brightest channel, so (200, 50, 30) becomes (200, 200,
                    ' 200).
                    max1 = Math.Max(r, g)
                    max2 = Math.Max(max1, b)
                    r = max2 : g = max2 : b = max2
                    ' FromArgb with three values sets alpha to 255, so any transparency in the
                    ' source is lost.
                    ColorPoint = System.Drawing.Color.FromArgb(r, g, b)
                    MyBitmap.SetPixel(i, j, ColorPoint)
                Next j
            Next i
            ' Assigning to the ByRef parameter swaps the caller's image for the grey copy.
            MyPicture = MyBitmap
            TurnPictGray = True
        Catch ex As Exception
            clsTopMostMessageBox.Show("TurnPictGray : ", ex.Message, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try

    End Function
End Module
