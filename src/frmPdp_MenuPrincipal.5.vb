' Main-menu handlers for a production-program application: each menu item or toolbar button opens
' one modal dialog, with the wait cursor shown while the dialog is built. Report handlers set
' shared module-level values before calling ShowDialog and put modStaRep back to 0 after it
' returns. The settings therefore hold only while that dialog is open. After the two period
' entries close their dialog, the month is normalised and the month label is refreshed.
' Leer_Instancias reads one parameter record to fill the license and server strings used for the
' accounting and purchasing connections.
Imports dllActualizaBDOpe.Actualiza
Imports System.Data.SqlClient
Imports System.Math
Imports System.Text
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports.Engine

Namespace NormeZa
Partial Public Class frmPdp_MenuPrincipal
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' VBFixedString makes the VB file functions read and write Linea as exactly two characters; it
  ''' does not cut longer values assigned to the field in code.
  ''' </summary>
  Public Structure CARPETA
    <VBFixedString(2)> Public Linea As String
  End Structure

  Private Sub RepRecetasToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepRecetasToolStripMenuItem1.Click
    Cursor.Current = Cursors.WaitCursor
    Dim frmPdp_ConsultarRecetasIns As New NormeZa.frmPdp_ConsultarRecetas
    ' ShowDialog blocks until the dialog is closed, so modStaRep is 1 for the whole time the
    ' dialog runs and returns to 0 only after it closes; the same pattern is used by the other
    ' report handlers.
    modStaRep = 1
    modRepRec = 12  'Insumos en formulacion
    frmPdp_ConsultarRecetasIns.ShowDialog()
    modStaRep = 0
    Cursor.Current = Cursors.Default
  End Sub

  Private Sub RepAlmacenesToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepAlmacenesToolStripMenuItem1.Click
    Cursor.Current = Cursors.WaitCursor
    Dim frmPdp_ConsultaAlmacenIns As New NormeZa.frmPdp_ConsultaAlmacen
    modStaRep = 1
    frmPdp_ConsultaAlmacenIns.ShowDialog()
    modStaRep = 0
    Cursor.Current = Cursors.Default
  End Sub

  Private Sub RepGruposToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepGruposToolStripMenuItem1.Click
    Cursor.Current = Cursors.WaitCursor
    Dim frmPdp_ConsultaGruposIns As New NormeZa.frmPdp_ConsultaGrupos
    modStaRep = 1
    frmPdp_ConsultaGruposIns.ShowDialog()
    modStaRep = 0
    Cursor.Current = Cursors.Default
  End Sub

  Private Sub RepSeleccionesToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepSeleccionesToolStripMenuItem1.Click
    Cursor.Current = Cursors.WaitCursor
    Dim frmPdp_ConsultaSeleccionesIns As New NormeZa.frmPdp_ConsultaSelecciones
    modStaRep = 1
    ' modAc is cleared before the dialog opens, so any value left by an earlier use does not carry
    ' into this one.
    modAc = 0
    frmPdp_ConsultaSeleccionesIns.ShowDialog()
    modStaRep = 0
    Cursor.Current = Cursors.Default
  End Sub

  Private Sub RepAgrupacionesToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepAgrupacionesToolStripMenuItem1.Click
    Cursor.Current = Cursors.WaitCursor
    Dim frmPdp_ConsultarAgrupacionesIns As New NormeZa.frmPdp_ConsultarAgrupaciones
    modStaRep = 1
    modBan = 0
    frmPdp_ConsultarAgrupacionesIns.ShowDialog()
    modStaRep = 0
    Cursor.Current = Cursors.Default
  End Sub

  Private Sub RepProgramaToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepProgramaToolStripMenuItem1.Click
    Cursor.Current = Cursors.WaitCursor
    Dim frmPdp_ConsultarProgProdIns As New NormeZa.frmPdp_ConsultarProgProd
    modStaRep = 1
    ' modRep and modTip are both zeroed before the program report opens; the analysis report and
    ' the quantify screens set the same pair.
    modRep = 0
    modTip = 0
    frmPdp_ConsultarProgProdIns.ShowDialog()
    modStaRep = 0
    Cursor.Current = Cursors.Default
  End Sub

  Private Sub RepCuantificarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepCuantificarToolStripMenuItem.Click
    Cursor.Current = Cursors.WaitCursor
    Dim frmPdp_CuantificarProgProdIns As New NormeZa.frmPdp_CuantificarProgProd
    ' Unlike the report handlers, this one sets modStaRep to 0 rather than 1 and does not reset it
    ' after the dialog. The toolbar button and the second menu entry for this screen use the same
    ' three values.
    modStaRep = 0
    modRep = 0
    modTip = 0
    frmPdp_CuantificarProgProdIns.ShowDialog()
    Cursor.Current = Cursors.Default
  End Sub

  Private Sub RepAnalisisToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepAnalisisToolStripMenuItem.Click
    Cursor.Current = Cursors.WaitCursor
    Dim frmPdp_ConsultarAnalProgProdIns As New NormeZa.frmPdp_ConsultarAnalProgProd
    modStaRep = 1
    modRep = 0
    modTip = 0
    frmPdp_ConsultarAnalProgProdIns.ShowDialog()
    modStaRep = 0
    Cursor.Current = Cursors.Default
  End Sub

  Private Sub RepConsultarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepConsultarToolStripMenuItem.Click
    Cursor.Current = Cursors.WaitCursor
    Dim frmPdp_ConsultarDocsIns As New frmPdp_ConsultarDocs
    modStaRep = 1
    ' Four shared values (modStaRep, modTip, modBan, modMov) are set together before the documents
    ' query opens; all of them must be in place before ShowDialog, because nothing here changes
    ' them while it is open.
    modTip = 14
    modBan = 0
    modMov = 4
    frmPdp_ConsultarDocsIns.ShowDialog()
    modStaRep = 0
    Cursor.Current = Cursors.Default
  End Sub

  Private Sub ParámetrosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ParámetrosToolStripMenuItem.Click
    Cursor.Current = Cursors.WaitCursor
    Dim frmPdp_ManParametrosIns As New frmPdp_ManParametros
    frmPdp_ManParametrosIns.ShowDialog()
    ' Conexion_a_Contabilidad runs every time the parameters dialog closes, whether or not
    ' anything was changed in it.
    Conexion_a_Contabilidad()
    Cursor.Current = Cursors.Default
  End Sub

  Private Sub DefinirOeridodToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DefinirOeridodToolStripMenuItem.Click
    Dim frmPdp_ManPeriodoIns As frmPdp_ManPeriodo
    Cursor.Current = Cursors.WaitCursor
    Try
      frmPdp_ManPeriodoIns = New NormeZa.frmPdp_ManPeriodo
      frmPdp_ManPeriodoIns.ShowDialog()
      ' The label is set here from modNomMes as the dialog left it, then set again after
      ' Nombre_Mes runs.
      lblNomMes.Text = modNomMes
      ' Pads the month to two digits: "3" has length 1, so StrDup(1, "0") gives "03"; "12" gives
      ' StrDup(0, "0") = "" and stays "12". If the trimmed value were longer than 2, StrDup would
      ' get a negative count and throw, and the Catch below would show the message.
      modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") & modMesOpe.Trim

      ' Nombre_Mes and Calcular_UltDia run after the padding, so they see the two-digit month.
      Nombre_Mes()
      Calcular_UltDia()

      lblNomMes.Text = modNomMes

    Catch ex As Exception
      MessageBox.Show(ex.Message)
    End Try
    Cursor.Current = Cursors.Default
  End Sub

  ''' <summary>
  ''' Same steps as the period-definition handler above, reached from a second menu entry.
  ''' </summary>
  Private Sub PeríodoToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PeríodoToolStripMenuItem1.Click
    Dim frmPdp_ManPeriodoIns As frmPdp_ManPeriodo
    Cursor.Current = Cursors.WaitCursor
    Try
      frmPdp_ManPeriodoIns = New NormeZa.frmPdp_ManPeriodo
      frmPdp_ManPeriodoIns.ShowDialog()
      lblNomMes.Text = modNomMes
      modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") & modMesOpe.Trim

      Nombre_Mes()
      Calcular_UltDia()

      lblNomMes.Text = modNomMes

    Catch ex As Exception
      MessageBox.Show(ex.Message)
    End Try
    Cursor.Current = Cursors.Default
  End Sub

  Private Sub ModificarToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModificarToolStripMenuItem1.Click
    Cursor.Current = Cursors.WaitCursor
    Dim ManModProgProdIns As New frmPdp_ManModProgProd
    ManModProgProdIns.ShowDialog()
    Cursor.Current = Cursors.Default
  End Sub

  Private Sub BorrarToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BorrarToolStripMenuItem1.Click
    Cursor.Current = Cursors.WaitCursor
    Dim frmPdp_ManBorProgProdIns As New frmPdp_ManBorProgProd
    frmPdp_ManBorProgProdIns.ShowDialog()
    Cursor.Current = Cursors.Default
  End Sub

  Private Sub RegistrarEnCardexToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegistrarEnCardexToolStripMenuItem.Click
    Cursor.Current = Cursors.WaitCursor
    Dim frmPdp_ManRegCdxIns As New frmPdp_ManRegCdx
    frmPdp_ManRegCdxIns.ShowDialog()
    Cursor.Current = Cursors.Default
  End Sub

  Private Sub ConsultarSeguridadToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarSeguridadToolStripMenuItem.Click
    Cursor.Current = Cursors.WaitCursor
    Dim frmPdp_ConsultarSeguridadIns As New frmPdp_ConsultarSeguridad
    frmPdp_ConsultarSeguridadIns.ShowDialog()
    Cursor.Current = Cursors.Default
  End Sub

  Private Sub BorrarSeguridadToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BorrarSeguridadToolStripMenuItem.Click
    Cursor.Current = Cursors.WaitCursor
    Dim frmPdp_BorrarSeguridadIns As New frmPdp_BorrarSeguridad
    frmPdp_BorrarSeguridadIns.ShowDialog()
    Cursor.Current = Cursors.Default
  End Sub

  Private Sub CalculadoraToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CalculadoraToolStripMenuItem.Click
    ' The path is built by plain concatenation of strPF and strDirUti, so each must carry its own
    ' separators; if the program cannot be started, the error is shown in a message box.
    strPathCalc = strPF & strDirUti & "Calc.exe"
    Try
      System.Diagnostics.Process.Start(strPathCalc)
    Catch exc As Exception
      MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Sub

  Private Sub ManualDeoperaciónToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ManualDeoperaciónToolStripMenuItem.Click
    Cursor.Current = Cursors.WaitCursor
    ' Proc_ManualUsuario takes no arguments, so the file name and folder are passed to it through
    ' these two shared values, which must be set before the call.
    modManualSis = "Man_ProgramacionDeProduccion.pdf"
    modPathMan = "/ContosoDocumentacion/Contoso/Manuales/Software/Operacion/"
    Try
      ' Any exception from opening the manual is discarded and no message is shown.
      claManUsu.Proc_ManualUsuario()
    Catch ex As Exception

    End Try
    Cursor.Current = Cursors.Default
  End Sub

  Private Sub ManualDeactualizacionesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ManualDeactualizacionesToolStripMenuItem.Click
    Cursor.Current = Cursors.WaitCursor
    ' Same mechanism as the operations manual, with a different file name and folder.
    modManualSis = "Act_ProgramacionDeProduccion.pdf"
    modPathMan = "/ContosoDocumentacion/Contoso/Actualizaciones/Operacion/"
    Try
      claManUsu.Proc_ManualUsuario()
    Catch ex As Exception

    End Try
    Cursor.Current = Cursors.Default
  End Sub

  Private Sub ACercaDeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ACercaDeToolStripMenuItem.Click
    Cursor.Current = Cursors.WaitCursor
    Dim frmPdp_AcercaDeIns As New frmPdp_AcercaDe
    frmPdp_AcercaDeIns.ShowDialog()
    ' A form shown with ShowDialog is only hidden when it closes, not disposed, so Dispose is
    ' called here to release it.
    frmPdp_AcercaDeIns.Dispose()
    Cursor.Current = Cursors.Default
  End Sub

  ''' <summary>
  ''' Opens its own connection, reads the parameter row with key "0001" and fills strLicCxp and
  ''' strLicCnt from fixed positions of a text column. It fills strSvRCxp and strSvrCnt from two
  ''' further columns. Each field has its own Try, so one bad column blanks only that value.
  ''' </summary>
  Private Sub Leer_Instancias()
    Try
      ' All four values are cleared first, so a failed query or a missing row leaves them empty
      ' rather than holding earlier values.
      strLicCnt = ""                                                              'Se inicializaron
      strLicCxp = ""                                                              'las variables que
      strSvRCxp = ""                                                              'contienen los valores 
      strSvrCnt = ""                                                              'de los servidores

      cnnBDPdv.ConnectionString = modstrcnnBDPdv
      cnnBDPdv.Open()
      'Cambios ServerVPN +++++++ 
      strPdv = "SELECT * FROM PdvPrm WHERE PdvPrm_Cve = " & PreparaStr("0001")
      ''''''''''''''  FIN  Cambios ServerVPN  ++++++++++++  
      cmdPdv = New SqlCommand(strPdv, cnnBDPdv)
      dapPdv.SelectCommand = New SqlCommand(strPdv, cnnBDPdv)
      darPdv = cmdPdv.ExecuteReader()
      ' Only the first row returned is used.
      If darPdv.HasRows Then
        If darPdv.Read Then
          Try
            ' GetString throws when the column is NULL or not a string; the fallback of 90 spaces
            ' gives blank substrings below.
            mVecLic = darPdv.GetString(75)
          Catch exc As Exception
            mVecLic = StrDup(90, " ")
          End Try

          'Cadena de conexion de Contabiliad y de compras
          Try
            ' Mid is 1-based, so this takes characters 55 to 60; if the text is shorter than 55
            ' characters, Mid returns "" without error. The Trim removes padding, so 90 spaces
            ' become "".
            strLicCxp = Mid(mVecLic, 55, 6).Trim
          Catch exc As Exception
            strLicCxp = ""
          End Try

          Try
            ' Characters 61 to 66 of the same text, handled the same way.
            strLicCnt = Mid(mVecLic, 61, 6).Trim
          Catch exc As Exception
            strLicCnt = ""
          End Try

          Try
            ' Columns are read by ordinal position (91 and 92), so a change in the table's column
            ' order would change what is read here.
            strSvRCxp = darPdv.GetString(91).Trim
          Catch exc As Exception
            strSvRCxp = ""
          End Try

          Try
            strSvrCnt = darPdv.GetString(92).Trim
          Catch exc As Exception
            strSvrCnt = ""
          End Try

        End If
      End If

    Catch exc As Exception
      MessageBox.Show(exc.Message.ToString)                                       'error
      ' Exit Sub inside the Catch still runs the Finally block.
      Exit Sub
    Finally
      ' The command, adapter, reader and connection are released here on both the success and the
      ' error path; the reader is closed before the connection.
      cmdPdv.Dispose()
      dapPdv.Dispose()
      darPdv.Close()
      cnnBDPdv.Close()
      cnnBDPdv.Dispose()
    End Try
  End Sub

  ''' <summary>
  ''' The toolbar button opens the same program form as the menu entry further down.
  ''' </summary>
  Private Sub ProgramaToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProgramaToolStripButton1.Click
    Cursor.Current = Cursors.WaitCursor
    Dim frmPdp_AltProgProdIns As New frmPdp_AltProgProd
    frmPdp_AltProgProdIns.ShowDialog()
    Cursor.Current = Cursors.Default
  End Sub

  ''' <summary>
  ''' The toolbar button uses the same form and the same three values as the menu entry for
  ''' quantifying inputs.
  ''' </summary>
  Private Sub CuantificaToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CuantificaToolStripButton1.Click
    Cursor.Current = Cursors.WaitCursor
    Dim frmPdp_CuantificarProgProdIns As New NormeZa.frmPdp_CuantificarProgProd
    modStaRep = 0
    modRep = 0
    modTip = 0
    frmPdp_CuantificarProgProdIns.ShowDialog()
    Cursor.Current = Cursors.Default
  End Sub

  ''' <summary>
  ''' Toolbar counterpart of the two menu entries for registering in the cardex.
  ''' </summary>
  Private Sub RegistraToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegistraToolStripButton2.Click
    Cursor.Current = Cursors.WaitCursor
    Dim frmPdp_ManRegCdxIns As New NormeZa.frmPdp_ManRegCdx
    frmPdp_ManRegCdxIns.ShowDialog()
    Cursor.Current = Cursors.Default
  End Sub

  ''' <summary>
  ''' Menu entry for the same form the program toolbar button opens.
  ''' </summary>
  Private Sub ProgramaDeProduccióToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProgramaDeProduccióToolStripMenuItem.Click
    Cursor.Current = Cursors.WaitCursor
    Dim frmPdp_AltProgProdIns As New NormeZa.frmPdp_AltProgProd
    frmPdp_AltProgProdIns.ShowDialog()
    Cursor.Current = Cursors.Default
  End Sub

  ''' <summary>
  ''' Sets the same values as the toolbar button, so both routes open the screen in the same state.
  ''' </summary>
  Private Sub CuantificarInsumosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CuantificarInsumosToolStripMenuItem.Click
    Cursor.Current = Cursors.WaitCursor
    Dim frmPdp_CuantificarProgProdIns As New NormeZa.frmPdp_CuantificarProgProd
    modStaRep = 0
    modRep = 0
    modTip = 0
    frmPdp_CuantificarProgProdIns.ShowDialog()
    Cursor.Current = Cursors.Default
  End Sub

  ''' <summary>
  ''' A second menu entry for the cardex registration form.
  ''' </summary>
  Private Sub RegistrarEnCardexToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegistrarEnCardexToolStripMenuItem1.Click
    Cursor.Current = Cursors.WaitCursor
    Dim frmPdp_ManRegCdxIns As New NormeZa.frmPdp_ManRegCdx
    frmPdp_ManRegCdxIns.ShowDialog()
    Cursor.Current = Cursors.Default
  End Sub

End Class
End Namespace
