
Namespace NormeZa
''' <summary>
''' Writes one row of the security log (BDSeg.SegBitacora): user, name, type, activity and the
''' date and time. Module1 creates it before any connection string exists, so only
''' Registra_Seguridad touches the database.
''' </summary>
Public Class claseRegistraSeguridad
    Public NumeroUsuario As String
    Public NombreUsuario As String
    Public Tipo As String
    Public Actividad As String

    Public Sub Registra_Seguridad()
        ' The log must not stop the job that is being logged: a failure to write it is ignored.
        Try
            Using cnn As New SqlConnection(modstrCnnBDSEG)
                Dim cmd As New SqlCommand("INSERT INTO SegBitacora VALUES (@Usu, @Nom, @Tip, @Act, @Fec)", cnn)
                cmd.Parameters.Add("@Usu", SqlDbType.Char, 4).Value = NumeroUsuario & ""
                cmd.Parameters.Add("@Nom", SqlDbType.VarChar, 60).Value = NombreUsuario & ""
                cmd.Parameters.Add("@Tip", SqlDbType.Char, 1).Value = Tipo & ""
                cmd.Parameters.Add("@Act", SqlDbType.VarChar, 200).Value = Left(Actividad & "", 200)
                cmd.Parameters.Add("@Fec", SqlDbType.DateTime).Value = Now
                cnn.Open()
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Debug.WriteLine(ex.Message)
        End Try
    End Sub
End Class
End Namespace
