Namespace NormeZa
''' <summary>
''' Scales a form designed for mWidht x mHeight, and its controls, to the size of the screen.
''' ResizeGrid then scales the column widths of Module1.mGrd in the same proportion.
''' </summary>
Public Class claseResizeForm
    Private sngFactorX As Single = 1
    Private sngFactorY As Single = 1

    Public Sub ResizeForm(ByVal frm As Form, ByVal intAncho As Integer, ByVal intAlto As Integer)
        Dim rctPantalla As Rectangle = Screen.PrimaryScreen.Bounds
        sngFactorX = rctPantalla.Width / intAncho
        sngFactorY = rctPantalla.Height / intAlto
        frm.Scale(New SizeF(sngFactorX, sngFactorY))
    End Sub

    Public Sub ResizeGrid()
        If mGrd Is Nothing Then Exit Sub
        For Each tbs As DataGridTableStyle In mGrd.TableStyles
            For Each col As DataGridColumnStyle In tbs.GridColumnStyles
                col.Width = CInt(col.Width * sngFactorX)
            Next
        Next
    End Sub
End Class
End Namespace
