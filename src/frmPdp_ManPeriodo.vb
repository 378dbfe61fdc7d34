Namespace NormeZa
''' <summary>
''' The operating month: kept in OpePrm row 0001 (OpePrm_Mes, the ordinal 7 that the main menu's
''' Leer_Parametros reads) and returned in modMesOpe; the caller recomputes modNomMes and modDia.
''' </summary>
Public Class frmPdp_ManPeriodo
    Inherits System.Windows.Forms.Form

    Dim cnnBDOpe As New SqlConnection
    Dim cmdDatos As New SqlCommand
    ''' <summary>
    ''' Key of the single parameter row that holds the operating month.
    ''' </summary>
    Dim strClave As String = "0001"
    Dim intMes As Integer
    ''' <summary>
    ''' Index 0 is empty so that a month number from 1 to 12 indexes its name directly.
    ''' </summary>
    Dim strMeses() As String = {"", "Enero", "Febrero", "Marzo", "Abril", "Mayo", "Junio", "Julio", "Agosto", "Septiembre", "Octubre", "Noviembre", "Diciembre"}

    Private Sub frmPdp_ManPeriodo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblAno.Text = modAno
        ' Setting the text raises TextChanged, which fills the month name label from the current
        ' month.
        txtMes.Text = modMesOpe

        Dim clase_Resize As New claseResizeForm
        Dim clase_LogoSierra As claseLogoSierra
        clase_Resize.ResizeForm(Me, mWidht, mHeight)
        CenterToScreen()

        clase_LogoSierra = New claseLogoSierra
        clase_LogoSierra.clase_ExhibeLogo()
        Try
            Me.PicLogo.Image = clase_LogoSierra.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = clase_LogoSierra.clase_icon
        Catch ex As Exception
        End Try
        txtMes.Focus()
    End Sub

    Private Sub txtMes_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMes.TextChanged
        ' Val reads the leading digits, so "07" gives 7 and "Julio". An empty box or "13" leaves
        ' the label empty, which Proceso_grabar takes as an invalid month.
        intMes = CInt(Val(txtMes.Text))
        If intMes >= 1 And intMes <= 12 Then
            lblNomMes.Text = strMeses(intMes)
        Else
            lblNomMes.Text = ""
        End If
    End Sub

    Private Sub txtMes_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMes.KeyPress
        ' Enter saves; every other key except digits and control keys is discarded.
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            Call Proceso_grabar()
        ElseIf Not (Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub

    Private Sub Proceso_grabar()
        If lblNomMes.Text = "" Then
            Beep()
            ErrorProv.SetError(txtMes, "Mes inválido: de 01 a 12")
            txtMes.Focus()
            Exit Sub
        End If
        ErrorProv.SetError(txtMes, "")
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cmdDatos = New SqlCommand("UPDATE OpePrm SET OpePrm_Mes = @Mes WHERE OpePrm_Cve = @Cve", cnnBDOpe)
            ' The month is stored as two-digit text, so 7 is written as "07".
            cmdDatos.Parameters.AddWithValue("@Mes", Format(intMes, "00"))
            cmdDatos.Parameters.AddWithValue("@Cve", strClave)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" & CStr(Err.Number) & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' On failure the form stays open and modMesOpe keeps its old value; the Finally block
            ' still runs before leaving.
            Exit Sub
        Finally
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
        ' modMesOpe changes only after the update has succeeded, and the change is logged with
        ' type M before the form closes.
        modMesOpe = Format(intMes, "00")
        strTipo = "M"
        strActividad = "Período: " & modMesOpe & " " & lblNomMes.Text & " " & modAno
        Call Registra_seguridad()
        Me.Close()
    End Sub

    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        Call Proceso_grabar()
    End Sub
End Class
End Namespace
