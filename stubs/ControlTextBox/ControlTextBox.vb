' Stand-in for the maker's TextBox control libraries, which can't be had: TextBoxes that accept
' text, decimal numbers and whole numbers as their names say. Only what the program uses.

Namespace ControlTextBoxString
    ''' <summary>A TextBox for text: every character is accepted.</summary>
    Public Class clase_TextBoxString
        Inherits TextBox
    End Class
End Namespace

Namespace ControlTextBoxEntero
    ''' <summary>A TextBox for whole numbers: only digits and control keys get through.</summary>
    Public Class clase_TextBoxEntero
        Inherits TextBox

        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            If Not Char.IsDigit(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then e.Handled = True
            MyBase.OnKeyPress(e)
        End Sub
    End Class
End Namespace

Namespace ControlTextBoxDecimal
    ''' <summary>A TextBox for decimal numbers: digits, one decimal point and control keys.</summary>
    Public Class clase_TextBoxDecimal
        Inherits TextBox

        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            If e.KeyChar = "."c Then
                If Text.Contains(".") AndAlso Not SelectedText.Contains(".") Then e.Handled = True
            ElseIf Not Char.IsDigit(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then
                e.Handled = True
            End If
            MyBase.OnKeyPress(e)
        End Sub
    End Class
End Namespace
