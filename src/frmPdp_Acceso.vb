Namespace NormeZa
''' <summary>
''' Sign-in asked by the main menu when the day's User.dat is missing: the user key and password
''' are checked against BDSeg.SegUsuarios. modPassword is left "True" or "False", as the menu
''' compares it.
''' </summary>
Public Class frmPdp_Acceso

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' One connection object is kept for the form's lifetime. Each click sets its connection string
    ''' and opens it, and the Finally block closes it again, so repeated attempts reuse it.
    ''' </summary>
    Private cnnBDSEG As New SqlConnection
    Private cmdDatos As New SqlCommand
    Private darTemp As SqlDataReader
    Private strClave, strNombre, strPassword As String

    Private Sub frmPdp_Acceso_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Reset on every load, so closing the form by Cancel or without a successful check leaves
        ' the flag "False".
        modPassword = "False"
        Dim clase_Resize As New claseResizeForm
        ' Scales the form by the shared mWidht and mHeight values before centering, so centering
        ' uses the final size.
        clase_Resize.ResizeForm(Me, mWidht, mHeight)
        CenterToScreen()
        Dim clase_LogoSierra As New claseLogoSierra
        clase_LogoSierra.clase_ExhibeLogo()
        ' If the icon cannot be assigned, the exception is swallowed and the form opens with its
        ' default icon.
        Try
            Me.Icon = clase_LogoSierra.clase_icon
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        strClave = txtClave.Text.Trim
        ' Left-pads the key with zeros to four characters: "7" becomes "0007", an empty box
        ' becomes "0000", and a four-character key stays unchanged.
        strClave = StrDup(4 - Len(strClave), "0") & strClave
        ' Both values are reset before the lookup. A Nothing password later means no matching row
        ' was found or the query failed.
        strNombre = ""
        strPassword = Nothing
        Try
            cnnBDSEG.ConnectionString = modstrCnnBDSEG
            cnnBDSEG.Open()
            ' The key goes in as a parameter, not concatenated into the SQL text.
            cmdDatos = New SqlCommand("SELECT SegUsuarios_Nombre, SegUsuarios_Password FROM SegUsuarios WHERE SegUsuarios_Clave = @Clave", cnnBDSEG)
            cmdDatos.Parameters.AddWithValue("@Clave", strClave)
            darTemp = cmdDatos.ExecuteReader()
            ' Only the first matching row is read. A NULL in either column throws before
            ' strPassword is assigned, so that attempt ends as a rejection.
            If darTemp.Read Then
                strNombre = darTemp.GetString(0).Trim
                strPassword = darTemp.GetString(1).Trim
            End If
            darTemp.Close()
        Catch ex As Exception
            ' After the error is shown, execution continues to the check below. strPassword is
            ' still Nothing there, so the rejection message follows.
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The Finally block runs whether or not the query succeeded, leaving the shared
            ' connection closed for the next attempt.
            cmdDatos.Dispose()
            cnnBDSEG.Close()
        End Try

        ' Both stored and typed passwords are trimmed before comparing. An unknown key and a wrong
        ' password give the same message.
        If strPassword Is Nothing OrElse strPassword <> txtPassword.Text.Trim Then
            Beep()
            MessageBox.Show("Clave de usuario o contraseña incorrecta.", "Acceso no autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' Only the password is cleared. The key stays and the form remains open for another
            ' try.
            txtPassword.Text = ""
            txtPassword.Focus()
            Exit Sub
        End If

        ' The current and the access-time variants of the key and name get the same values.
        ' modPassword becomes "True" only after all four are set.
        modClaveUsuario = strClave
        modClaveUsuarioAcceso = strClave
        modNombreUsuario = strNombre
        modNombreUsuarioAcceso = strNombre
        modPassword = "True"
        Close()
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        ' Closes without touching the globals, so modPassword keeps the "False" set in Load.
        Close()
    End Sub

    Private Sub txtClave_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtClave.KeyPress
        ' Enter in the key box moves to the password box instead of submitting.
        If e.KeyChar = Chr(13) Then txtPassword.Focus()
    End Sub

End Class
End Namespace
