Namespace NormeZa
''' <summary>
''' Consultar documentos: the inventory documents (OpeDoc) that registering a production programme
''' writes, the "P" exit and the "G" entry of each transfer, with their movements (vwMov).
''' Reprints the selected one (report 94 for "P", 95 for "G") and prints the movements of all the
''' documents in the filter (report 14).
''' </summary>
Partial Public Class frmPdp_ConsultarDocs

    ''' <summary>
    ''' Turns the reprint's total into words for the report.
    ''' </summary>
    Private claImpTxt As New claseImporteAtexto
    ''' <summary>
    ''' davDoc holds the documents, davCdx the movements of the current one, and davCdxDoc the
    ''' movements of all documents joined with their headers for report 14.
    ''' </summary>
    Private davDoc As New DataView
    Private davCdx As New DataView
    Private davCdxDoc As New DataView
    ''' <summary>
    ''' strClave is the current document's key, empty when there is none; strFiltro is the RowFilter
    ''' from Ejecuta_Filtro, shared by davDoc and davCdxDoc.
    ''' </summary>
    Private strClave, strFiltro As String

    Private Function Columna(ByVal strMapa As String, ByVal strTitulo As String, ByVal intAncho As Integer, Optional ByVal strFormato As String = "") As DataGridColumnStyle
        Return New DataGridTextBoxColumnNoActiveCell With {.MappingName = strMapa, .HeaderText = strTitulo, .Width = intAncho, .Format = strFormato}
    End Function

    Private Function Consulta(ByVal strSql As String, ByVal strTabla As String, Optional ByVal strCve As String = "") As DataView
        Using cnnBDOpe As New SqlConnection(modstrcnnBDOpe)
            Dim dapDoc As New SqlDataAdapter(strSql, cnnBDOpe)
            dapDoc.SelectCommand.Parameters.AddWithValue("@Cve", strCve)
            Dim datTabla As New DataTable(strTabla)
            dapDoc.Fill(datTabla)
            Return datTabla.DefaultView
        End Using
    End Function

    Private Sub frmPdp_ConsultarDocs_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblNomMes.Text = modNomMes
        ' modLoad stays 0 while the pickers are set, so Filtro_Cambia ignores their ValueChanged
        ' before davDoc is loaded.
        modLoad = 0
        Limite_Fechas()
        modLoad = 1
        ' The aliases aFac, aNom and aFec are the columns that Ejecuta_Filtro tests.
        davDoc = Consulta("SELECT OpeDoc_Cve AS aCve, OpeDoc_Tip AS aTip, OpeDoc_Fac AS aFac, OpeDoc_Nom AS aNom, OpeDoc_Alo AS aAlo, " & _
                          "OpeDoc_Ald AS aAld, OpeDoc_Fec AS aFec, OpeDoc_Mon AS aMon, OpeDoc_Iva AS aIva, OpeDoc_Pol AS aPol " & _
                          "FROM OpeDoc ORDER BY OpeDoc_Cve", "tabDoc")
        Procesa_grid()
        ' Runs after the filter, so the movements follow the current listed document.
        Exhibe_Doc()

        Dim ClaseResize As New claseResizeForm
        ClaseResize.ResizeForm(Me, mWidht, mHeight)
        ' mGrd is pointed at each grid in turn for ResizeGrid.
        mGrd = grdDoc
        ClaseResize.ResizeGrid()
        mGrd = grdCdx
        ClaseResize.ResizeGrid()
        Me.CenterToScreen()
        Dim classierra As New claseLogoSierra
        classierra.clase_ExhibeLogo()
        Try
            Me.PicLogo.Image = classierra.clase_picLogo1c
            Me.Icon = classierra.clase_icon
        Catch ex As Exception
        End Try
        txtNombre.Focus()
    End Sub

    Private Sub Limite_Fechas()
        Dim datFecha1, datFecha2 As DateTime
        Try
            ' On an empty table MIN and MAX give NULL and CDate fails, so both limits fall back to
            ' today.
            datFecha1 = CDate(Consulta("SELECT MIN(OpeDoc_Fec) FROM OpeDoc", "tabFec")(0)(0))
            datFecha2 = CDate(Consulta("SELECT MAX(OpeDoc_Fec) FROM OpeDoc", "tabFec")(0)(0))
        Catch ex As Exception
            datFecha1 = Today
            datFecha2 = Today
        End Try
        ' The pickers only allow the span of existing documents, and both start at its ends.
        dtpFechaIni.MinDate = datFecha1
        dtpFechaIni.MaxDate = datFecha2
        dtpFechaFin.MinDate = datFecha1
        dtpFechaFin.MaxDate = datFecha2
        dtpFechaIni.Value = datFecha1
        dtpFechaFin.Value = datFecha2
    End Sub

    ''' <summary>
    ''' One handler for all four filter controls.
    ''' </summary>
    Private Sub Filtro_Cambia(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged, txtFactura.TextChanged, dtpFechaIni.ValueChanged, dtpFechaFin.ValueChanged
        If modLoad = 1 Then
            Procesa_grid()
            Exhibe_Doc()
        End If
    End Sub

    Private Sub grdDoc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDoc.Click
        If grdDoc.CurrentRowIndex <> -1 Then
            Exhibe_Doc()
            grdDoc.Select(grdDoc.CurrentRowIndex)
        End If
    End Sub

    Private Sub Procesa_grid()
        Ejecuta_Filtro()
        davDoc.RowFilter = strFiltro
        grdDoc.DataSource = Nothing : If davDoc.Count > 0 Then grdDoc.DataSource = davDoc
        ' Kept in modStrFiltro for use outside this form.
        modStrFiltro = strFiltro
    End Sub

    Private Sub Ejecuta_Filtro()
        ' With invoice A1 and no name this gives (aFac LIKE 'A1*') AND (aFec >= start AND aFec <=
        ' end); the dates are ToShortDateString text, so their format follows the current culture.
        strFiltro = "(aFac LIKE '" & Replace(EscapaLike(txtFactura.Text), "'", "''") & "*') AND " & _
                    "(aFec >= '" & dtpFechaIni.Value.ToShortDateString & "' AND aFec <= '" & dtpFechaFin.Value.ToShortDateString & "')"
        If txtNombre.Text <> "" Then
            ' The name test is prepended only when a name is typed, and it matches anywhere in the
            ' name.
            strFiltro = "(aNom LIKE '*" & Replace(EscapaLike(txtNombre.Text), "'", "''") & "*') AND " & strFiltro
        End If
    End Sub

    ''' <summary>Shows the movements of the document under the cursor; with none, an empty list.</summary>
    Private Sub Exhibe_Doc()
        strClave = ""
        ' Guards the index, so with no current row or an emptied filter, strClave stays empty.
        If grdDoc.CurrentRowIndex >= 0 AndAlso grdDoc.CurrentRowIndex < davDoc.Count Then
            strClave = davDoc(grdDoc.CurrentRowIndex)("aCve").ToString.Trim
        End If
        davCdx = Consulta("SELECT * FROM vwMov WHERE aCve = @Cve", "tblCdx", strClave)
        grdCdx.DataSource = davCdx
        lblReg.Text = davCdx.Count.ToString
        ' Compute gives DBNull when there are no movements, which is shown as 0.00.
        Dim objTot As Object = davCdx.Table.Compute("SUM(aExt)", "")
        lblTot.Text = Format(If(IsDBNull(objTot), 0D, CDec(objTot)), "#,##0.00")
    End Sub

    Private Function Hay_Documentos() As Boolean
        If davDoc.Count = 0 Then
            Beep()
            MessageBox.Show("No hay documentos", "Aviso!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        Return davDoc.Count > 0
    End Function

    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        ' Needs both a listed document and a current key.
        If Not Hay_Documentos() OrElse strClave = "" Then Exit Sub
        Cursor.Current = Cursors.WaitCursor
        ' The current row of the filtered view is the document shown.
        Dim drvDoc As DataRowView = davDoc(grdDoc.CurrentRowIndex)
        ' aTip P prints report 94; any other type prints report 95.
        modRep = If(CStr(drvDoc("aTip")) = "P", 94, 95)
        ' aMon 1 means dollars; anything else means pesos.
        modMoneda = If(drvDoc("aMon").ToString = "1", "DOLARES", "PESOS")
        modDecIva = CDec(drvDoc("aIva"))
        modAlo = drvDoc("aAlo").ToString.Trim
        modAloDes = ""
        ' Warehouse name looked up by aAlo; it stays empty when the key isn't found.
        Dim davAlm As DataView = Consulta("SELECT OpeAlm_Nom FROM OpeAlm WHERE OpeAlm_Clave = @Cve", "tabAlm", modAlo)
        If davAlm.Count > 0 Then modAloDes = davAlm(0)(0).ToString.Trim
        modMsgTra = drvDoc("aNom").ToString.Trim
        modFol = drvDoc("aFac").ToString.Trim
        modClavePol = drvDoc("aPol").ToString.Trim
        modStaRei = "R"
        ' The total is read back from the label: 1,250.00 shown with aIva 200 gives 1450 to turn
        ' into words.
        claImpTxt.Clase_DblImporte = CDec(lblTot.Text) + modDecIva
        claImpTxt.Clase_StrImporte = ""
        ' P or D tells the converter the currency.
        claImpTxt.Clase_StrMoneda = If(modMoneda = "PESOS", "P", "D")
        claImpTxt.Clase_ConvierteImporteAtexto()
        modImptxt = claImpTxt.Clase_StrImporte
        modDataView = davCdx
        Dim ImprimeReporte As New frmPdp_ImpReportes
        ImprimeReporte.ShowDialog()
        Cursor.Current = Cursors.Default
        ' The reprint is logged through Registra_seguridad with type R.
        strTipo = "R"
        strActividad = "Reporte: Reimprime documento " & drvDoc("aTip").ToString & " " & modFol & ", " & modMsgTra
        Registra_seguridad()
    End Sub

    Private Sub ImprimirTodosToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirTodosToolStripButton.Click
        If Not Hay_Documentos() Then Exit Sub
        Cursor.Current = Cursors.WaitCursor
        ' The date span printed with the report.
        modFiltros = "Del " & dtpFechaIni.Value.ToShortDateString & " al " & dtpFechaFin.Value.ToShortDateString
        modRep = 14
        ' Every movement with its document's invoice, name and date, so the same filter can drop
        ' those outside it.
        davCdxDoc = Consulta("SELECT vwMov.*, OpeDoc.OpeDoc_Fac AS aFac, OpeDoc.OpeDoc_Nom AS aNom, OpeDoc.OpeDoc_Fec AS aFec " & _
                             "FROM vwMov INNER JOIN OpeDoc ON vwMov.aCve = OpeDoc.OpeDoc_Cve ORDER BY aFac, aCve", "tabCdxDoc")
        Ejecuta_Filtro()
        davCdxDoc.RowFilter = strFiltro
        modDataView = davCdxDoc
        Dim ImprimeReporte As New frmPdp_ImpReportes
        ImprimeReporte.ShowDialog()
        Cursor.Current = Cursors.Default
        strTipo = "R"
        ' Logged like the reprint, with the date span.
        strActividad = "Reporte: Documentos " & modFiltros
        Registra_seguridad()
    End Sub
End Class
End Namespace
