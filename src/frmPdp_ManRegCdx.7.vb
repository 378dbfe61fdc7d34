' Manages a production program's quantified supplies and their transfer between warehouses in the
' cardex, with every method sharing form-level fields rather than passing arguments. The parameter
' and IVA lookups read single characters of settings strings and query OpeIva. The Cdx loaders
' fill a table from vwMov, bind its DefaultView, then copy each quantified-supply row into that
' view. The print button picks a report, sets shared module fields and opens the report form. The
' save button runs a chain of guards, asks for confirmation, then writes the transfer and updates
' the program.
Imports System.Data
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Namespace NormeZa
Partial Public Class frmPdp_ManRegCdx
   Inherits System.Windows.Forms.Form

#Region " Declaraciones "

#End Region

#Region " Windows Form Designer generated code "

#End Region

   ''' <summary>
   ''' Runs the folio increment statement as a scalar and stores the returned value in intFolio; on
   ''' an error the message is shown and intFolio keeps whatever it held before.
   ''' </summary>
   Private Sub Genera_folioPdp()
      Try
         cnnBDCntFolio.ConnectionString = modstrcnnBDOpe
         cnnBDCntFolio.Open()
         cmdFolio = New SqlCommand(strIncFolio, cnnBDCntFolio)
         intFolio = cmdFolio.ExecuteScalar
      Catch ex As Exception
         MessageBox.Show(ex.Message.ToString)
      Finally
         cmdFolio.Dispose()
         cnnBDCntFolio.Close()
         cnnBDCntFolio.Dispose()
      End Try
   End Sub

   ''' <summary>
   ''' The IVA key is taken from the second character of modVecCom before Leer_Iva runs, because
   ''' Leer_Iva reads strTabIva; strMon is the fourth character, so a vector "ABCD" gives strTabIva
   ''' "B" and strMon "D".
   ''' </summary>
   Private Sub Leer_Parametros()
      decIva = 0
      strTabIva = Mid(modVecCom, 2, 1) ' Cve de IVA
      Leer_Iva()
      strMon = Mid(modVecCom, 4, 1)
   End Sub

   ''' <summary>
   ''' Looks up the OpeIva row whose key equals strTabIva and takes its second column (ordinal 1) as
   ''' decPiv; bolExisteIva is reset first so it ends True only when that read succeeds.
   ''' </summary>
   Private Sub Leer_Iva()
      Try
         bolExisteIva = False

         cnnBDOpe.ConnectionString = modstrcnnBDOpe
         cnnBDOpe.Open()

         strIva = "SELECT * FROM OpeIva WHERE OpeIva_Clave = " & PreparaStr(strTabIva)
         cmdIva = New SqlCommand(strIva, cnnBDOpe)

         dapIva.SelectCommand = New SqlCommand(strIva, cnnBDOpe)

         darIva = cmdIva.ExecuteReader
         If darIva.HasRows Then
            ' Only the first row is read, so if several IVA rows share the key the later ones are
            ' ignored.
            If darIva.Read() Then
               ' If column 1 is null or not a decimal, the error is swallowed, decPiv keeps its
               ' previous value and bolExisteIva stays False.
               Try
                  decPiv = darIva.GetDecimal(1)
                  bolExisteIva = True
               Catch ex As Exception
               End Try
            End If
         End If

      Catch ex As Exception
         MessageBox.Show(ex.Message.ToString)
      Finally
         cmdIva.Dispose()
         dapIva.Dispose()

         ' The reader is closed before the connection, and the check covers an exception raised
         ' before ExecuteReader ever assigned it.
         If darIva IsNot Nothing Then darIva.Close()

         cnnBDOpe.Close()
         cnnBDOpe.Dispose()
      End Try
   End Sub

   ''' <summary>
   ''' Loads the movement format chosen by intTip (0 for the N view, 1 for the R view) and appends
   ''' one new row per quantified supply to that view; with any other intTip no format is loaded and
   ''' nothing is added.
   ''' </summary>
   Private Sub Cargar_Cdx()
      Select Case intTip
         Case 0
            Carga_FormatoCdxN()
         Case 1
            Carga_FormatoCdxR()
      End Select

      ' Rows are taken by index from tabInsC while the count comes from davInsC, so both must hold
      ' the same number of rows; e.g. a view showing 3 of 5 table rows copies only table rows 0 to
      ' 2.
      If davInsC.Count > 0 Then
         For intJ = 0 To davInsC.Count - 1
            dr4 = dasInsC.Tables("tabInsC").Rows(intJ)
            strCveN = dr4.Item("aIns")
            strDesN = dr4.Item("aDes")
            decCanN = dr4.Item("aCan")
            strUniN = dr4.Item("aUan")
            decUniN = dr4.Item("aUnit")
            decExtN = dr4.Item("aExt")

            Dim dr3Nvo As DataRowView
            Dim dr3NvoR As DataRowView

            ' Each row has its own Try, so a failed copy shows its message and the loop goes on
            ' with the next supply.
            Try
               Select Case intTip
                  Case 0
                     ' Source column aUan feeds aUco and aUnit feeds aUni; aIva and aPes start at
                     ' zero for every copied row.
                     dr3Nvo = davCdxN.AddNew()
                     dr3Nvo.BeginEdit()
                     dr3Nvo.Item("aIns") = strCveN
                     dr3Nvo.Item("aDes") = strDesN
                     dr3Nvo.Item("aCan") = decCanN
                     dr3Nvo.Item("aUco") = strUniN
                     dr3Nvo.Item("aUni") = decUniN
                     dr3Nvo.Item("aExt") = decExtN
                     dr3Nvo.Item("aIva") = 0
                     dr3Nvo.Item("aPes") = 0
                     ' EndEdit commits the new row into tabCdxN through the view.
                     dr3Nvo.EndEdit()
                  Case 1
                     dr3NvoR = davCdxR.AddNew()
                     dr3NvoR.BeginEdit()
                     dr3NvoR.Item("aIns") = strCveN
                     dr3NvoR.Item("aDes") = strDesN
                     dr3NvoR.Item("aCan") = decCanN
                     dr3NvoR.Item("aUco") = strUniN
                     dr3NvoR.Item("aUni") = decUniN
                     dr3NvoR.Item("aExt") = decExtN
                     dr3NvoR.Item("aIva") = 0
                     dr3NvoR.Item("aPes") = 0
                     dr3NvoR.EndEdit()
               End Select
            Catch ex As Exception
               MessageBox.Show(ex.Message.ToString)
            End Try
         Next
      End If

   End Sub

   Private Sub Carga_FormatoCdxN()
      ' Builds the lookup key as eighteen "0" characters; the query then takes the vwMov rows
      ' whose aCve equals it.
      strClaveN = StrDup(18, "0")
      Try
         ' Clearing the DataSet first matters because Fill appends to an existing tabCdxN, so a
         ' repeated call would otherwise keep the earlier rows and any rows added by the copy
         ' loop.
         dasCdxN.Clear()

         cnnBDOpeCdxN.ConnectionString = modstrcnnBDOpe
         cnnBDOpeCdxN.Open()

         strCdxN = "SELECT * FROM vwMov WHERE aCve  = " & PreparaStr(strClaveN)
         dapCdxN.SelectCommand = New SqlCommand(strCdxN, cnnBDOpeCdxN)
         dapCdxN.Fill(dasCdxN, "tabCdxN")

         davCdxN = New DataView
         ' Binding the table's DefaultView is what lets AddNew in the copy loops insert rows
         ' straight into tabCdxN.
         davCdxN = dasCdxN.Tables("tabCdxN").DefaultView

      Catch ex As Exception
         MessageBox.Show(ex.Message.ToString)
      Finally
         ' The adapter and connection are disposed after every load, whether or not Fill
         ' succeeded.
         dapCdxN.Dispose()
         cnnBDOpeCdxN.Close()
         cnnBDOpeCdxN.Dispose()
      End Try
   End Sub

   ''' <summary>
   ''' Same copy as the intTip 1 branch of Cargar_Cdx, except that it always uses the R format and
   ''' reads the unit price from column aUni instead of aUnit.
   ''' </summary>
   Private Sub Cargar_CdxR()

      Carga_FormatoCdxR()

      If davInsC.Count > 0 Then
         For intJ = 0 To davInsC.Count - 1
            dr4 = dasInsC.Tables("tabInsC").Rows(intJ)
            strCveN = dr4.Item("aIns")
            strDesN = dr4.Item("aDes")
            decCanN = dr4.Item("aCan")
            strUniN = dr4.Item("aUan")
            decUniN = dr4.Item("aUni")
            decExtN = dr4.Item("aExt")

            Dim dr3NvoR As DataRowView

            Try
               dr3NvoR = davCdxR.AddNew()

               dr3NvoR.BeginEdit()
               dr3NvoR.Item("aIns") = strCveN
               dr3NvoR.Item("aDes") = strDesN
               dr3NvoR.Item("aCan") = decCanN
               dr3NvoR.Item("aUco") = strUniN
               dr3NvoR.Item("aUni") = decUniN
               dr3NvoR.Item("aExt") = decExtN
               dr3NvoR.Item("aIva") = 0
               dr3NvoR.Item("aPes") = 0
               dr3NvoR.EndEdit()

            Catch ex As Exception
               MessageBox.Show(ex.Message.ToString)
            End Try
         Next
      End If

   End Sub

   ''' <summary>
   ''' Mirrors Carga_FormatoCdxN with its own connection, adapter, DataSet and table name tabCdxR,
   ''' so both formats can be held at once without overwriting each other.
   ''' </summary>
   Private Sub Carga_FormatoCdxR()
      strClaveN = StrDup(18, "0")
      Try
         dasCdxR.Clear()

         cnnBDOpeCdxR.ConnectionString = modstrcnnBDOpe
         cnnBDOpeCdxR.Open()

         strCdxR = "SELECT * FROM vwMov WHERE aCve  = " & PreparaStr(strClaveN)
         dapCdxR.SelectCommand = New SqlCommand(strCdxR, cnnBDOpeCdxR)
         dapCdxR.Fill(dasCdxR, "tabCdxR")

         davCdxR = New DataView
         davCdxR = dasCdxR.Tables("tabCdxR").DefaultView

      Catch ex As Exception
         MessageBox.Show(ex.Message.ToString)
      Finally
         dapCdxR.Dispose()
         cnnBDOpeCdxR.Close()
         cnnBDOpeCdxR.Dispose()
      End Try
   End Sub

   Private Sub CuantificarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CuantificarToolStripButton.Click
      Cuantifica_Pdp()
   End Sub

   Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
      ' Sets the shared module fields once for all three report choices before any report form is
      ' created.
      Cursor.Current = Cursors.WaitCursor
      ' The dates become eight-digit yyyyMMdd strings for the filter and log text, while
      ' modFiltros keeps the short-date form for display.
      strFec1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd").ToString
      strFec2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd").ToString
      modFiltros = "Del " & dtpFechaIni.Value.ToShortDateString + " al " + dtpFechaFin.Value.ToShortDateString
      modDecIva = decTotIva
      modStaRei = "R"
      modClavePol = ""

      ' Index 0 reprints the current program, 1 lists all programs in the period and 2 prints
      ' quantified supplies; any other selection does nothing.
      Select Case cmbRep.SelectedIndex
         Case 0
            modRep = 10 '' IMPRIME EL ULTIMO PROG QUE SE REINFORMO
            decTotTot = lblTot.Text
            Calcula_TotalExt()
            modDataView = davCdxIns
            Dim FrmImp As New frmPdp_ImpReportes
            FrmImp.ShowDialog()

            strTipo = "R"
            strActividad = "Reporte: Reimprime Programa de Producción " & txtFac.Text & ", " & dtpFec.Text & ", " & txtPrv.Text & ", " & lblPrv.Text.Trim
            Call Registra_seguridad()

         Case 1
            modRep = 14 ''Todos los programas del periodo
            ' The query selects every vwMpp row; the period is applied afterwards as the RowFilter
            ' built by Ejecuta_Filtro, and modStrFiltro keeps the same text.
            strCdxDoc = "SELECT * FROM vwMpp  ORDER BY aFac"
            Leer_ProgsProd()
            Ejecuta_Filtro()
            davCdxDoc.RowFilter = strFiltro
            modStrFiltro = strFiltro
            modDataView = davCdxDoc
            Dim FrmImp As New frmPdp_ImpReportes
            FrmImp.ShowDialog()

            strTipo = "R"
            strActividad = "Reporte: Todos los Programa de Producción del " & strFec1 & " al " & strFec2
            Call Registra_seguridad()

         Case 2

            ' With chkCom off, the analysis-unit report (11) runs Asigna_InsCua before
            ' Carga_InsCua; the purchase-unit reports 13 and 15 only reload, with chkAju choosing
            ' plain or adjusted, and only these two write a security log entry.
            If Not chkCom.Checked Then
               modRep = 11
               modMsg = "EN UNIDAD DE ANALISIS"
               decTotTot = lblCto.Text
               Calcula_TotalExt()
               Asigna_InsCua()
               Carga_InsCua()
               modDataView = davInsCua
               Dim FrmImp As New frmPdp_ImpReportes
               FrmImp.ShowDialog()
            Else
               If Not chkAju.Checked Then
                  modRep = 13
                  modMsg = "EN UNIDAD DE COMPRA"
                  decTotTot = lblCto.Text
                  Calcula_TotalExt()
                  Carga_InsCua()

                  modDataView = davInsCua
                  Dim FrmImp As New frmPdp_ImpReportes
                  FrmImp.ShowDialog()
               Else
                  modRep = 15
                  modMsg = "EN UNIDAD DE COMPRA AJUSTADO"
                  decTotTot = lblCto.Text
                  Calcula_TotalExt()
                  Carga_InsCua()

                  modDataView = davInsCua
                  Dim FrmImp As New frmPdp_ImpReportes
                  FrmImp.ShowDialog()
               End If

               strTipo = "R"
               strActividad = "Reporte: Insumos cuantificados del Prog de Prod " & txtFac.Text & ", " & dtpFec.Text & ", " & txtPrv.Text & ", " & lblPrv.Text.Trim
               Call Registra_seguridad()
            End If
      End Select
   End Sub

   Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
      ' mMesAud holds one flag character per month, read at the position of the chosen month, so a
      ' March date checks the third character; a "1" blocks saving.
      If Mid(mMesAud, dtpFecha.Value.Month, 1) = "1" Then
         Beep()
         MessageBox.Show("Mes auditado.  " & vbCr & "No se permite registrar movimientos.", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
         Exit Sub
      End If
      ' The guards run in order and each exits before any write: audited month, program already
      ' transferred, nothing quantified, then the warehouse checks.
      If strStaReg = "1" Then
         MessageBox.Show("Ya fué registrado el traspaso de este Programa de Producción", "Aviso!", MessageBoxButtons.OK, MessageBoxIcon.Information)
         Beep()
         Exit Sub
      End If
      If davInsC.Count = 0 Then
         MessageBox.Show("No hay insumos cuantificados" & vbCr & "Cuantifique antes de registrar", "Aviso!", MessageBoxButtons.OK, MessageBoxIcon.Information)
         Beep()
         Exit Sub
      End If
      ' Leer_Almacen is driven by strNumAlm and its result is read from bolExisteAlm and
      ' strCtaAlm, so strNumAlm is set right before each call.
      strNumAlm = txtAlm.Text
      Leer_Almacen()
      If Not bolExisteAlm Then
         ErrorProv.SetError(txtAlm, "Debe asignar un almacén")
         Beep()
         Exit Sub
      Else
         ' A ledger account is required for the warehouse only when modStaCnx is "1".
         If modStaCnx = "1" Then
            If strCtaAlm = "" Then
               Beep()
               ErrorProv.SetError(txtAlm, "El almacén  " & strNumAlm & "  no tiene asignada cuenta contable")
               Exit Sub
            Else
               ErrorProv.SetError(txtAlm, "")
            End If
         End If
      End If
      ErrorProv.SetError(txtAlm, "")

      ' When the character at position 112 is "1", the destination warehouse is not looked up and
      ' the confirmation names VENTAS as destination; the equal-warehouse check below still runs.
      If Mid(modVecFac, 112, 1) <> "1" Then 'checa si es unidireccional
         strNumAlm = txtAld.Text
         Leer_Almacen()
         If Not bolExisteAlm Then
            ErrorProv.SetError(txtAld, "Debe asignar un almacén")
            Beep()
            Exit Sub
         Else
            If modStaCnx = "1" Then
               If strCtaAlm = "" Then
                  Beep()
                  ErrorProv.SetError(txtAld, "El almacén  " & strNumAlm & "  no tiene asignada cuenta contable")
                  Exit Sub
               Else
                  ErrorProv.SetError(txtAld, "")
               End If
            End If
         End If
      End If
      ErrorProv.SetError(txtAld, "")
      If txtAlm.Text = txtAld.Text Then
         ErrorProv.SetError(txtAld, "Deben ser almacenes distintos")
         Beep()
         Exit Sub
      End If
      ErrorProv.SetError(txtAld, "")
      If chkAju.Checked Then
         strMsg = " - Cantidad Ajustada"
      Else
         strMsg = " - Cantidad Sin Ajustar"
      End If

      If Mid(modVecFac, 112, 1) = "1" Then
         ' Button2 is the default, so pressing Enter answers No.
         Respuesta = MessageBox.Show("Confirmar registro en cardex, de insumos cuantificados:" & vbCr & _
                                     "Orden de Producción  " & txtFac.Text & "  del  " & dtpFec.Text.ToString & vbCr & vbCr & _
                                     "TRASPASO de Almacén: " & vbCr & _
                                     "Origen : " & txtAlm.Text & " " & lblAlm.Text.Trim & vbCr & _
                                     "Destino: VENTAS" & vbCr & _
                                     "Fecha de registro de salida: " & dtpFecha.Value.ToShortDateString, _
                                      "Confirmar!" & strMsg, MessageBoxButtons.YesNo, MessageBoxIcon.Warning, _
                                      MessageBoxDefaultButton.Button2)
      Else
         Respuesta = MessageBox.Show("Confirmar registro en cardex, de insumos cuantificados:" & vbCr & _
                                     "Orden de Producción  " & txtFac.Text & "  del  " & dtpFec.Text.ToString & vbCr & vbCr & _
                                     "TRASPASO de Almacén: " & vbCr & _
                                     "Origen : " & txtAlm.Text & " " & lblAlm.Text.Trim & vbCr & _
                                     "Destino: " & txtAld.Text & " " & lblAld.Text.Trim & vbCr & _
                                     "Fecha de registro de traspaso: " & dtpFecha.Value.ToShortDateString, _
                                      "Confirmar!" & strMsg, MessageBoxButtons.YesNo, MessageBoxIcon.Warning, _
                                      MessageBoxDefaultButton.Button2)
      End If

      If Respuesta = MsgBoxResult.Yes Then
         Cursor.Current = Cursors.WaitCursor
         ' The transfer is written before the program is updated; the success message follows once
         ' both calls return, as neither reports a result here.
         Grabar_Traspaso()
         Actualiza_Pdp()
         Cursor.Current = Cursors.Default

         MessageBox.Show("Orden de Producción  " & txtFac.Text & "  del  " & dtpFec.Text.ToString & " Registrada" & vbCr, _
         "Orden registrada...", MessageBoxButtons.OK, MessageBoxIcon.Information)

      End If
   End Sub

End Class
End Namespace
