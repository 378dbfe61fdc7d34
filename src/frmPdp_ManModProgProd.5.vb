' Helper routines for a production-program entry form: they check the header, set up controls from
' the positional flag string modVecFac, look up items, tax tables and folios in the operations SQL
' database, and total the grid. Each lookup points a form-level connection at modstrcnnBDOpe,
' builds a SELECT through PreparaStr, reads at most one row into fields and labels, and closes
' everything in Finally. Routines pass results through shared form fields such as decTca, decPiv,
' decPorIva, strClaveIns and intFolio rather than return values. A caller must therefore run the
' routine that fills a field before the one that reads it, for example Tipo_de_Cambio before any
' dollar conversion.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing
Imports System.Drawing.Printing.PrinterSettings
Imports System.Text
Imports System.Text.Encoding
Namespace NormeZa
Partial Public Class frmPdp_ManModProgProd
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"
    ''' <summary>
    ''' Returns False at the first failing check, after beeping, flagging the control through
    ''' ErrorProv and moving focus to it. A passing check clears that control's error text so that
    ''' an earlier error does not stay on screen.
    ''' </summary>
    Private Function ValidaCampos() As Boolean
        If Len(txtFac.Text) = 0 Then
            Beep()
            ErrorProv.SetError(txtFac, "Este campo requiere información")
            txtFac.Focus()
            Return False
        Else
            ErrorProv.SetError(txtFac, "")
        End If
        'Verificando Iva
        If chkIva.Checked = False Then
            ' Leer_Iva looks up the key typed in txtTabIva, and the error is shown on txtTabIva.
            Leer_Iva()
            ' bolExisteIva is set as a side effect of Leer_Iva just above, which also loads decPiv
            ' for the totals.
            If bolExisteIva = False Then
                Beep()
                ErrorProv.SetError(txtTabIva, "No existe la tabla de iva")
                txtTabIva.Focus()
                Return False
            Else
                ErrorProv.SetError(txtTabIva, "")
            End If
        Else
            ' With the box checked, the header rate is zero, so any later total built from decPiv
            ' adds no tax.
            decPiv = 0
        End If
        Return True
    End Function
    ''' <summary>
    ''' Reads modVecFac one character at a time with Mid (1-based). Position 2 is the default tax
    ''' table key, and positions 3 to 7 and 28 are switches where "0" disables a control or picks
    ''' pesos.
    ''' </summary>
    Private Sub Exhibe_Parametros()
        txtTca.Text = Format(modTca, "###0.0000")
        If Mid(modVecFac, 3, 1) = "1" Then
            chkIva.Checked = True
        Else
            chkIva.Checked = False
        End If
        chkIva.Checked = False
        If chkIva.Checked = True Then
            txtTabIva.Text = ""
            lblIva.Text = ""
            txtTabIva.Enabled = False
            lblPorIva.Text = ""
        Else
            txtTabIva.Enabled = True
            ' Takes the tax table key from position 2 and falls back to "1" when the string is too
            ' short to have one, then looks it up so lblPorIva shows the rate.
            txtTabIva.Text = Mid(modVecFac, 2, 1)
            If Len(txtTabIva.Text) = 0 Then
                txtTabIva.Text = "1"
            End If
            Leer_Iva()
            lblPorIva.Text = Format(decPiv, "#0.0000")
        End If
        ' A "0" in position 4 starts the form in pesos; any other character, including a missing
        ' one, selects dollars.
        If Mid(modVecFac, 4, 1) = "0" Then
            radP.Checked = True
        Else
            radD.Checked = True
        End If
        'Control Moneda
        If Mid(modVecFac, 7, 1) = "0" Then
            fraMon.Enabled = False
        Else
            fraMon.Enabled = True
        End If
        'Control Iva
        If Mid(modVecFac, 3, 1) = "0" Then
            fraIva.Enabled = False
        Else
            fraIva.Enabled = True
        End If
        'Control Tabla Iva
        If Mid(modVecFac, 5, 1) = "0" Then
            fraTabIva.Enabled = False
        Else
            fraTabIva.Enabled = True
        End If
        'Control Tipo de Cambio
        If Mid(modVecFac, 6, 1) = "0" Then
            fraTipCam.Enabled = False
        Else
            fraTipCam.Enabled = True
        End If
        'Control Unitario
        If Mid(modVecFac, 28, 1) = "0" Then
            ' Only disables the field here; Autoriza_Unitario re-enables it when position 28 is
            ' not "0".
            txtUni.Enabled = False
        End If
        ' The invoice field is cleared and focused last, so entry starts there after the
        ' parameters are shown.
        txtFac.Text = ""
        txtFac.Enabled = True
        txtFac.Focus()
    End Sub
    ''' <summary>
    ''' Finds the row in OpeRec whose key is strClaveRec, then fills the description, unit label and
    ''' unit price. bolExisteRec becomes True only when a row is read.
    ''' </summary>
    Private Sub Leer_Rec()
        'Recibe : strClaveRec
        'Entrega: lblRec
        'Lectura de archivo en sql
        Try
            bolExisteRec = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            ' PreparaStr turns the key into a quoted SQL literal, with embedded quotes doubled.
            strRec = "SELECT * FROM OpeRec WHERE OpeRec_Cve = " + PreparaStr(strClaveRec)
            cmdRec = New System.Data.SqlClient.SqlCommand(strRec, cnnBDOpe)
            dapRec.SelectCommand = New System.Data.SqlClient.SqlCommand(strRec, cnnBDOpe)
            darRec = cmdRec.ExecuteReader
            If darRec.HasRows Then
                If darRec.Read = True Then
                    Try
                        ' Each column is read in its own Try, so one unreadable or null column
                        ' only blanks its own control and does not stop the remaining reads.
                        lblRec.Text = darRec.GetString(1).Trim
                    Catch exc As Exception
                        lblRec.Text = ""
                    End Try
                    Try
                        lblUni.Text = darRec.GetString(2).Trim
                    Catch exc As Exception
                        lblUni.Text = ""
                    End Try
                    Try
                        ' Column 11 holds the unit price in pesos, divided by the rate in dollar
                        ' mode; an unreadable value shows as 0.0000.
                        Tipo_de_Cambio()
                        decUni = darRec.GetDecimal(11)
                        If radD.Checked Then decUni = decUni / decTca
                        txtUni.Text = Format(decUni, "##0.0000")
                    Catch exc As Exception
                        txtUni.Text = Format(0, "##0.0000")
                    End Try
                    Try
                    Catch exc As Exception
                    End Try
                    Try
                    Catch exc As Exception
                    End Try
                    Try
                    Catch exc As Exception
                    End Try
                    Try
                    Catch exc As Exception
                    End Try
                    Try
                    Catch exc As Exception
                    End Try
                    ' Set after the column reads, so a row with bad columns still counts as found.
                    bolExisteRec = True
                End If
            End If
        Catch exc As Exception
            ' Database errors are only shown to the user; bolExisteRec stays False.
            MessageBox.Show(exc.Message.ToString())
        Finally
            ' Cleanup runs whether or not the read worked, and the connection is disposed so that
            ' the next lookup can set its ConnectionString again.
            cmdRec.Dispose()
            dapRec.Dispose()
            darRec.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Only tests whether OpeDoc holds a row with key strClave and reports this in bolExisteDoc; no
    ''' columns are read. It uses its own cnnBDOpeDoc connection.
    ''' </summary>
    Private Sub Leer_Doc()
        'Recibe: strClave
        Try
            bolExisteDoc = False
            cnnBDOpeDoc.ConnectionString = modstrcnnBDOpe
            cnnBDOpeDoc.Open()
            strDoc = "SELECT * FROM OpeDoc WHERE OpeDoc_Cve = " + PreparaStr(strClave)
            cmdDoc = New System.Data.SqlClient.SqlCommand(strDoc, cnnBDOpeDoc)
            dapDoc.SelectCommand = New System.Data.SqlClient.SqlCommand(strDoc, cnnBDOpeDoc)
            darDoc = cmdDoc.ExecuteReader
            If darDoc.HasRows Then
                If darDoc.Read = True Then
                    bolExisteDoc = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString())
        Finally
            cmdDoc.Dispose()
            dapDoc.Dispose()
            darDoc.Close()
            cnnBDOpeDoc.Close()
            cnnBDOpeDoc.Dispose()
        End Try
    End Sub
    Private Sub Leer_Ins()
        ' The item key joins the type code and the typed code, for example "5" and "0012" give
        ' "50012".
        strClaveIns = txtTipRec.Text + txtRec.Text
        ' Loads decTca first, because the price read below is divided by it in dollar mode.
        Tipo_de_Cambio()
        Try
            bolExisteIns = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = " + PreparaStr(strClaveIns)
            cmdIns = New System.Data.SqlClient.SqlCommand(strIns, cnnBDOpe)
            dapIns.SelectCommand = New System.Data.SqlClient.SqlCommand(strIns, cnnBDOpe)
            darIns = cmdIns.ExecuteReader
            If darIns.HasRows Then
                If darIns.Read = True Then
                    Try
                        lblRec.Text = darIns.GetString(1).Trim
                    Catch exc As Exception
                        lblRec.Text = ""
                    End Try
                    Try
                        lblUni.Text = darIns.GetString(2).Trim
                    Catch exc As Exception
                        lblUni.Text = ""
                    End Try
                    ' Enabled first so that Autoriza_Unitario, called after the price is shown,
                    ' decides the final state from modVecFac.
                    txtUni.Enabled = True
                    Try
                        ' Column 4 is the unit cost in pesos. In dollar mode it is divided by the
                        ' rate, for example 172.50 / 17.25 shows 10.0000. Tipo_de_Cambio keeps the
                        ' divisor at 1 or more.
                        decUni = darIns.GetDecimal(4)
                        If radD.Checked = True Then
                            decUni = decUni / decTca
                        End If
                        txtUni.Text = Format(decUni, "#,##0.0000").ToString
                    Catch exc As Exception
                        decUni = 0
                        txtUni.Text = Format(0, "#,##0.0000").ToString
                    End Try
                    Autoriza_Unitario()
                    Try
                        ' Column 14 holds the item's tax table key; "1" is used when it cannot be
                        ' read.
                        strTiv = darIns.GetString(14).Trim
                    Catch exc As Exception
                        strTiv = "1"
                    End Try
                    bolExisteIns = True
                Else
                    ' When no row is found, the entry fields are blanked so that values from the
                    ' previous item are not kept.
                    lblRec.Text = ""
                    txtCan.Text = ""
                    lblUni.Text = ""
                    txtUni.Text = ""
                End If
            Else
                lblRec.Text = ""
                txtCan.Text = ""
                lblUni.Text = ""
                txtUni.Text = ""
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString())
        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            darIns.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Parses the exchange rate typed in txtTca into decTca. Text that does not parse and any value
    ''' below 1 both become 1, so callers can divide by decTca with no zero check. For example
    ''' "17.2500" gives 17.25 and "0.5" gives 1.
    ''' </summary>
    Private Sub Tipo_de_Cambio()
        Try
            decTca = CType(txtTca.Text, Decimal)
        Catch exc As Exception
            decTca = 1
        End Try
        If decTca < 1 Then
            decTca = 1
        End If
    End Sub
    ''' <summary>
    ''' Uses strClaveIns as left by the last Leer_Ins and reads the item's cost (column 4) into
    ''' decCto and its tax table key (column 14). It then gets that table's percentage into
    ''' decPorIva.
    ''' </summary>
    Private Sub Leer_Costo_PorIva()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = " + PreparaStr(strClaveIns)
            cmdIns = New System.Data.SqlClient.SqlCommand(strIns, cnnBDOpe)
            dapIns.SelectCommand = New System.Data.SqlClient.SqlCommand(strIns, cnnBDOpe)
            darIns = cmdIns.ExecuteReader
            If darIns.HasRows Then
                If darIns.Read = True Then
                    Try
                        decCto = darIns.GetDecimal(4)
                    Catch exc As Exception
                        decCto = 0
                    End Try
                    Try
                        strTabIva = darIns.GetString(14)
                        ' Called while cnnBDOpe still holds the open reader, which is why
                        ' Leer_PorIva works on its own cnnBDOpePorIva connection.
                        Leer_PorIva()
                    Catch exc As Exception
                        ' decPorIva becomes 0 only when the key column cannot be read; errors
                        ' inside Leer_PorIva are handled there.
                        decPorIva = 0
                    End Try
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString())
        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            darIns.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Looks up the key typed in txtTabIva in OpeIva. Column 1 becomes the header rate decPiv,
    ''' which lblIva shows with four decimals.
    ''' </summary>
    Private Sub Leer_Iva()
        'Recibe : txtTabIva
        Try
            bolExisteIva = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strIva = "SELECT * FROM OpeIva WHERE OpeIva_Clave = " + PreparaStr(txtTabIva.Text)
            cmdIva = New System.Data.SqlClient.SqlCommand(strIva, cnnBDOpe)
            dapIva.SelectCommand = New System.Data.SqlClient.SqlCommand(strIva, cnnBDOpe)
            darIva = cmdIva.ExecuteReader
            If darIva.HasRows Then
                If darIva.Read = True Then
                    Try
                        decPiv = darIva.GetDecimal(1)
                        lblIva.Text = Format(decPiv, "###0.0000")
                    Catch exc As Exception
                        decPiv = 0
                        lblIva.Text = Format(decPiv, "###0.0000")
                    End Try
                    ' A row whose rate cannot be read still counts as found; decPiv is then 0.
                    bolExisteIva = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString())
        Finally
            cmdIva.Dispose()
            dapIva.Dispose()
            ' The reader is checked for Nothing because it is never assigned when Open or
            ' ExecuteReader throws.
            If darIva IsNot Nothing Then darIva.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Like Leer_Iva, but the key comes from strTabIva and the result goes to decPorIva. No label
    ''' or found flag is set, so the value is kept when no row matches.
    ''' </summary>
    Private Sub Leer_PorIva()
        'Recibe : strTabIva
        Try
            cnnBDOpePorIva.ConnectionString = modstrcnnBDOpe
            cnnBDOpePorIva.Open()
            strPorIva = "SELECT * FROM OpeIva WHERE OpeIva_Clave = " + PreparaStr(strTabIva)
            cmdPorIva = New System.Data.SqlClient.SqlCommand(strPorIva, cnnBDOpePorIva)
            dapPorIva.SelectCommand = New System.Data.SqlClient.SqlCommand(strPorIva, cnnBDOpePorIva)
            darPorIva = cmdPorIva.ExecuteReader
            If darPorIva.HasRows Then
                If darPorIva.Read = True Then
                    Try
                        decPorIva = darPorIva.GetDecimal(1)
                    Catch exc As Exception
                        decPorIva = 0
                    End Try
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString())
        Finally
            cmdPorIva.Dispose()
            dapPorIva.Dispose()
            darPorIva.Close()
            cnnBDOpePorIva.Close()
            cnnBDOpePorIva.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Walks the grid rows by moving grdCdx.CurrentRowIndex from 0 and reading davCdx at that
    ''' index. Each row adds quantity times unit price to the subtotal and that amount times decPiv
    ''' / 100 to the tax. For example, rows 3 × 10.5 and 2 × 5 with decPiv 16 give subtotal 41.50,
    ''' tax 6.64 and total 48.14.
    ''' </summary>
    Private Sub Calcula_total()
        ' Count is turned into a string and assigned to a numeric field, so Visual Basic converts
        ' it back.
        intReg = davCdx.Count.ToString
        If intReg > 0 Then grdCdx.CurrentRowIndex = 0
        decTotSub = 0
        decTotIva = 0
        For intI = 1 To intReg
            ' strClaveRec is overwritten with each row's item code as the loop runs.
            strClaveRec = davCdx(grdCdx.CurrentRowIndex).Item("aIns")
            decTem = CDec(davCdx(grdCdx.CurrentRowIndex).Item("aCan")) * CDec(davCdx(grdCdx.CurrentRowIndex).Item("aUni"))
            decTotSub = decTotSub + decTem
            chkIva.Checked = False
            If chkIva.Checked = False Then
                decTotIva = decTotIva + ((decTem * decPiv) / 100)
            Else
                Leer_Costo_PorIva()
                decTotIva = decTotIva + ((decTem * decPorIva) / 100)
            End If
            grdCdx.CurrentRowIndex = intI
        Next
        lblReg.Text = davCdx.Count.ToString
        If davCdx.Count > 0 Then
            lblSub.Text = Format(decTotSub, "#,##0.00").ToString
            txtIva.Text = Format(decTotIva, "#,##0.00").ToString
            decTotTot = decTotSub + decTotIva
            decTotTot = System.Math.Round(decTotTot, 2)
            lblTot.Text = Format(decTotTot, "#,##0.00").ToString
            ' The loop leaves the index one past the last row, so it is put back on the last row,
            ' for example row 1 of 2.
            grdCdx.CurrentRowIndex = intReg - 1
        End If
    End Sub
    ''' <summary>
    ''' Spells decTotTot out in words through claImpTxt, with "P" for pesos and "D" for dollars. It
    ''' should run after Calcula_total so that the total is current.
    ''' </summary>
    Private Sub Calcula_TotalExt()
        claImpTxt.Clase_DblImporte = decTotTot
        claImpTxt.Clase_StrImporte = ""
        If radP.Checked = True Then
            claImpTxt.Clase_StrMoneda = "P"
        Else
            claImpTxt.Clase_StrMoneda = "D"
        End If
        claImpTxt.Clase_ConvierteImporteAtexto()
        modImptxt = claImpTxt.Clase_StrImporte
        lblImporteTexto.Text = modImptxt
    End Sub
    ''' <summary>
    ''' Resets the item-entry row to type "5" with blank values and returns focus to the item code.
    ''' It differs from Inicializar_Insumo only in that focus move.
    ''' </summary>
    Private Sub Limpiar_Insumo()
        txtRec.Enabled = True
        txtTipRec.Text = "5"
        txtRec.Text = ""
        lblRec.Text = ""
        txtCan.Text = ""
        lblUni.Text = ""
        txtUni.Enabled = True
        txtUni.Text = ""
        Autoriza_Unitario()
        lblRec.Enabled = False
        txtCan.Enabled = False
        ' Disabled after Autoriza_Unitario, so the unit price stays locked until an item is
        ' loaded.
        txtUni.Enabled = False
        btnLimpiar.Visible = False
        txtRec.Focus()
    End Sub
    Private Sub Inicializar_Insumo()
        txtRec.Enabled = True
        txtTipRec.Text = "5"
        txtRec.Text = ""
        lblRec.Text = ""
        txtCan.Text = ""
        lblUni.Text = ""
        txtUni.Enabled = True
        txtUni.Text = ""
        Autoriza_Unitario()
        lblRec.Enabled = False
        txtCan.Enabled = False
        txtUni.Enabled = False
        btnLimpiar.Visible = False
    End Sub
    ''' <summary>
    ''' One switch for the toolbar save, new and print buttons and the editable tax total, so these
    ''' are enabled and disabled together.
    ''' </summary>
    Private Sub ActivarInactivar_Grabar(ByVal bolValor As Boolean)
        GuardarToolStripButton.Enabled = bolValor
        NuevoToolStripButton.Enabled = bolValor
        ImprimirToolStripButton.Enabled = bolValor
        txtIva.Enabled = bolValor
    End Sub
    Private Sub Autoriza_Unitario()
        'Posición en vector unitario
        If Mid(modVecFac, 28, 1) = "0" Then
            'No autoriza costo unitario
            txtUni.Enabled = False
        Else
            'Si autoriza costo unitario
            txtUni.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Limits the date picker to 1 January through 31 December of the working year modAno.
    ''' </summary>
    Private Sub Rango_Fecha()
        dtpFec.MinDate = New Date(modAno, 1, 1)
        dtpFec.MaxDate = New Date(modAno, 12, 31)
    End Sub
    Private Sub Inicializar_Campos()
        Inicializar_camposTxt()
        ActivarInactivar_controles(False)
        ActivarInactivar_Insumo(False)
        ActivarInactivar_BotonesInsumo(False)
        ' Save, new and print stay available only when the grid already has rows.
        If davCdx.Count > 0 Then
            ActivarInactivar_Grabar(True)
        Else
            ActivarInactivar_Grabar(False)
        End If
        txtTabIva.Text = ""
        lblIva.Text = ""
        txtTca.Text = Format(modTca, "##0.0000")
        Rango_Fecha()
    End Sub
    Private Sub Limpiar_cliente()
        txtCli.Text = ""
        lblCli.Text = ""
        lblDom.Text = ""
        lblCiu.Text = ""
    End Sub
    ''' <summary>
    ''' Clears the header and total displays and the accounting account, name, reference and amount
    ''' fields. It shows the currency that radP selects and clears all three error markers.
    ''' bolNuevoCdx = True marks what follows as a new record.
    ''' </summary>
    Private Sub Inicializar_camposTxt()
        chkIva.Checked = False
        txtFac.Text = ""
        lblRec.Text = ""
        lblRec.Enabled = False
        lblPorIva.Text = ""
        lblSub.Text = ""
        txtIva.Text = ""
        lblTot.Text = ""
        lblReg.Text = ""
        lblImporteTexto.Text = ""
        'Inicializa

        strCtaAlm = "" : strCtaIva = "" : strCtaPrv = ""
        strNomAlm = "" : strNomIva = "" : strNomPrv = ""
        strCtaPrv2 = "" : strNomPrv2 = ""

        strCta = "" : strNom = "" : strRef = "" : strCon = ""
        decDeb = 0
        decHab = 0
        If radP.Checked = True Then
            Exhibe_Pesos()
        Else
            Exhibe_Dolares()
        End If
        ErrorProv.SetError(txtFac, "")
        ErrorProv.SetError(txtTabIva, "")
        ErrorProv.SetError(txtTca, "")
        bolNuevoCdx = True
    End Sub
    Private Sub Inicializar_Totales()
        lblSub.Text = ""
        txtIva.Text = ""
        lblTot.Text = ""
        lblImporteTexto.Text = ""
    End Sub
    Private Sub ActivarInactivar_controles(ByVal bolValor As Boolean)
        txtTabIva.Enabled = bolValor
        txtTca.Enabled = bolValor
        chkIva.Enabled = bolValor
        fraMon.Enabled = bolValor
        txtFac.Enabled = bolValor
        dtpFec.Enabled = bolValor
    End Sub
    ''' <summary>
    ''' Only the item code follows bolValor; the name, quantity, unit price and tax fields are
    ''' always disabled here.
    ''' </summary>
    Private Sub ActivarInactivar_Insumo(ByVal bolValor As Boolean)
        txtRec.Enabled = bolValor
        lblRec.Enabled = False
        txtCan.Enabled = False
        txtUni.Enabled = False
        txtIva.Enabled = False
    End Sub
    Private Sub ActivarInactivar_BotonesInsumo(ByVal bolValor As Boolean)
        btnBorrar.Visible = bolValor
        btnGrabar.Visible = bolValor
    End Sub
    ''' <summary>
    ''' Loads the shared error texts at indexes 0 to 7 of MsgErr.
    ''' </summary>
    Private Sub Msg_Error()
        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Sólo números"
        MsgErr(3) = "Sólo letras"
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Opción inválida"
        MsgErr(6) = "No existe la clave de ciudad"
        MsgErr(7) = "No existe la tabla de iva"
    End Sub
    Private Sub Exhibe_Dolares()
        lblMon.Text = "Dólares"
        lblMon.ForeColor = Color.Green
        lblImporteTexto.ForeColor = Color.Green
        grdCdx.CaptionText = "Programa de Producción  en  Dólares"
        grdCdx.CaptionBackColor = Color.Green
    End Sub
    Private Sub Exhibe_Pesos()
        lblMon.Text = "Pesos"
        lblMon.ForeColor = Color.Blue
        lblImporteTexto.ForeColor = Color.Blue
        grdCdx.CaptionText = "Programa de Producción  en  Pesos"
        grdCdx.CaptionBackColor = Color.Blue
    End Sub
    ''' <summary>
    ''' Builds a SQL literal for the concatenated queries. Blank or spaces-only input gives the word
    ''' NULL. Otherwise quotes are doubled and the trimmed text is wrapped in single quotes, for
    ''' example O'Neil gives 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If (strValor.Trim = "") Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim & "'"
        End If
    End Function
    ''' <summary>
    ''' Code 1 asks a yes/no question and leaves the choice in Respuesta for the caller to check;
    ''' code 2 only informs. Any other value shows nothing.
    ''' </summary>
    Private Sub Exhibe_mensaje()
        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Select
    End Sub
    ''' <summary>
    ''' Runs the statement held in strIncFolio and stores its single result in intFolio, using its
    ''' own cnnBDOpefolio connection.
    ''' </summary>
    Private Sub Genera_folio()
        Try
            cnnBDOpefolio.ConnectionString = modstrcnnBDOpe
            cnnBDOpefolio.Open()
            cmdFolio = New System.Data.SqlClient.SqlCommand(strIncFolio, cnnBDOpefolio)
            intFolio = cmdFolio.ExecuteScalar()
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString())
        Finally
            cmdFolio.Dispose()
            cnnBDOpefolio.Close()
            cnnBDOpefolio.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Reads the folio counter from column 13 of OpeFol row "0001" and prepares the next folio as
    ''' six zero-padded digits. An unreadable counter counts as 0, so the first folio is "000001".
    ''' </summary>
    Private Sub Leer_FolioProgDeProd()
        strClave = "0001"
        Try
            bolExisteRegistro = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strPrm = "SELECT * FROM OpeFol WHERE OpeFol_Cve = " + PreparaStr(strClave)
            cmdOpe = New System.Data.SqlClient.SqlCommand(strPrm, cnnBDOpe)
            dapOpe.SelectCommand = New System.Data.SqlClient.SqlCommand(strPrm, cnnBDOpe)
            darOpe = cmdOpe.ExecuteReader
            If darOpe.HasRows Then
                If darOpe.Read = True Then
                    Try
                        intFolio = darOpe.GetInt32(13)
                    Catch exc As Exception
                        intFolio = 0
                    End Try
                    ' For example, a stored 41 becomes 42, which is padded with four zeros to
                    ' "000042".
                    intFolio = intFolio + 1
                    strFolio = intFolio.ToString
                    strFolio = StrDup(6 - Len(strFolio), "0") + strFolio
                    bolExisteRegistro = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString(), "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdOpe.Dispose()
            dapOpe.Dispose()
            darOpe.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Places the menu items in ctrlMenu at indexes 1 and 2; this must run before Autoriza_Opciones
    ''' uses those slots.
    ''' </summary>
    Private Sub Carga_controles()
        ctrlMenu(1) = mnuAltRec
        ctrlMenu(2) = mnuAltCli
    End Sub
    ''' <summary>
    ''' For menu slots 1 and 2, sets intAut to that item's position in modOpciones (2 and 31).
    ''' Values of intJ above 2 match no Case and change nothing.
    ''' </summary>
    Private Sub Autoriza_Opciones()
        For intJ = 1 To intMaxOpc
            Select Case intJ
                Case 1
                    intAut = 2
                    Autoriza_opcion()
                Case 2
                    intAut = 31
                    Autoriza_opcion()
            End Select
        Next
    End Sub
    ''' <summary>
    ''' Uses intJ and intAut as set by Autoriza_Opciones: the menu item is enabled only when that
    ''' position of modOpciones is "1", and a short string disables it.
    ''' </summary>
    Private Sub Autoriza_opcion()
        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If
    End Sub
#End Region

End Class
End Namespace
