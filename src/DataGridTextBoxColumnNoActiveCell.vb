Namespace NormeZa
''' <summary>
''' A read-only text column of the display grids: a click on a cell selects the row and never
''' opens the cell's editing TextBox.
''' </summary>
Public Class DataGridTextBoxColumnNoActiveCell
    Inherits DataGridTextBoxColumn

    Protected Overloads Overrides Sub Edit(ByVal source As CurrencyManager, ByVal rowNum As Integer, _
            ByVal bounds As Rectangle, ByVal [readOnly] As Boolean, ByVal instantText As String, _
            ByVal cellIsVisible As Boolean)
    End Sub
End Class
End Namespace
