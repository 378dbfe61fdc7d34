Namespace NormeZa
''' <summary>
''' The installation's licence: where its SQL Server is (Leer_servidor) and whether the licence read
''' from the keys authorises this system (Autoriza_Licencia).
''' </summary>
Public Class claseLicenciamiento
    Public ClaveLicencia As String
    Public NombreFiscal As String
    Public Codigo As String
    Public Sistema As String
    Public bolAutorizaLicencia As Boolean

    ''' <summary>
    ''' The server is the environment variable NZ_SQL_SERVER (e.g. 127.0.0.1,14330), else this
    ''' machine's own; the sa password is the one in ss.dat.
    ''' </summary>
    Public Sub Leer_servidor()
        modSvrSql = Environment.GetEnvironmentVariable("NZ_SQL_SERVER")
        If modSvrSql = "" Then modSvrSql = "(local)"
        modNomSvrSql = modSvrSql
        modPswSql = mPswSql
        modAccBD = If(modSvrSql Like "(local)*" OrElse modSvrSql Like "127.0.0.1*" OrElse modSvrSql Like "localhost*", "010010", "010110")
    End Sub

    ''' <summary>
    ''' Authorised only when the temporary licence's code is the SS key's and the key's
    ''' authorisations vector has this system's position on.
    ''' </summary>
    Public Sub Autoriza_Licencia()
        bolAutorizaLicencia = ClaveLicencia <> "" AndAlso Codigo <> "" AndAlso Codigo = mCod AndAlso Val(Sistema) > 0 AndAlso
            Mid(modAutorizaciones & "", CInt(Val(Sistema)), 1) = "1"
        modAutorizaLicencia = bolAutorizaLicencia
        If Not bolAutorizaLicencia Then
            mMsgLic = "La licencia " & ClaveLicencia & " " & NombreFiscal & " no autoriza este sistema."
            MessageBox.Show(mMsgLic & Chr(13) & "Comuniquese a Cumbre Soft...", "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
End Class
End Namespace
