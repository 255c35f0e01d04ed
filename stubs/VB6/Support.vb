' Stand-in for the VB6 compatibility library's Support module (Microsoft.VisualBasic.Compatibility.VB6):
' twip and pixel conversions for a 96 DPI screen (15 twips a pixel) and ShowForm.
Namespace Microsoft.VisualBasic.Compatibility.VB6

    Public Module Support
        Private Const TwipsPerPixel As Double = 1440 / 96

        Public Function TwipsToPixelsX(ByVal twips As Double) As Integer
            Return CInt(twips / TwipsPerPixel)
        End Function

        Public Function TwipsToPixelsY(ByVal twips As Double) As Integer
            Return CInt(twips / TwipsPerPixel)
        End Function

        Public Function PixelsToTwipsY(ByVal pixels As Double) As Double
            Return pixels * TwipsPerPixel
        End Function

        ' Modal 1 shows the form as a dialog, 0 shows it modeless.
        Public Sub ShowForm(ByVal form As Form, Optional ByVal Modal As Integer = 0, Optional ByVal OwnerForm As Form = Nothing)
            If Modal = 1 Then
                form.ShowDialog(OwnerForm)
            Else
                form.Show(OwnerForm)
            End If
        End Sub
    End Module

End Namespace
