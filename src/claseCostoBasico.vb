
Namespace NormeZa
''' <summary>
''' Cost of one batch of a basic (key 4xxxxx): the sum over its lines in vwCdx of
''' volume x analysis price, as the forms' own Calcular_CostoUnitarioBasico. Callers divide it by
''' the basic's yield factor.
''' </summary>
Public Class claseCostoBasico
    Public ClaveBasico As String
    Public CostoBasico As Decimal

    Public Sub Calcular_CostoBasico()
        CostoBasico = 0
        Using cnn As New SqlConnection(modstrcnnBDOpe)
            Dim cmd As New SqlCommand("SELECT aVol, aPan FROM vwCdx WHERE aCve = @Cve", cnn)
            cmd.Parameters.Add("@Cve", SqlDbType.VarChar, 6).Value = ClaveBasico
            cnn.Open()
            Using dar As SqlDataReader = cmd.ExecuteReader()
                While dar.Read()
                    If Not dar.IsDBNull(0) AndAlso Not dar.IsDBNull(1) Then
                        CostoBasico += dar.GetDecimal(0) * dar.GetDecimal(1)
                    End If
                End While
            End Using
        End Using
    End Sub
End Class

''' <summary>Cost of a recipe: the forms create it and compute the cost themselves.</summary>
Public Class claseCostoReceta
End Class
End Namespace
