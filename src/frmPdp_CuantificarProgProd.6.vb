' Supports a form that quantifies a production program and posts its quantified inputs to the
' cardex as a warehouse transfer. It builds RowFilter text and report parameters from the pickers
' and text boxes, totals the insumo view and turns the total into words, and loads the warehouse
' combo from the database. The quantify and register paths rely on shared state: davInsC must hold
' rows, strStaReg marks an already registered program, and characters 111 and 112 of modVecFac
' choose between confirmed and silent posting. Changing cmbAlm sets strCveAlm and txtAlm, which
' the cardex validation then reads, so the quantify loop changes the selection before each
' posting.
Imports System.Data.SqlClient
Namespace NormeZa
Partial Public Class frmPdp_CuantificarProgProd
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set False on entry to Registrar_EnCardex and True only at the end of the silent posting
    ''' branch; the quantify loop reads it to stop at the first warehouse that was not posted.
    ''' </summary>
    Private bolRegCardex As Boolean

    ''' <summary>
    ''' Builds strFiltro for a DataView RowFilter. The name clause matches anywhere in aNom, the
    ''' invoice clause is a prefix match on aFac, and the date clause bounds aFec inclusively at
    ''' both ends.
    ''' </summary>
    Private Sub Ejecuta_Filtro()
        strFilNombre = "(aNom LIKE '*" & Replace(EscapaLike(txtNombre.Text), "'", "''") & "*')"
        ' The argument always ends in "*", so PreparaStr never returns NULL here, and an empty
        ' invoice box still yields a quoted pattern.
        strFilFac = "(aFac LIKE " & PreparaStr(EscapaLike(txtFactura.Text) & "*") & ")"

        strFecha1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
        strFecha2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")
        strFilFecha = "(aFec >= " & PreparaStr(dtpFechaIni.Value.ToShortDateString) & " AND " _
                     & "aFec <= " & PreparaStr(dtpFechaFin.Value.ToShortDateString) & ")"

        strFiltro = ""
        If txtNombre.Text <> "" Then
            strFiltro = strFilNombre
        End If
        ' The name clause is optional, but strFiltro is never empty after the invoice step, so the
        ' result is either invoice AND date or name AND invoice AND date.
        If strFiltro = "" Then
            strFiltro = strFilFac
        Else
            strFiltro = strFiltro & " AND " & strFilFac
        End If
        If strFiltro = "" Then
            strFiltro = strFilFecha
        Else
            strFiltro = strFiltro & " AND " & strFilFecha
        End If

    End Sub

    ''' <summary>
    ''' Reads the earliest and latest OpePdp_Fec and uses them both as the allowed range of the two
    ''' pickers and as their default values. Each query falls back to today on its own, any other
    ''' error is ignored, and the connection is closed and disposed whatever happens.
    ''' </summary>
    Private Sub Limite_Fechas()
        Try
            cnnBDOpeFec.ConnectionString = modstrcnnBDOpe
            cnnBDOpeFec.Open()

            'Asigna rango de fechas y fechas por default
            strFec = "SELECT MIN(OpePdp_Fec) FROM OpePdp"
            cmdFec = New SqlCommand(strFec, cnnBDOpeFec)
            Try
                ' An exception from the query or from converting its result leaves today as the
                ' lower bound.
                datFecha1 = cmdFec.ExecuteScalar
            Catch exc As Exception
                datFecha1 = Today
            End Try

            strFec = "SELECT MAX(OpePdp_Fec) FROM OpePdp"
            cmdFec = New SqlCommand(strFec, cnnBDOpeFec)
            Try
                datFecha2 = cmdFec.ExecuteScalar
            Catch exc As Exception
                datFecha2 = Today
            End Try

            ' Both pickers get the same bounds, so start and end stay inside the stored range; the
            ' Text assignments then default them to its two ends.
            dtpFechaIni.MinDate = datFecha1
            dtpFechaIni.MaxDate = datFecha2
            dtpFechaFin.MinDate = datFecha1
            dtpFechaFin.MaxDate = datFecha2

            dtpFechaIni.Text = datFecha1.ToShortDateString
            dtpFechaFin.Text = datFecha2.ToShortDateString

        Catch exc As Exception

        Finally
            cnnBDOpeFec.Close()
            cnnBDOpeFec.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' These two routines only retitle the grid and the currency label; amounts are changed only by
    ''' Convierte_a_Dolares.
    ''' </summary>
    Private Sub Exhibe_Dolares()
        lblMon.Text = "Dólares"
        lblMon.ForeColor = Color.Green
        grdCdx.CaptionText = "Programa de Producción  en  Dólares"
        grdCdx.CaptionBackColor = Color.Green
    End Sub

    Private Sub Exhibe_Pesos()
        lblMon.Text = "Pesos"
        lblMon.ForeColor = Color.Blue
        grdCdx.CaptionText = "Programa de Producción  en  Pesos"
        grdCdx.CaptionBackColor = Color.Blue
    End Sub

    ''' <summary>
    ''' For each row in the current view of davCdxIns, divides the unit price aUni by the row's rate
    ''' aTca and recomputes aExt as aUni times aCan, editing the underlying rows in place. Each call
    ''' divides again. Example: aUni 200, aTca 20, aCan 3 gives aUni 10 and aExt 30.
    ''' </summary>
    Private Sub Convierte_a_Dolares()
        If davCdxIns.Count > 0 Then
            For intI = 0 To davCdxIns.Count - 1
                Try
                    dr1 = davCdxIns.Item(intI).Row
                    strClaveIns = dr1("aIns")
                    DecTipCam = dr1("aTca")
                    ' A rate of 0 or a fraction is clamped to 1, so the price stays unchanged
                    ' instead of failing or growing.
                    If DecTipCam < 1 Then DecTipCam = 1
                    dr1("aUni") = dr1("aUni") / DecTipCam
                    dr1("aExt") = dr1("aUni") * dr1("aCan")
                Catch ex As Exception
                    ' A failing row shows its message and the loop goes on with the next row.
                    MessageBox.Show(ex.Message.ToString)
                End Try
            Next
        End If
    End Sub

    ''' <summary>
    ''' Sums aCan times aUni over davCdxIns, adds decTotIva, rounds to two decimals, shows both
    ''' amounts and puts the total in words into modImptxt through claImpTxt. Example: rows 2 x 5.50
    ''' and 1 x 3.25 give subtotal 14.25; with IVA 2.28 the total is 16.53.
    ''' </summary>
    Private Sub Calcula_total()

        ' Count is turned into text and then back into a number through implicit conversion.
        intReg = davCdxIns.Count.ToString
        grdCdx.CurrentRowIndex = 0
        decTotSub = 0
        For intI = 1 To intReg
            ' Rows are read by the grid's CurrentRowIndex, so the grid must be bound to davCdxIns
            ' in the same order; each pass reads the current row and then moves the grid one row
            ' ahead.
            strClaveIns = davCdxIns.Item(grdCdx.CurrentRowIndex)("aIns")
            decTem = CDec(davCdxIns.Item(grdCdx.CurrentRowIndex)("aCan")) * CDec(davCdxIns.Item(grdCdx.CurrentRowIndex)("aUni"))
            decTotSub = decTotSub + decTem
            grdCdx.CurrentRowIndex = intI
        Next

        lblReg.Text = davCdxIns.Count.ToString
        If davCdxIns.Count > 0 Then

            lblSub.Text = Format(decTotSub, "#,##0.00").ToString

            decTotTot = decTotSub + decTotIva
            decTotTot = Decimal.Round(decTotTot, 2)
            lblTot.Text = Format(decTotTot, "#,##0.00").ToString

            ' Leaves the grid positioned on the last row.
            grdCdx.CurrentRowIndex = intReg - 1

        Else
            decTotTot = 0
            lblSub.Text = Format(decTotSub, "#,##0.00").ToString
            lblTot.Text = Format(decTotTot, "#,##0.00").ToString
        End If
        ' With no rows, the labels show zero and a total of zero is converted to text.
        claImpTxt.Clase_DblImporte = decTotTot
        ' The output string is cleared first, so modImptxt holds only what this conversion
        ' produced.
        claImpTxt.Clase_StrImporte = ""
        claImpTxt.Clase_ConvierteImporteAtexto()
        modImptxt = claImpTxt.Clase_StrImporte

    End Sub

    ''' <summary>
    ''' Clears the header fields, resets the picker range through Limite_Fechas and sets the posting
    ''' date to today, with the time dropped by the short-date round trip.
    ''' </summary>
    Private Sub Inicializar_Campos()

        txtFac.Text = ""
        txtPrv.Text = ""
        lblPrv.Text = ""
        lblSub.Text = ""
        txtIva.Text = ""
        lblTot.Text = ""
        lblReg.Text = ""
        dtpFec.Text = ""

        Limite_Fechas()

        dtpFecha.Value = CDate(Today.ToShortDateString())

    End Sub


    ''' <summary>
    ''' Message texts are indexed by error code 0 to 7, so MsgErr needs at least eight slots.
    ''' </summary>
    Private Sub Msg_Error()
        'errores
        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Sólo números"
        MsgErr(3) = "Sólo letras"
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Opción inválida"
        MsgErr(6) = "No existe la clave de ciudad"
        MsgErr(7) = "No existe la tabla de iva"
    End Sub

    ''' <summary>
    ''' Blank or whitespace-only input becomes the bare word NULL; any other input has each single
    ''' quote doubled, is trimmed and is wrapped in quotes. Example: " ab'c " becomes 'ab''c'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return ("NULL")
        Else
            strValor = Replace(strValor, "'", "''", 1, -1, CompareMethod.Binary)
            Return "'" + strValor.Trim + "'"
        End If
    End Function

    Private Sub Exhibe_mensaje()
        ' Only code 1 sets Respuesta; code 2 just warns, and any other value shows nothing.
        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Select
    End Sub

    ''' <summary>
    ''' The slots match the option numbers in Autoriza_Opciones; this routine assigns only slots 1
    ''' and 3.
    ''' </summary>
    Private Sub Carga_controles()
        ctrlMenu(1) = mnuAltIva
        ctrlMenu(3) = mnuAltPrv
    End Sub

    ''' <summary>
    ''' Maps each option number intJ to a character position intAut in modOpciones: 1 to 32, 2 to 3,
    ''' 3 to 33. Numbers above 3 up to intMaxOpc change nothing. Autoriza_opcion reads the shared
    ''' intJ and intAut, so both must be set before each call.
    ''' </summary>
    Private Sub Autoriza_Opciones()
        'captura es el numero de caracter a revisar en el vector de permisos
        For intJ = 1 To intMaxOpc
            Select Case intJ

                Case 1
                    intAut = 32
                    Autoriza_opcion()

                Case 2
                    intAut = 3
                    Autoriza_opcion()

                Case 3
                    intAut = 33
                    Autoriza_opcion()

                Case Else

            End Select
        Next intJ
    End Sub

    Private Sub Autoriza_opcion()
        ' Any exception, such as a slot with no control, is ignored and the menu is left as it
        ' was.
        Try
            ' Example: if character 32 of modOpciones is "1", ctrlMenu(1) is enabled; any other
            ' character disables it, and so does a string shorter than 32 because Mid then returns
            ' "".
            If Mid(modOpciones, intAut, 1) = "1" Then
                ctrlMenu(intJ).Enabled = True
            Else
                ctrlMenu(intJ).Enabled = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The amount converted to words is decTotTot, which callers set just before; lblCto.Text must
    ''' still parse as a number or CDec throws first. The currency code is fixed to "P".
    ''' </summary>
    Private Sub Calcula_TotalExt()
        claImpTxt.Clase_DblImporte = CDec(lblCto.Text)
        claImpTxt.Clase_DblImporte = decTotTot
        claImpTxt.Clase_StrImporte = ""
        claImpTxt.Clase_StrMoneda = "P"
        claImpTxt.Clase_ConvierteImporteAtexto()
        modImptxt = claImpTxt.Clase_StrImporte

    End Sub

    ''' <summary>
    ''' intMax must be set before this call; progress then advances one unit per step.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub

    ''' <summary>
    ''' Leer_Doc refreshes strStaReg, and a registered program stops here. With permission character
    ''' 112 set, one confirmation covers every warehouse: each combo selection fires
    ''' cmbAlm_SelectedIndexChanged, which sets strCveAlm and txtAlm, and then the program is
    ''' quantified and posted if any rows result. Without it, the program is only quantified for the
    ''' current selection.
    ''' </summary>
    Private Sub CuantificarToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CuantificarToolStripButton.Click

        Leer_Doc()
        If strStaReg = "1" Then
            MessageBox.Show("Ya fué registrado el traspaso de este Programa de Producción", "Aviso!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Beep()
            Exit Sub
        End If

        If Mid(modVecFac, 112, 1) = "1" Then
            Respuesta = MessageBox.Show("Confirmar registro en cardex, de insumos cuantificados:" & Chr(13) & _
                                        "Orden de Producción  " & txtFac.Text & "  del  " & dtpFec.Text.ToString & Chr(13) & Chr(13) & _
                                        "Fecha de registro de salida: " & dtpFecha.Value.ToShortDateString, _
                                        "Confirmar!" & strMsg, MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)

            If Respuesta = MsgBoxResult.Yes Then
                Dim bolFalloReg As Boolean = False
                For intAlm = 0 To davAlm.Count - 1
                    cmbAlm.SelectedIndex = intAlm + 1
                    Cuantifica_Pdp()
                    If davInsC.Count > 0 Then
                        Registrar_EnCardex()
                        ' The first warehouse that is not posted ends the loop and suppresses the
                        ' success message; warehouses already handled are not revisited.
                        If Not bolRegCardex Then
                            bolFalloReg = True
                            Exit For
                        End If
                    End If
                Next
                If Not bolFalloReg Then
                    Beep()
                    MessageBox.Show("Orden de Producción  " & txtFac.Text & "  del  " & dtpFec.Text.ToString & " Registrada" & Chr(13), "Orden registrada...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        Else
            Cuantifica_Pdp()
        End If
        cmbAlm.SelectedIndex = 0
        strCveAlm = ""
    End Sub

    ''' <summary>
    ''' Requires quantified rows, then sets module-level parameters (modRep, modDataView, modFiltros
    ''' and others) that frmPdp_ImpReportes reads while shown modally, and logs the activity through
    ''' Registra_seguridad. cmbRep picks the current program, every program in the filtered range,
    ''' or the quantified inputs in analysis unit or purchase unit, adjusted or not; any other index
    ''' prints nothing.
    ''' </summary>
    Private Sub ImprimirToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ImprimirToolStripButton.Click

        If davInsC.Count = 0 Then
            Beep()
            MessageBox.Show("Primero debe cuantificar", "No autorizado.", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor

        strFec1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd").ToString
        strFec2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd").ToString
        modFiltros = "Del " & dtpFechaIni.Value.ToShortDateString & " al " & dtpFechaFin.Value.ToShortDateString

        modDecIva = decTotIva
        modStaRei = "R"
        modClavePol = ""
        Select Case cmbRep.SelectedIndex
            Case 0
                modRep = 10
                ' Parses the formatted label back to a number; an empty label, as left by
                ' Inicializar_Campos, makes CDec throw.
                decTotTot = CDec(lblTot.Text)

                Calcula_TotalExt()
                modDataView = davCdxIns
                Dim frmX As New frmPdp_ImpReportes
                frmX.ShowDialog()

                strTipo = "R"
                strActividad = "Reporte: Reimprime Programa de Producción " & txtFac.Text & ", " & dtpFec.Text & ", " & txtPrv.Text & ", " & lblPrv.Text.Trim
                Registra_seguridad()

            Case 1
                modRep = 14
                strCdxDoc = "SELECT * FROM vwMpp  ORDER BY aFac"
                Leer_ProgsProd()
                ' The filter is built and applied after Leer_ProgsProd reloads davCdxDoc, so it
                ' acts on the fresh rows.
                Ejecuta_Filtro()
                davCdxDoc.RowFilter = strFiltro
                modStrFiltro = strFiltro

                modDataView = davCdxDoc
                Dim frmX As New frmPdp_ImpReportes
                frmX.ShowDialog()

                strTipo = "R"
                strActividad = "Reporte: Todos los Programa de Producción del " & strFec1 & " al " & strFec2
                Registra_seguridad()

            Case 2
                If chkCom.Checked = False Then
                    modRep = 11
                    modMsg = "EN UNIDAD DE ANALISIS"
                    decTotTot = CDec(lblCto.Text)
                    Calcula_TotalExt()
                    ' Only the analysis-unit report calls Asigna_InsCua before Carga_InsCua.
                    Asigna_InsCua()
                    Carga_InsCua()
                    modDataView = davInsCua
                    Dim frmX As New frmPdp_ImpReportes
                    frmX.ShowDialog()
                    strTipo = "R"
                    strActividad = "Reporte: Insumos cuantificados del Prog de Prod " & txtFac.Text & ", " & dtpFec.Text & ", " & txtPrv.Text & ", " & lblPrv.Text.Trim
                    Registra_seguridad()
                Else
                    ' Reports 13 and 15 differ only in modRep and modMsg, and they share the
                    ' activity log below.
                    If chkAju.Checked = False Then
                        modRep = 13
                        modMsg = "EN UNIDAD DE COMPRA"
                        decTotTot = CDec(lblCto.Text)
                        Calcula_TotalExt()
                        Carga_InsCua()
                        modDataView = davInsCua
                        Dim frmX As New frmPdp_ImpReportes
                        frmX.ShowDialog()
                    Else
                        modRep = 15
                        modMsg = "EN UNIDAD DE COMPRA AJUSTADO"
                        decTotTot = CDec(lblCto.Text)
                        Calcula_TotalExt()
                        Carga_InsCua()
                        modDataView = davInsCua
                        Dim frmX As New frmPdp_ImpReportes
                        frmX.ShowDialog()

                    End If
                    strTipo = "R"
                    strActividad = "Reporte: Insumos cuantificados del Prog de Prod " & txtFac.Text & ", " & dtpFec.Text & ", " & txtPrv.Text & ", " & lblPrv.Text.Trim
                    Registra_seguridad()

                End If

        End Select

    End Sub


    ''' <summary>
    ''' Uses the first three characters of the chosen item as the warehouse key, matching the "aCve
    ''' aDes" text built by Carga_ComboAlm. It filters davCdxIns by aAlm, or clears the filter for
    ''' item 0, and rebinds the grid only when rows remain. It also publishes the key in modAlmFil
    ''' and reloads the quantified grid.
    ''' </summary>
    Private Sub cmbAlm_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbAlm.SelectedIndexChanged
        Try
            strCveAlm = Mid(CStr(cmbAlm.SelectedItem), 1, 3)
        Catch ex As Exception
            strCveAlm = ""
        End Try

        grdCdx.DataSource = Nothing
        davCdxIns.RowFilter = ""
        If cmbAlm.SelectedIndex <> 0 Then
            davCdxIns.RowFilter = "aAlm = " & PreparaStr(strCveAlm)
        End If
        If davCdxIns.Count > 0 Then grdCdx.DataSource = davCdxIns

        modAlmFil = strCveAlm

        Inicia_GridC()

        Select Case cmbAlm.SelectedIndex
            Case 0
                txtAlm.Text = ""
            Case Else
                txtAlm.Text = Mid(CStr(cmbAlm.SelectedItem), 1, 3).ToString

        End Select

    End Sub

    Private Sub Inicia_GridC()
        ' Reloads the quantified-inputs view through Exhibe_InsC with aPdp fixed to '000000' each
        ' time the warehouse changes.
        strInsC = "SELECT * FROM vwInc " & _
                " WHERE aPdp = " & PreparaStr("000000")

        Exhibe_InsC()

    End Sub

    Private Sub Carga_ComboAlm()
        Exhibe_Alm()

        cmbAlm.Items.Clear()

        'Carga items a combo
        cmbAlm.Items.Add("       Todos")
        For intI = 0 To davAlm.Count - 1
            cmbAlm.Items.Add(davAlm.Item(intI)("aCve") & " " & davAlm.Item(intI)("aDes").Trim)
        Next
        cmbAlm.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Fills davAlm from vwAlm. On error a message is shown and davAlm keeps its earlier view; the
    ''' adapter, the dataset and the connection are disposed in every case.
    ''' </summary>
    Private Sub Exhibe_Alm()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strAlm = "SELECT * FROM vwAlm "
            dapAlm.SelectCommand = New SqlCommand(strAlm, cnnBDOpe)
            dasAlm = New DataSet

            dapAlm.Fill(dasAlm, "grdAlm")
            datAlm = dasAlm.Tables("grdAlm")

            If Not dasAlm Is Nothing Then
                davAlm = New DataView
                davAlm = dasAlm.Tables("grdAlm").DefaultView
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            dapAlm.Dispose()
            dasAlm.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()

        End Try
    End Sub

    Private Sub GuardarToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles GuardarToolStripButton.Click
        Registrar_EnCardex()
    End Sub

    ''' <summary>
    ''' Checks, in order: quantified rows exist, the posting month is not audited, the program is
    ''' not already registered (unless character 111 allows it), the origin warehouse exists with an
    ''' account when modStaCnx is "1", the destination likewise unless character 112 is set, and the
    ''' two warehouses differ. Then Grabar_Traspaso and Actualiza_Pdp run, silently under character
    ''' 112 or after confirmation. Any early exit leaves bolRegCardex False.
    ''' </summary>
    Private Sub Registrar_EnCardex()
        bolRegCardex = False

        If davInsC.Count = 0 Then
            Beep()
            MessageBox.Show("Primero debe cuantificar", "No autorizado.", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' The posting month selects a character of mMesAud; for a date in March, character 3 being
        ' "1" blocks posting.
        If Mid(mMesAud, dtpFecha.Value.Month, 1) = "1" Then
            Beep()
            MessageBox.Show("Mes auditado.  " & Chr(13) & "No se permite registrar movimientos.", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If Mid(modVecFac, 111, 1) <> "1" Then       'Si NO está permitido registrar directamente sin decirlo.
            If strStaReg = "1" Then
                MessageBox.Show("Ya fué registrado el traspaso de este Programa de Producción", "Aviso!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Beep()
                Exit Sub
            End If
        End If

        If davInsC.Count = 0 Then
            MessageBox.Show("No hay insumos cuantificados" & Chr(13) & "Cuantifique antes de registrar", "Aviso!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Beep()
            Exit Sub
        End If

        ' ----Válida almacen 1
        strNumAlm = txtAlm.Text
        ' Leer_Almacen reads strNumAlm and reports through bolExisteAlm and strCtaAlm.
        Leer_Almacen()
        If bolExisteAlm = False Then
            Me.ErrorProv.SetError(txtAlm, "Debe asignar un almacén")
            Beep()
            Exit Sub
        Else
            If modStaCnx = "1" Then     'Revisa si le asignaron cuenta contable
                If strCtaAlm = "" Then
                    Beep()
                    Me.ErrorProv.SetError(txtAlm, "El almacén  " & strNumAlm & "  no tiene asignada cuenta contable")
                    Exit Sub
                Else
                    Me.ErrorProv.SetError(txtAlm, "")
                End If
            End If
        End If
        Me.ErrorProv.SetError(txtAlm, "")

        If Mid(modVecFac, 112, 1) <> "1" Then       'Si NO está permitido registrar traspasos.

            ' ----Válida almacen 2
            strNumAlm = txtAld.Text
            Leer_Almacen()
            If bolExisteAlm = False Then
                Me.ErrorProv.SetError(txtAld, "Debe asignar un almacén")
                Beep()
                Exit Sub
            Else
                If modStaCnx = "1" Then     'Revisa si le asignaron cuenta contable
                    If strCtaAlm = "" Then
                        Beep()
                        Me.ErrorProv.SetError(txtAld, "El almacén  " & strNumAlm & "  no tiene asignada cuenta contable")
                        Exit Sub
                    Else
                        Me.ErrorProv.SetError(txtAld, "")
                    End If
                End If
            End If
        End If
        Me.ErrorProv.SetError(txtAld, "")

        ' ----Válida que no sean iguales los almacenes.
        If txtAlm.Text = txtAld.Text Then
            Me.ErrorProv.SetError(txtAld, "Deben ser almacenes distintos")
            Beep()
            Exit Sub
        Else
            Me.ErrorProv.SetError(txtAld, "")
        End If

        If chkAju.Checked = True Then
            strMsg = " - Cantidad Ajustada"
        Else
            strMsg = " - Cantidad Sin Ajustar"
        End If

        If Mid(modVecFac, 112, 1) = "1" Then        'Si está permitido registrar traspaso sin decirlo.

            Cursor.Current = Cursors.WaitCursor

            Grabar_Traspaso()
            ' Grabar_Traspaso reports success through bolFolioOk; on failure the program is not
            ' updated and bolRegCardex stays False, which ends the quantify loop.
            If Not bolFolioOk Then Exit Sub
            Actualiza_Pdp()
            bolRegCardex = True

            Cursor.Current = Cursors.Default

        Else

            Respuesta = MessageBox.Show("Confirmar registro en cardex, de insumos cuantificados:" & Chr(13) & _
                                        "Orden de Producción  " & txtFac.Text & "  del  " & dtpFec.Text.ToString & Chr(13) & Chr(13) & _
                                        "TRASPASO de Almacén: " & Chr(13) & _
                                        "Origen : " & txtAlm.Text & " " & lblAlm.Text.Trim & Chr(13) & _
                                        "Destino: " & txtAld.Text & " " & lblAld.Text.Trim & Chr(13) & _
                                        "Fecha de registro de traspaso: " & dtpFecha.Value.ToShortDateString, _
                                        "Confirmar!" & strMsg, MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)

            ' This confirmed branch does not set bolRegCardex; only the silent branch above does.
            If Respuesta = MsgBoxResult.Yes Then

                Cursor.Current = Cursors.WaitCursor

                Grabar_Traspaso()
                If Not bolFolioOk Then Exit Sub
                Actualiza_Pdp()

                Cursor.Current = Cursors.Default
                MessageBox.Show("Orden de Producción  " & txtFac.Text & "  del  " & dtpFec.Text.ToString & " Registrada" & Chr(13), "Orden registrada...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub

End Class
End Namespace
