' Clears the registered status of the current production program after the user confirms, then
' writes a security log entry and reports the reactivation. The UPDATE runs through
' Actualiza_datos, and only if it raises no exception do the log and the success message follow.
Option Strict Off
Option Explicit On 
Imports System.Data.SqlClient
Imports System.Math
Namespace NormeZa
Partial Public Class frmPdp_CuantificarProgProd
    Inherits System.Windows.Forms.Form

    Private Sub PicLogo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicLogo.Click
        ' The default button is Button2 (No), so pressing Enter in this prompt cancels instead of
        ' clearing the status.
        Respuesta = MessageBox.Show("Desea eliminar status de registrado de folio ." & txtFac.Text & " ?" & Chr(13) & _
                                    "Esto significa que puede volver a registrarlo." & Chr(13) & _
                                    "Nota: Dar de baja documento de inventarios." & Chr(13) & Chr(13) & _
                                    "Confirmar", "Eliminar status de registrado.", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

        If Respuesta = vbYes Then

            Try

                ' The row is matched on strClavePdp, not on txtFac.Text shown in the prompt, so
                ' both must refer to the same program when this runs.
                strCompras = "UPDATE OpePdp SET OpePdp_RegSta = " & PreparaStr("0") & _
                    " WHERE OpePdp_Cve = " & PreparaStr(strClavePdp)
                dapCompras.UpdateCommand = New SqlClient.SqlCommand(strCompras, cnnBDOpe)
                ' The statement reaches Actualiza_datos both as the adapter's update command and
                ' through strDatos.
                strDatos = strCompras : Actualiza_datos()

            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
                ' Returning here skips the security entry and the success message when the update
                ' fails.
                Exit Sub
            End Try

            ' strTipo and strActividad are set just before Registra_seguridad so the entry records
            ' this change as a modification of this folio.
            strTipo = "M"
            strActividad = "Modificación: Modifica status de registrado Pdp " & txtFac.Text
            Registra_seguridad()
            Beep()

            MessageBox.Show("Programa de producción " & txtFac.Text & " reactivado.", "Activado.", MessageBoxButtons.OK, MessageBoxIcon.Information)

        End If

    End Sub

End Class
End Namespace
