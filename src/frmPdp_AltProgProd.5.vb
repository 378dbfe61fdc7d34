' Form routines for entering a production program: they read the exchange rate, IVA percentages,
' item records, a folio and a group record from the operations database, keep the detail DataView
' davCdx and its totals, and switch form controls on and off. Most routines pass data through form
' fields instead of parameters. For example, Leer_Rec2 fills strDes, strUni and decUni,
' Registra_EnGrid3 writes them into davCdx, and then Calcula_total and Calcula_TotalExt turn the
' rows into subtotal, IVA, total and the amount in words. Every database routine opens its
' connection and closes it in Finally, and reports errors in a message box instead of raising
' them.
Imports System.Text
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Namespace NormeZa
Partial Public Class frmPdp_AltProgProd
    Inherits System.Windows.Forms.Form
#Region "Procedimiento que calcula el tipo de cambio en caso de -1"
    ''' <summary>
    ''' Normalizes the exchange rate typed in txtTca into decTca, with a floor of 1. Text that is
    ''' not a number, such as "abc", gives 1; "0.5" is raised to 1; "17.25" is kept. Because decTca
    ''' is never below 1 after this runs, the later division by it in Leer_Rec2 cannot divide by
    ''' zero.
    ''' </summary>
    Private Sub Tipo_de_Cambio()
        Try
            decTca = CDec(txtTca.Text)
        Catch Excep As System.Exception
            decTca = 1
        End Try
        If decTca < 1 Then
            decTca = 1
        End If
    End Sub
#End Region
#Region "Procedimiento que Lee el porciento de iva del insumo"
    ''' <summary>
    ''' Looks up the item strClaveIns in OpeIns and reads its cost and IVA table key by column
    ''' position, so the column order of that table matters. It then calls Leer_PorIva to turn the
    ''' key into a percentage in decPorIva. Leer_PorIva uses its own connection, cnnBDOpePorIva,
    ''' because this reader is still open on cnnBDOpe while it runs.
    ''' </summary>
    Private Sub Leer_Costo_PorIva()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = @Cve"
            cmdIns = New SqlClient.SqlCommand(strIns, cnnBDOpe)
            cmdIns.Parameters.AddWithValue("@Cve", ParametroStr(strClaveIns))
            dapIns.SelectCommand = New SqlClient.SqlCommand(strIns, cnnBDOpe)
            darIns = cmdIns.ExecuteReader
            If darIns.HasRows = True Then
                If darIns.Read Then
                    Try
                        ' A null or non-decimal value in column 4 leaves the cost at 0 instead of
                        ' aborting the lookup.
                        decCto = darIns.GetDecimal(4)
                    Catch Excep As System.Exception
                        decCto = 0
                    End Try
                    Try
                        ' If column 14 cannot be read as a string, Leer_PorIva is skipped and the
                        ' percentage falls back to 0.
                        strTabIva = darIns.GetString(14)
                        Leer_PorIva()
                    Catch Excep As System.Exception
                        decPorIva = 0
                    End Try
                End If
            End If
        Catch Excep As System.Exception
            MessageBox.Show(Excep.Message.ToString)
        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            darIns.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
#End Region
#Region "Procedimiento que Lee Iva"
    ''' <summary>
    ''' Looks up the IVA table typed in txtTabIva. It sets decPiv and shows it in lblIva.
    ''' bolExisteIva becomes True whenever a row is found, even if the percentage in column 1 cannot
    ''' be read.
    ''' </summary>
    Private Sub Leer_Iva()
        Try
            ' Cleared first, so a failed connection or a key that is not found leaves the flag
            ' False for the caller.
            bolExisteIva = False
            Me.cnnBDOpe.ConnectionString = modstrcnnBDOpe
            Me.cnnBDOpe.Open()
            strIva = "SELECT * FROM OpeIva WHERE OpeIva_Clave = @Clave"
            cmdIva = New SqlClient.SqlCommand(strIva, cnnBDOpe)
            cmdIva.Parameters.AddWithValue("@Clave", ParametroStr(txtTabIva.Text))
            dapIva.SelectCommand = New SqlClient.SqlCommand(strIva, cnnBDOpe)
            darIva = cmdIva.ExecuteReader
            If darIva.HasRows = True Then
                If darIva.Read Then
                    Try
                        decPiv = darIva.GetDecimal(1)
                        lblIva.Text = Format(decPiv, "###0.0000")
                    Catch Excep As System.Exception
                    End Try
                    bolExisteIva = True
                End If
            End If
        Catch Excep As System.Exception
            MessageBox.Show(Excep.Message.ToString)
        Finally
            cmdIva.Dispose()
            dapIva.Dispose()
            darIva.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
#End Region
#Region "Procedimiento que Lee el porciento de iva"
    ''' <summary>
    ''' Reads the percentage (column 1 of OpeIva) for the table key held in strTabIva into
    ''' decPorIva. If the row exists but the value is not a decimal, decPorIva is 0. If no row
    ''' matches, decPorIva keeps its previous value.
    ''' </summary>
    Private Sub Leer_PorIva()
        Try
            cnnBDOpePorIva.ConnectionString = modstrcnnBDOpe
            cnnBDOpePorIva.Open()
            strPorIva = "SELECT * FROM OpeIva WHERE OpeIva_Clave = @Clave"
            cmdPorIva = New SqlClient.SqlCommand(strPorIva, cnnBDOpePorIva)
            cmdPorIva.Parameters.AddWithValue("@Clave", ParametroStr(strTabIva))
            dapPorIva.SelectCommand = New SqlClient.SqlCommand(strPorIva, cnnBDOpePorIva)
            darPorIva = cmdPorIva.ExecuteReader
            If darPorIva.HasRows = True Then
                If darPorIva.Read Then
                    Try
                        decPorIva = darPorIva.GetDecimal(1)
                    Catch Excep As System.Exception
                        decPorIva = 0
                    End Try
                End If
            End If
        Catch Excep As System.Exception
            MessageBox.Show(Excep.Message.ToString)
        Finally
            cmdPorIva.Dispose()
            dapPorIva.Dispose()
            darPorIva.Close()
            cnnBDOpePorIva.Close()
            cnnBDOpePorIva.Dispose()
        End Try
    End Sub
#End Region
#Region "Procedimiento para calcular totales"
    ''' <summary>
    ''' Walks every row of davCdx by stepping the grid's current row and reading the row at that
    ''' index. It accumulates the subtotal as aCan times aUni and the IVA as that amount times a
    ''' percentage over 100. For example, a row with aCan 2 and aUni 10.5 adds 21 to the subtotal,
    ''' and with decPiv 16 it adds 3.36 to the IVA. Only the grand total is rounded to two decimals;
    ''' the subtotal and IVA are only formatted.
    ''' </summary>
    Private Sub Calcula_total()
        '*** calculo totales y cuenta los registros
        intReg = CInt(davCdx.Count.ToString)
        ' The walk starts at the first row; an empty view skips the loop and leaves the labels
        ' untouched except the record count.
        If intReg > 0 Then grdCdx.CurrentRowIndex = 0
        decTotSub = 0
        decTotIva = 0
        For intI = 1 To intReg
            strClaveRec = davCdx(grdCdx.CurrentRowIndex).Item("aIns")
            decTem = CDec(davCdx(grdCdx.CurrentRowIndex).Item("aCan")) * CDec(davCdx(grdCdx.CurrentRowIndex).Item("aUni"))
            decTotSub = decTotSub + decTem
            chkIva.Checked = False
            '*** calcula iva total
            If chkIva.Checked = False Then
                decTotIva = decTotIva + decTem * decPiv / 100
            Else
                Leer_Costo_PorIva()
                decTotIva = decTotIva + decTem * decPorIva / 100
            End If
            grdCdx.CurrentRowIndex = intI
        Next
        lblReg.Text = davCdx.Count.ToString
        If davCdx.Count > 0 Then
            lblSub.Text = Format(decTotSub, "#,##0.00").ToString
            txtIva.Text = Format(decTotIva, "#,##0.00").ToString '*** no quitar
            ' decTotTot is the field that Calcula_TotalExt converts to words, so this routine must
            ' run before it.
            decTotTot = decTotSub + decTotIva
            decTotTot = System.Math.Round(decTotTot, 2)
            lblTot.Text = Format(decTotTot, "#,##0.00").ToString
            ' Leaves the grid positioned on the last row after the walk.
            grdCdx.CurrentRowIndex = CInt(intReg - 1)
        End If
    End Sub
#End Region
#Region "Procedimiento para calcular importe en texto"
    ''' <summary>
    ''' Converts the current decTotTot into words through claImpTxt and shows the result in
    ''' lblImporteTexto. The currency code is "P" when the pesos option is checked and "D"
    ''' otherwise. The output string is cleared before the conversion so an earlier result cannot
    ''' remain if nothing is produced.
    ''' </summary>
    Private Sub Calcula_TotalExt()
        '*** calculo el total del importe en texto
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
#End Region
#Region "Procedimiento para limpiar campos de insumo "
    ''' <summary>
    ''' Resets the item entry fields so a new item key can be typed and returns focus to txtRec. It
    ''' matches Inicializar_Insumo except for that final focus call.
    ''' </summary>
    Private Sub Limpiar_Insumo()
        '*** limpia campos de insumo
        txtRec.Enabled = True
        ' The resource type is fixed to "5" for every item entered on this form.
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
        txtRec.Focus()
    End Sub
#End Region
#Region "Procedimiento para inicializar campos de insumo"
    ''' <summary>
    ''' Same reset as Limpiar_Insumo without moving the focus, for use when the form is being set
    ''' up.
    ''' </summary>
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
#End Region
#Region "Procedimiento para activar o desactivar grabar e imprimir"
    ''' <summary>
    ''' Save, print and the editable IVA amount are enabled or disabled together.
    ''' </summary>
    Private Sub ActivarInactivar_Grabar(ByVal bolValor As Boolean)
        '*** activa o inactiva grabar e imprimir    
        GuardarToolStripButton.Enabled = bolValor
        ImprimirToolStripButton.Enabled = bolValor
        txtIva.Enabled = bolValor
    End Sub
#End Region
#Region "Procedimiento para autorizar unitario"
    ''' <summary>
    ''' The unit price can be edited only when character 28 of modVecFac is not "0".
    ''' </summary>
    Private Sub Autoriza_Unitario()
        If Mid(modVecFac, 28, 1) = "0" Then
            txtUni.Enabled = False
        Else
            txtUni.Enabled = True
        End If
    End Sub
#End Region
#Region "Procedimiento que establece el rango de fechas"
    ''' <summary>
    ''' Restricts dtpFec to the operating month modMesOpe of year modAno. The picker is first set to
    ''' the whole year, so the narrower month bounds set afterwards fall inside the current range.
    ''' In the current year and current month the range ends today and defaults to today. Otherwise
    ''' it runs from day 1 to day modDia of the operating month and defaults to day 1.
    ''' </summary>
    Private Sub Rango_Fecha()
        dtpFec.MinDate = New Date(modAno, 1, 1)
        dtpFec.MaxDate = New Date(modAno, 12, 31)
        If Val(modAno) = Val(Today.Year.ToString()) Then
            If Val(Today.Month.ToString) = Val(modMesOpe) Then
                dtpFec.MinDate = New Date(modAno, modMesOpe, 1)
                dtpFec.MaxDate = Today.Date
                dtpFec.Text = Today.ToString
            Else
                dtpFec.MinDate = New Date(modAno, modMesOpe, 1)
                dtpFec.MaxDate = New Date(modAno, modMesOpe, modDia)
                dtpFec.Text = New Date(modAno, modMesOpe, 1).ToShortDateString
            End If
        Else
            dtpFec.MinDate = New Date(modAno, modMesOpe, 1)
            dtpFec.MaxDate = New Date(modAno, modMesOpe, modDia)
            dtpFec.Text = New Date(modAno, modMesOpe, 1).ToShortDateString
        End If
    End Sub
#End Region
#Region "Procedimiento que inicializa campos "
    ''' <summary>
    ''' Puts the form in its idle state. It clears the text fields, locks the header and item
    ''' controls, hides the item buttons, enables save and print only if davCdx already holds rows,
    ''' reloads the exchange rate from modTca and sets the date range. davCdx must already exist
    ''' before this is called.
    ''' </summary>
    Private Sub Inicializar_Campos()
        Inicializar_camposTxt()
        ActivarInactivar_controles(False)
        ActivarInactivar_Insumo(False)
        ActivarInactivar_BotonesInsumo(False)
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
#End Region
#Region "Procedimiento que limpia los campos del cliente"
    Private Sub Limpiar_cliente()
        '*** inicializa los campos de cliente
        txtCli.Text = ""
        lblCli.Text = ""
        lblDom.Text = ""
        lblCiu.Text = ""
    End Sub
#End Region
#Region "Procedimiento que inicializa campos TextBox"
    ''' <summary>
    ''' Clears the customer, header, totals and accounting work fields, and repaints the currency
    ''' colours for the selected option. Setting bolNuevoCdx to True makes the next Registra_EnGrid3
    ''' add a row instead of updating the current one.
    ''' </summary>
    Private Sub Inicializar_camposTxt()
        Limpiar_cliente()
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
        strCtaAlm = ""
        strCtaIva = ""
        strCtaPrv = ""
        strNomAlm = ""
        strNomIva = ""
        strNomPrv = ""
        strCtaPrv2 = ""
        strNomPrv2 = ""
        strCta = ""
        strNom = ""
        strRef = ""
        strCon = ""
        decDeb = 0
        decHab = 0
        If radP.Checked = True Then
            Exhibe_Pesos()
        Else
            Exhibe_Dolares()
        End If
        ' Clears any validation marks left from a previous entry.
        ErrorProv.SetError(txtFac, "")
        ErrorProv.SetError(txtTabIva, "")
        ErrorProv.SetError(txtTca, "")
        bolNuevoCdx = True
    End Sub
#End Region
#Region "Procedimiento que inicializa totales"
    Private Sub Inicializar_Totales()
        lblSub.Text = ""
        txtIva.Text = ""
        lblTot.Text = ""
        lblImporteTexto.Text = ""
    End Sub
#End Region
#Region "Procediminto que Activa o Bloquea los Controles"
    ''' <summary>
    ''' Locks or unlocks the header fields: IVA table, exchange rate, IVA check, currency frame,
    ''' invoice and date.
    ''' </summary>
    Private Sub ActivarInactivar_controles(ByVal bolValor As Boolean)
        txtTabIva.Enabled = bolValor
        txtTca.Enabled = bolValor
        chkIva.Enabled = bolValor
        fraMon.Enabled = bolValor
        txtFac.Enabled = bolValor
        dtpFec.Enabled = bolValor
    End Sub
#End Region
#Region "Procedimiento que Activa o Bloquea los Controles de Detalle de Insumos."
    ''' <summary>
    ''' Only txtRec follows the argument; the description, quantity, unit price and IVA fields are
    ''' always disabled here and are enabled later one step at a time.
    ''' </summary>
    Private Sub ActivarInactivar_Insumo(ByVal bolValor As Boolean)
        txtRec.Enabled = bolValor
        lblRec.Enabled = False
        txtCan.Enabled = False
        txtUni.Enabled = False
        txtIva.Enabled = False
    End Sub
#End Region
#Region "Procedimiento que Activa o Bloquea botones de Detalle de Insumo."
    Private Sub ActivarInactivar_BotonesInsumo(ByVal bolValor As Boolean)
        btnBorrar.Visible = bolValor
        btnGrabar.Visible = bolValor
    End Sub
#End Region
#Region "Procedimiento que Carga Arreglo con los Mensajes de Error "
    ''' <summary>
    ''' Fills the fixed slots 0 to 7 of MsgErr with the validation messages, so the array must be
    ''' sized to at least eight entries.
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
#End Region
#Region "Procedimiento que Exhibe Informacion en Dolares"
    ''' <summary>
    ''' Marks the form as working in dollars by using green for the currency label, the amount in
    ''' words and the grid caption.
    ''' </summary>
    Private Sub Exhibe_Dolares()
        lblMon.Text = "Dólares"
        lblMon.ForeColor = Color.Green
        lblImporteTexto.ForeColor = Color.Green
        grdCdx.CaptionText = "Programa de Producción  en  Dólares"
        grdCdx.CaptionBackColor = Color.Green
    End Sub
#End Region
#Region "Procedimiento que Exhibe Informacion en Pesos"
    ''' <summary>
    ''' Marks the form as working in pesos by using blue for the same elements.
    ''' </summary>
    Private Sub Exhibe_Pesos()
        lblMon.Text = "Pesos"
        lblMon.ForeColor = Color.Blue
        lblImporteTexto.ForeColor = Color.Blue
        grdCdx.CaptionText = "Programa de Producción  en  Pesos"
        grdCdx.CaptionBackColor = Color.Blue
    End Sub
#End Region
#Region "Procedimiento que Prepara String para NULL, Apóstrofos  "
    ''' <summary>
    ''' Builds a SQL literal for concatenation. Blank or whitespace text gives the bare word NULL.
    ''' Anything else is trimmed, has each apostrophe doubled and is wrapped in quotes, so "O'Neil "
    ''' becomes 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
            Exit Function
        End If
        strValor = Replace(strValor, "'", "''")
        Return "'" + strValor.Trim + "'"
    End Function
#End Region
#Region "Procedimiento que Prepara el valor de un parámetro"
    ''' <summary>
    ''' Builds a parameter value: blank or whitespace text becomes DBNull.Value, and any other text
    ''' is trimmed.
    ''' </summary>
    Private Function ParametroStr(ByVal strValor As String) As Object
        If strValor.Trim = "" Then
            Return DBNull.Value
        End If
        Return strValor.Trim
    End Function
#End Region
#Region "Procedimiento de Exhibir Mensajes"
    ''' <summary>
    ''' Shows the message selected by intMensaje. Case 1 asks a yes/no question and stores the
    ''' answer in Respuesta for the caller to test. Case 2 only informs. Any other value shows
    ''' nothing.
    ''' </summary>
    Private Sub Exhibe_mensaje()
        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Select
    End Sub
#End Region
#Region "Procedimiento para Generar Folio "
    ''' <summary>
    ''' Runs the statement held in strIncFolio and stores its scalar result in intFolio.
    ''' </summary>
    Private Sub Genera_folio()
        Try
            Me.cnnBDOpefolio.ConnectionString = modstrcnnBDOpe
            Me.cnnBDOpefolio.Open()
            cmdFolio = New SqlClient.SqlCommand(strIncFolio, cnnBDOpefolio)
            intFolio = cmdFolio.ExecuteScalar()
        Catch Excep As System.Exception
            MessageBox.Show(Excep.Message.ToString)
        Finally
            cmdFolio.Dispose()
            cnnBDOpefolio.Close()
            cnnBDOpefolio.Dispose()
        End Try
    End Sub
#End Region
#Region "Procedimiento para Generar Folio Otro"
    ''' <summary>
    ''' Reads the current folio from column 13 of the OpeFol row with key "0001" and prepares the
    ''' next one. It does not write the new value back. If the stored value is 41, intFolio becomes
    ''' 42 and strFolio becomes "000042". If the value cannot be read, the count starts from 0,
    ''' which gives "000001".
    ''' </summary>
    Private Sub Leer_FolioProgDeProd()
        strClave = "0001"
        Try
            bolExisteRegistro = False
            Me.cnnBDOpe.ConnectionString = modstrcnnBDOpe
            Me.cnnBDOpe.Open()
            strPrm = "SELECT * FROM OpeFol WHERE OpeFol_Cve = " + PreparaStr(strClave)
            cmdOpe = New SqlClient.SqlCommand(strPrm, cnnBDOpe)
            dapOpe.SelectCommand = New SqlClient.SqlCommand(strPrm, cnnBDOpe)
            darOpe = cmdOpe.ExecuteReader
            If darOpe.HasRows = True Then
                If darOpe.Read = True Then
                    Try
                        intFolio = darOpe.GetInt32(13)
                    Catch Excep As System.Exception
                        strFolio = "0"
                        intFolio = 0
                    End Try
                    intFolio = intFolio + 1
                    strFolio = intFolio.ToString
                    ' Left-pads the number with zeros to six characters.
                    strFolio = StrDup((6 - Len(strFolio)), "0") + strFolio
                    bolExisteRegistro = True
                End If
            End If
        Catch Excep As System.Exception
            MessageBox.Show(Excep.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.cmdOpe.Dispose()
            Me.dapOpe.Dispose()
            Me.darOpe.Close()
            Me.cnnBDOpe.Close()
            Me.cnnBDOpe.Dispose()
        End Try
    End Sub
#End Region
#Region "Procedimiento que carga arreglo de controles"
    ''' <summary>
    ''' Fills slots 1 to 3 of ctrlMenu with the menu items that Autoriza_Opciones switches. This
    ''' must run before Autoriza_Opciones.
    ''' </summary>
    Private Sub Carga_controles()
        ctrlMenu(1) = mnuAltRec
        ctrlMenu(2) = mnuAltCli
        ctrlMenu(3) = mnuModPdp
    End Sub
#End Region
#Region "Procedimiento que Autoriza Opciones a los Usuarios"
    ''' <summary>
    ''' Pairs each menu slot with a position in the user's permission string modOpciones: slot 1
    ''' with position 2, slot 2 with position 31 and slot 3 with position 18. Loop values of intJ
    ''' above 3 match no case and change nothing.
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
                Case 3
                    intAut = 18
                    Autoriza_opcion()
            End Select
        Next
    End Sub
#End Region
#Region "Procedimiento que Autoriza Opcion"
    ''' <summary>
    ''' Reads the shared fields intAut and intJ set by Autoriza_Opciones. It enables menu slot intJ
    ''' only when character intAut of modOpciones is "1".
    ''' </summary>
    Private Sub Autoriza_opcion()
        If Mid(modOpciones, intAut, 1) = "1" Then '*** captura
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If
    End Sub
#End Region
#Region "Procedimiento que Lee Grupo"
    ''' <summary>
    ''' Only checks whether the group modClaveGpo exists in OpeGpo. bolExisteGpo is False after a
    ''' miss or an error.
    ''' </summary>
    Private Sub Leer_Grupo()
        Try
            bolExisteGpo = False
            Me.cnnBDOpe.ConnectionString = modstrcnnBDOpe
            Me.cnnBDOpe.Open()
            strGpo = "SELECT * FROM OpeGpo WHERE OpeGpo_Clave = @Clave"
            cmdGpo = New SqlClient.SqlCommand(strGpo, cnnBDOpe)
            cmdGpo.Parameters.AddWithValue("@Clave", ParametroStr(modClaveGpo))
            dapGpo.SelectCommand = New SqlClient.SqlCommand(strGpo, cnnBDOpe)
            darGpo = cmdGpo.ExecuteReader
            If darGpo.HasRows = True Then
                If darGpo.Read Then
                    bolExisteGpo = True
                End If
            End If
        Catch Excep As System.Exception
            MessageBox.Show(Excep.Message.ToString)
        Finally
            Me.cmdGpo.Dispose()
            Me.dapGpo.Dispose()
            Me.darGpo.Close()
            Me.cnnBDOpe.Close()
            Me.cnnBDOpe.Dispose()
        End Try
    End Sub
#End Region
#Region "Procedimiento que exhibe partidas de cargo directo del centro"
    ''' <summary>
    ''' Loads the rows returned by the query in strCdx3 into a new DataSet under the table name
    ''' tblCdx3, and exposes its default view as davCdx3.
    ''' </summary>
    Private Sub Exhibe_Cdx3()
        '*** 1a Carga Datos
        '*** 2o crea objeto Vista
        '*** 3o Asigna el Objeto Dataset a un Renglón del Objeto Multi o Grid.
        Try
            Me.cnnBDOpeCdx3.ConnectionString = modstrcnnBDOpe
            Me.cnnBDOpeCdx3.Open()
            Me.dapCdx3.SelectCommand = New SqlClient.SqlCommand(strCdx3, cnnBDOpeCdx3)
            Me.dasCdx3 = New DataSet
            Me.dapCdx3.Fill(dasCdx3, "tblCdx3")
            datCdx3 = dasCdx3.Tables("tblCdx3")
            If Not dasCdx3 Is Nothing Then
                davCdx3 = New DataView()
                davCdx3 = dasCdx3.Tables("tblCdx3").DefaultView
            End If
        Catch Excep As System.Exception
            MessageBox.Show(Excep.Message.ToString)
        Finally
            Me.dapCdx3.Dispose()
            Me.dasCdx3.Dispose()
            Me.cnnBDOpeCdx3.Close()
            Me.cnnBDOpeCdx3.Dispose()
        End Try
    End Sub
#End Region
#Region "Procedimiento que Lee Rec"
    ''' <summary>
    ''' Looks up item strClaveRec in OpeRec and loads its description, unit and unit price (columns
    ''' 1, 2 and 11) into strDes, strUni and decUni for Registra_EnGrid3. Any value that cannot be
    ''' read falls back to "" or 0. bolExisteRec is True only when the row was found.
    ''' </summary>
    Private Sub Leer_Rec2()
        Try
            bolExisteRec = False
            Me.cnnBDOpe.ConnectionString = modstrcnnBDOpe
            Me.cnnBDOpe.Open()
            strRec = "SELECT * FROM OpeRec WHERE OpeRec_Cve = @Cve"
            cmdRec = New SqlClient.SqlCommand(strRec, cnnBDOpe)
            cmdRec.Parameters.AddWithValue("@Cve", ParametroStr(strClaveRec))
            dapRec.SelectCommand = New SqlClient.SqlCommand(strRec, cnnBDOpe)
            darRec = cmdRec.ExecuteReader
            If darRec.HasRows = True Then
                If darRec.Read Then
                    Try
                        strDes = darRec.GetString(1).Trim
                    Catch Excep As System.Exception
                        strDes = ""
                    End Try
                    Try
                        strUni = darRec.GetString(2).Trim
                    Catch Excep As System.Exception
                        strUni = ""
                    End Try
                    Try
                        decUni = darRec.GetDecimal(11)
                        ' Prices in dollar mode are converted using the last decTca. For example,
                        ' 200 with a rate of 20 gives 10.
                        If radD.Checked = True Then
                            decUni = decUni / decTca
                        End If
                    Catch Excep As System.Exception
                        decUni = 0
                    End Try
                    bolExisteRec = True
                End If
            End If
        Catch Excep As System.Exception
            MessageBox.Show(Excep.Message.ToString)
        Finally
            cmdRec.Dispose()
            dapRec.Dispose()
            darRec.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
#End Region
#Region "Procedimiento que agrega partidas a la tabla cdx3 "
    ''' <summary>
    ''' Writes the item held in the work fields into davCdx. When bolNuevoCdx is True it appends a
    ''' row; otherwise it overwrites the grid's current row. Extended amount = quantity times unit
    ''' price, so 3 × 12.5 = 37.5, and with decIvaIns 16 the row's IVA is 6. Totals and the amount
    ''' in words are recalculated afterwards.
    ''' </summary>
    Private Sub Registra_EnGrid3()
        ' Refreshes decTca from the text box before any amounts are computed.
        Tipo_de_Cambio() '*** 20090226
        decExt = decCan * decUni
        If bolNuevoCdx = True Then '*** Agrega
            ' Unbound while the row is added: Mono's DataGrid, bound, fails on the new row and then ignores every row change.
            grdCdx.DataSource = Nothing
            Try
                Dim dvwFila As DataRowView
                dvwFila = davCdx.AddNew
                dvwFila.BeginEdit()
                dvwFila("aIns") = strClaveRec
                dvwFila("aTxt") = strDes.Trim
                dvwFila("aCan") = decCan
                dvwFila("aUco") = strUni.Trim 'unidad de captura insumo
                dvwFila("aUni") = decUni
                dvwFila("aExt") = decExt
                dvwFila("aIva") = decExt * decIvaIns / 100
                dvwFila.EndEdit()
            Catch Excep As System.Exception
                MessageBox.Show(Excep.Message.ToString)
            End Try
            ' Rebinds the grid so the added row is shown.
            grdCdx.DataSource = davCdx
        Else '*** Actualiza
            Try
                davCdx(grdCdx.CurrentRowIndex).Item("aIns") = strClaveIns.Trim
                davCdx(grdCdx.CurrentRowIndex).Item("aTxt") = strDes.Trim
                davCdx(grdCdx.CurrentRowIndex).Item("aCan") = decCan
                davCdx(grdCdx.CurrentRowIndex).Item("aUco") = strUni.Trim 'unidad de captura insumo
                davCdx(grdCdx.CurrentRowIndex).Item("aUni") = decUni
                davCdx(grdCdx.CurrentRowIndex).Item("aExt") = decExt
                davCdx(grdCdx.CurrentRowIndex).Item("aIva") = decExt * decIvaIns / 100
            Catch Excep As System.Exception
                MessageBox.Show(Excep.Message.ToString)
            End Try
        End If
        Calcula_total()
        Calcula_TotalExt()
        ' Resets to add mode, so the next call appends unless a caller sets bolNuevoCdx to False
        ' again.
        bolNuevoCdx = True
    End Sub
#End Region
#Region "Leet tblCdx"
    ''' <summary>
    ''' Replaces the contents of dasCdx with the vwMpp rows whose aCve equals strClaveConc, and
    ''' binds the grid to a fresh default view. Totals, the amount in words and the save/print
    ''' buttons are then recalculated, even if the load failed.
    ''' </summary>
    Private Sub Leer_Cdx()
        Try
            ' Clearing before Fill stops the rows of a previously loaded program from mixing with
            ' the new ones.
            dasCdx.Clear()
            Me.cnnBDOpeCdx.ConnectionString = modstrcnnBDOpe
            Me.cnnBDOpeCdx.Open()
            strCdx = "SELECT * FROM vwMpp WHERE aCve  = @Cve"
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDOpeCdx)
            dapCdx.SelectCommand.Parameters.AddWithValue("@Cve", ParametroStr(strClaveConc))
            dapCdx.Fill(dasCdx, "tblCdx")
            davCdx = New DataView()
            davCdx = dasCdx.Tables("tblCdx").DefaultView
            grdCdx.DataSource = davCdx
        Catch Excep As System.Exception
            MessageBox.Show(Excep.Message.ToString)
        Finally
            dapCdx.Dispose()
            Me.cnnBDOpeCdx.Close()
            Me.cnnBDOpeCdx.Dispose()
        End Try
        Calcula_total()
        Calcula_TotalExt()
        Activa_botones()
    End Sub
#End Region
#Region "Procedimiento para activar o desactivar grabar e imprimir"
    ''' <summary>
    ''' Enables save, print and the IVA amount only when the detail view has at least one row.
    ''' </summary>
    Private Sub Activa_botones()
        '*** activa o inactiva grabar e imprimir
        If davCdx.Count > 0 Then
            ActivarInactivar_Grabar(True)
        Else
            ActivarInactivar_Grabar(False)
        End If
    End Sub
#End Region
End Class
End Namespace
