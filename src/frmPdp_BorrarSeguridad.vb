Namespace NormeZa
''' <summary>
''' Mantenimiento › Borrar Seguridad: deletes the security log's rows (BDSeg.SegBitacora) up to and
''' including a date, after confirmation. The deletion itself is then logged.
''' </summary>
Public Class frmPdp_BorrarSeguridad

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private cnnBDSEG As New SqlConnection
    ''' <summary>
    ''' The connection is closed after each deletion but not disposed, so a later click can reuse
    ''' it.
    ''' </summary>
    Private cmdDatos As New SqlCommand
    Private intReg As Integer

    Private Sub frmPdp_BorrarSeguridad_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        dtpFecha.Value = Today
        Dim clase_Resize As New claseResizeForm
        clase_Resize.ResizeForm(Me, mWidht, mHeight)
        CenterToScreen()
        Dim clase_LogoSierra As New claseLogoSierra
        clase_LogoSierra.clase_ExhibeLogo()
        Try
            Me.PicLogo.Image = clase_LogoSierra.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = clase_LogoSierra.clase_icon
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Deletes only after Yes. An error shows the message and exits, so nothing is logged and no
    ''' count is shown.
    ''' </summary>
    Private Sub BorrarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BorrarToolStripButton.Click
        If MessageBox.Show("Se borrará la bitácora de seguridad hasta el " & dtpFecha.Value.ToShortDateString & "." & Chr(13) & _
            "¿Desea continuar?", "Borrar seguridad", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then
            Exit Sub
        End If
        Try
            cnnBDSEG.ConnectionString = modstrCnnBDSEG
            cnnBDSEG.Open()
            cmdDatos = New SqlCommand("DELETE FROM SegBitacora WHERE SegBitacora_Fec < @Fec", cnnBDSEG)
            ' The cutoff is midnight after the chosen day, so the whole day is included. For
            ' example, choosing 15 March deletes rows before 16 March 00:00, including entries at
            ' 23:59 on the 15th.
            cmdDatos.Parameters.AddWithValue("@Fec", dtpFecha.Value.Date.AddDays(1))
            intReg = cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Finally
            cmdDatos.Dispose()
            cnnBDSEG.Close()
        End Try
        ' The log entry is written after the deletion, so it survives the deletion it records.
        strTipo = "B"
        strActividad = "Borra bitácora de seguridad hasta el " & dtpFecha.Value.ToShortDateString
        Registra_seguridad()
        MessageBox.Show("Registros borrados: " & intReg, "Borrar seguridad", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

End Class
End Namespace
