' Builds and saves a transfer of production-program rows between two warehouses, and supplies the
' form's helpers for loading lookup data, filtering the document grid, converting prices and
' showing totals. Carga_Receta and Carga_Basico each open their own connection, run a SELECT on
' vwCdx keyed by a class-level key string, fill a DataSet and expose its DefaultView through a
' shared field; Carga_RegsProgProd does the same on vwMpp for strClavePdp. Grabar_Traspaso drives
' saving: it takes a folio, loads line rows, writes a header through Registrar_Documento and the
' lines through Grabar_Cdx, then repeats this in the reverse direction unless a flag in modVecFac
' says otherwise. The writers share the bolGrabacionOk flag, so the caller stops at the first
' failed step. SQL text is mostly built by concatenation, with every value passed through
' PreparaStr.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient

Namespace NormeZa
Partial Public Class frmPdp_ManRegCdx
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Success flag shared by Registrar_Documento and Grabar_Cdx; each sets it True on entry and
    ''' False on failure, and Grabar_Traspaso checks it after each call.
    ''' </summary>
    Private bolGrabacionOk As Boolean

#Region " Carga_Existencia "

    ''' <summary>
    ''' For each row of tabDoc, sums aExt over the vwMpp rows with the same aCve, then writes that
    ''' sum to aSub and the sum plus the row's aIva to aTot. The loop count comes from the view
    ''' davDoc, but rows are taken from the table by position, so with a filter active the first
    ''' davDoc.Count rows of tabDoc are the ones processed.
    ''' </summary>
    Private Sub Carga_Subtotal()

        'Calcula el subtotal para cada Cdx

        If davDoc.Count > 0 Then

            ' One connection serves every per-row SUM command; it is closed and disposed only
            ' after the loop ends.
            cnnBDOpeCdxIns.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdxIns.Open()

            For intI = 0 To davDoc.Count - 1
                Try
                    'cargamos valores de la fila
                    dr1 = dasDoc.Tables("tabDoc").Rows(intI)
                    ' Any error on a single row is reported here, so that row keeps its previous
                    ' aSub and aTot and the loop goes on.
                    Try
                        ' strClavePdp is class-level, so after the loop it holds the key of the
                        ' last row processed, which is the key Carga_RegsProgProd reads.
                        strClavePdp = dr1("aCve")
                        '--------------------------------------------------- CARGA SUBTOTAL

                        'asigna valores a los objetos
                        strSum = "SELECT SUM(aExt) FROM vwMpp WHERE aCve = " & PreparaStr(strClavePdp)
                        cmdSum = New SqlCommand(strSum, cnnBDOpeCdxIns)
                        Try
                            ' Any failure of the query, or of storing its result, sets decSub to
                            ' 0, so that row gets aSub 0 and aTot equal to its aIva.
                            decSub = cmdSum.ExecuteScalar
                        Catch exc As Exception
                            decSub = 0
                        End Try
                        'asignamos valores de los procedimientos almacenados a los objetos que son de la tabla

                        dr1("aTot") = decSub + dr1("aIva")
                        dr1("aSub") = decSub

                    Catch exc As Exception
                        MessageBox.Show(exc.Message.ToString)
                    End Try
                Catch exc As Exception
                    MessageBox.Show(exc.Message.ToString)
                End Try
            Next intI

            cnnBDOpeCdxIns.Close()
            cnnBDOpeCdxIns.Dispose()

        End If
    End Sub

#End Region

#Region " Carga_RegsProgProd"

    ''' <summary>
    ''' Loads every vwMpp row for strClavePdp into tabCdxIns and exposes it as davCdxIns, the data
    ''' read by Convierte_a_Dolares and Calcula_total. cnnBDOpeCdxIns is not opened here;
    ''' SqlDataAdapter.Fill opens a closed connection for the call and closes it again, but the
    ''' connection still needs a connection string.
    ''' </summary>
    Private Sub Carga_RegsProgProd()
        Try

            ' A blank key becomes the unquoted NULL, and "aCve = NULL" matches no rows under the
            ' default ANSI_NULLS setting, so the result is an empty table rather than an error.
            strCdxIns = "SELECT * FROM vwMpp WHERE aCve = " & PreparaStr(strClavePdp)

            dapCdxIns.SelectCommand = New SqlClient.SqlCommand(strCdxIns, cnnBDOpeCdxIns)
            dasCdxIns = New DataSet
            dapCdxIns.Fill(dasCdxIns, "tabCdxIns")
            datCdxIns = dasCdxIns.Tables("tabCdxIns")

            If Not dasCdxIns Is Nothing Then
                davCdxIns = New DataView
                davCdxIns = dasCdxIns.Tables("tabCdxIns").DefaultView
            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Later routines still read dasCdxIns and davCdxIns, so they depend on these Dispose
            ' calls leaving the filled table in place.
            dapCdxIns.Dispose()
            dasCdxIns.Dispose()


        End Try

    End Sub

#End Region

#Region " Carga_Receta "

    ''' <summary>
    ''' Loads the vwCdx rows for strClaveRec into tabInsRec and davInsRec. The connection is opened
    ''' here and closed in Finally, whether or not the fill succeeded.
    ''' </summary>
    Private Sub Carga_Receta()
        Try

            cnnBDOpeInsRec.ConnectionString = modstrcnnBDOpe
            cnnBDOpeInsRec.Open()

            strInsRec = "SELECT * FROM vwCdx WHERE aCve = " & PreparaStr(strClaveRec)

            dapInsRec.SelectCommand = New SqlClient.SqlCommand(strInsRec, cnnBDOpeInsRec)
            dasInsRec = New DataSet
            dapInsRec.Fill(dasInsRec, "tabInsRec")
            datInsRec = dasInsRec.Tables("tabInsRec")

            If Not dasInsRec Is Nothing Then
                davInsRec = New DataView
                davInsRec = dasInsRec.Tables("tabInsRec").DefaultView
            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapInsRec.Dispose()
            dasInsRec.Dispose()
            cnnBDOpeInsRec.Close()
            cnnBDOpeInsRec.Dispose()
        End Try

    End Sub

#End Region

#Region " Carga_Basico "

    ''' <summary>
    ''' Same pattern as Carga_Receta, but keyed by strClaveBas and filling tabInsBas and davInsBas
    ''' on its own connection.
    ''' </summary>
    Private Sub Carga_Basico()
        Try

            cnnBDOpeInsBas.ConnectionString = modstrcnnBDOpe
            cnnBDOpeInsBas.Open()

            strInsBas = "SELECT * FROM vwCdx WHERE aCve = " & PreparaStr(strClaveBas)

            dapInsBas.SelectCommand = New SqlClient.SqlCommand(strInsBas, cnnBDOpeInsBas)
            dasInsBas = New DataSet
            dapInsBas.Fill(dasInsBas, "tabInsBas")
            datInsBas = dasInsBas.Tables("tabInsBas")

            If Not dasInsBas Is Nothing Then
                davInsBas = New DataView
                davInsBas = dasInsBas.Tables("tabInsBas").DefaultView
            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapInsBas.Dispose()
            dasInsBas.Dispose()
            cnnBDOpeInsBas.Close()
            cnnBDOpeInsBas.Dispose()
        End Try

    End Sub

#End Region

#Region " Procesa_grid "

    ''' <summary>
    ''' The grid is unbound first and rebound only when the filtered view has rows, so an empty
    ''' result leaves grdDoc with no data source. modStrFiltro keeps the last filter applied, for
    ''' use outside this routine.
    ''' </summary>
    Private Sub Procesa_grid()

        Ejecuta_Filtro()    'cargamos filtro

        '--------------------------------------------------- APLICA EL FILTRO

        davDoc.RowFilter = strFiltro
        grdDoc.DataSource = Nothing : If davDoc.Count > 0 Then grdDoc.DataSource = davDoc

        modStrFiltro = strFiltro

    End Sub
#End Region

#Region " Ejecuta_Filtro "

    ''' <summary>
    ''' Builds a DataView RowFilter expression from the name box, the invoice box and the two date
    ''' pickers. The name condition is added only when txtNombre has text, but the invoice and date
    ''' conditions are always included.
    ''' </summary>
    Private Sub Ejecuta_Filtro()

        '---------------------------------------------------filtro por la clave
        strFilNombre = "(aNom LIKE '*" & Replace(EscapaLike(txtNombre.Text), "'", "''") & "*')"

        '---------------------------------------------------filtro por la factura

        strFilFac = "(aFac LIKE " & PreparaStr(EscapaLike(txtFactura.Text) & "*") & ")"

        '---------------------------------------------------filtro por la fecha
        strFecha1 = CStr(Format(dtpFechaIni.Value.Date, "yyyyMMdd"))

        '---------------------------------------------------filtro por la fecha
        strFecha2 = CStr(Format(dtpFechaFin.Value.Date, "yyyyMMdd"))

        '---------------------------------------------------  filtro por la fecha
        strFilFecha = "(aFec >= " & PreparaStr(dtpFechaIni.Value.ToShortDateString) & _
                      " AND aFec <= " & PreparaStr(dtpFechaFin.Value.ToShortDateString) & ")"

        '--------------------------------------------------- INICIALIZAMOS EL STRING DEL FILTRO
        strFiltro = ""

        '--------------------------------------------------- ASIGNAMOS EL FILTRO DEL NOMBRE
        If txtNombre.Text <> "" Then strFiltro = strFilNombre

        ' strFilFac is always appended, so this test only decides whether a joining " AND " is
        ' needed. The finished filter is either name AND invoice AND date, or invoice AND date.
        If strFiltro = "" Then
            strFiltro = strFilFac

        Else
            strFiltro = strFiltro & " AND " & strFilFac
        End If

        ' By this point strFiltro is never empty, so the date condition is always joined with AND.
        If strFiltro = "" Then
            strFiltro = strFilFecha
        Else
            strFiltro = strFiltro & " AND " & strFilFecha
        End If

    End Sub

#End Region

#Region " Limite_Fechas"

    ''' <summary>
    ''' Reads the earliest and latest OpePdp_Fec and sets them as the range of both pickers. It then
    ''' puts the start picker on the earliest date and the end picker on the latest. MinDate is set
    ''' before MaxDate, so a new minimum above a picker's current MaxDate raises an exception. The
    ''' empty outer Catch then silently skips the remaining assignments.
    ''' </summary>
    Private Sub Limite_Fechas()

        Try
            cnnBDOpeFec.ConnectionString = modstrcnnBDOpe
            cnnBDOpeFec.Open()

            'determinamos la mínima fecha
            strFec = "SELECT MIN(OpePdp_Fec) FROM OpePdp"
            cmdFec = New SqlCommand(strFec, cnnBDOpeFec)

            Try
                ' Any failure of the query, or of storing its result (for example on an empty
                ' table), falls back to Today for that bound.
                datFecha1 = cmdFec.ExecuteScalar
            Catch exc As Exception
                datFecha1 = Today
            End Try

            'determinamos la máxima fecha
            strFec = "SELECT MAX(OpePdp_Fec) FROM OpePdp"
            cmdFec = New SqlCommand(strFec, cnnBDOpeFec)

            Try
                datFecha2 = cmdFec.ExecuteScalar
            Catch exc As Exception
                datFecha2 = Today
            End Try

            'asignamos las fechas límite a la escala de tiempo
            dtpFechaIni.MinDate = datFecha1
            dtpFechaIni.MaxDate = datFecha2

            dtpFechaFin.MinDate = datFecha1
            dtpFechaFin.MaxDate = datFecha2

            'asignamos las fechas límite al DateTimePicker
            dtpFechaIni.Text = datFecha1.ToShortDateString
            dtpFechaFin.Text = datFecha2.ToShortDateString

        Catch exc As Exception

        Finally
            cnnBDOpeFec.Close()
            cnnBDOpeFec.Dispose()
        End Try

    End Sub

#End Region

#Region " Exhibe_Dolares "

    ''' <summary>
    ''' Changes only the currency label and the grdCdx caption and colour; amounts are converted
    ''' separately by Convierte_a_Dolares.
    ''' </summary>
    Private Sub Exhibe_Dolares()
        lblMon.Text = "Dólares"
        lblMon.ForeColor = Color.Green
        grdCdx.CaptionText = "Programa de Producción  en  Dólares"
        grdCdx.CaptionBackColor = Color.Green
    End Sub

#End Region

#Region "Exhibe_Pesos"
    ''' <summary>
    ''' Counterpart of Exhibe_Dolares; it resets the label and caption to pesos without touching any
    ''' values.
    ''' </summary>
    Private Sub Exhibe_Pesos()
        lblMon.Text = "Pesos"
        lblMon.ForeColor = Color.Blue
        grdCdx.CaptionText = "Programa de Producción  en  Pesos"
        grdCdx.CaptionBackColor = Color.Blue
    End Sub
#End Region

#Region " Convierte_a_Dolares"
    ''' <summary>
    ''' Converts each tabCdxIns row in place. It divides aUni by the row's aTca and recomputes aExt
    ''' as aUni times aCan. Example: aUni 200, aTca 20 and aCan 3 become aUni 10 and aExt 30.
    ''' Calling it a second time on the same rows divides again, so it belongs right after a fresh
    ''' Carga_RegsProgProd.
    ''' </summary>
    Private Sub Convierte_a_Dolares()

        If davCdxIns.Count > 0 Then

            For intI = 0 To davCdxIns.Count - 1
                Try
                    'cargamos valores de la fila
                    dr1 = dasCdxIns.Tables("tabCdxIns").Rows(intI)

                    strClaveIns = dr1.Item("aIns")   'Clave del insumo

                    'Cambiamos los costos (precio, iva, commision, etc.)

                    If IsDBNull(dr1("aTca")) Then
                        DecTipCam = 1
                    Else
                        DecTipCam = dr1("aTca")
                    End If

                    ' A null or sub-1 rate becomes 1, which leaves aUni unchanged and rules out
                    ' division by zero or by a fraction.
                    If DecTipCam < 1 Then DecTipCam = 1

                    dr1("aUni") = dr1("aUni") / DecTipCam
                    dr1("aExt") = dr1("aUni") * dr1("aCan")

                Catch exc As Exception
                    MessageBox.Show(exc.Message.ToString)
                End Try

            Next intI

        End If

    End Sub
#End Region

#Region " Calcula_total "

    ''' <summary>
    ''' Adds aCan times aUni over davCdxIns by moving grdCdx's current row from 0 upward and reading
    ''' the view at that index, so it assumes the grid rows are in the same order as the view. It
    ''' adds decTotIva, which is set elsewhere, rounds to 2 decimals, and shows the results.
    ''' Example: rows 2 × 10.50 and 1 × 5.25 give 26.25; with decTotIva 4.20 the total is 30.45.
    ''' </summary>
    Private Sub Calcula_total()

        ' The count goes to text and back to intReg by implicit conversion; with zero rows the
        ' loop 1 To 0 does not run and both totals stay 0.
        intReg = davCdxIns.Count.ToString

        'inicializa totales

        grdCdx.CurrentRowIndex = 0
        decTotSub = 0
        decTotTot = 0

        For intI = 1 To intReg
            strClaveIns = davCdxIns(grdCdx.CurrentRowIndex)("aIns")
            decTem = CDec(davCdxIns(grdCdx.CurrentRowIndex)("aCan")) * CDec(davCdxIns(grdCdx.CurrentRowIndex)("aUni"))
            decTotSub = decTotSub + decTem                              'acumula el total
            ' Moves the cursor on for the next read. After the last pass it holds intReg, and the
            ' block below sets it back to intReg - 1.
            grdCdx.CurrentRowIndex = intI
        Next intI
        '---------------------------------------------------
        lblReg.Text = davCdxIns.Count.ToString

        'Si hay registros encontrados
        If davCdxIns.Count > 0 Then
            'Calculamos los totales
            lblSub.Text = CStr(Format(decTotSub, "#,##0.00")).ToString
            decTotTot = decTotSub + decTotIva
            decTotTot = Math.Round(decTotTot, 2)
            lblTot.Text = CStr(Format(decTotTot, "#,##0.00")).ToString
            'regresamos a la posición del contador
            grdCdx.CurrentRowIndex = intReg - 1
        End If

        'Convetimos la cantidad con letra

        claImpTxt.Clase_DblImporte = decTotTot  'Importe en número
        ' The output is cleared before each conversion, so modImptxt receives whatever the class
        ' leaves in Clase_StrImporte for this total.
        claImpTxt.Clase_StrImporte = ""     'Limpiamos la variable
        claImpTxt.Clase_ConvierteImporteAtexto() 'Importe con letra
        modImptxt = claImpTxt.Clase_StrImporte

    End Sub

#End Region

#Region " Inicializar_Campos "

    ''' <summary>
    ''' Blanks the header fields, then calls Limite_Fechas, which opens its own connection, to reset
    ''' the picker ranges. Assigning ToShortDateString to a Date converts through the current
    ''' culture in both directions.
    ''' </summary>
    Private Sub Inicializar_Campos()

        lblAlm.Text = ""
        lblAld.Text = ""
        txtFac.Text = ""
        txtPrv.Text = ""
        lblPrv.Text = ""
        lblSub.Text = ""
        txtIva.Text = ""
        lblTot.Text = ""
        lblReg.Text = ""
        dtpFec.Text = ""    'inicializamos fecha principal vacía
        Limite_Fechas()     'Asignamos los límites de las fechas
        dtpFecha.Value = Today.ToShortDateString    'Fecha default automática

    End Sub

#End Region

#Region " Msg_Error "

    ''' <summary>
    ''' Fills MsgErr slots 0 to 7, so the array must have at least eight elements before this runs.
    ''' </summary>
    Private Sub Msg_Error()
        'inicializar variable de error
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

#Region " PreparaStr "
    ''' <summary>
    ''' Turns a value into a SQL literal. A blank or whitespace-only value becomes an unquoted NULL;
    ''' otherwise single quotes are doubled, the value is trimmed and then quoted, so " a'b "
    ''' becomes 'a''b'. Numeric arguments are converted to text implicitly, so 0 becomes '0' and
    ''' decimals use the current culture's format. Passing Nothing raises an exception at Trim.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        'Acondiciona que en la base no guarde nulos
        If strValor.Trim = "" Then
            Return "NULL"
        End If
        'Debido a que una comilla sencilla en SQL significa el fin de una cadena caracteres,
        'se requiere sustituir la comilla sencilla por un comilla comilla.
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'" 'Asigna ahora la comilla sencilla a la cadena de caracteres quitando espacios a izq y derecha
    End Function
#End Region

#Region " Exhibe_mensaje "

    ''' <summary>
    ''' Value 1 asks for confirmation and stores the answer in Respuesta; value 2 only informs. Any
    ''' other value shows nothing and leaves Respuesta as it was.
    ''' </summary>
    Private Sub Exhibe_mensaje()

        Select Case intMensaje
            Case 1  'baja
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)

            Case 2  'baja de registro relacionado, es inválido
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Warning)

        End Select
    End Sub
#End Region

#Region "Autoriza_opcion"
    ''' <summary>
    ''' Enables ctrlMenu(intJ) only when the character at 1-based position intAut of modOpciones is
    ''' "1". Any other character, or a position past the end of the string (where Mid returns an
    ''' empty string), disables it. The caller must set intAut and intJ first.
    ''' </summary>
    Private Sub Autoriza_opcion()
        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If
    End Sub
#End Region

#Region " Calcula_TotalExt() "

    Private Sub Calcula_TotalExt()
        'para convertir el total a Letra
        'Cambiamos a letra la cantidad decimal
        claImpTxt.Clase_DblImporte = CDec(lblCto.Text)    'Cargamos la cantidad decimal
        ' This replaces the value loaded from lblCto, so the words describe decTotTot; lblCto must
        ' still hold a number, because the CDec above runs first.
        claImpTxt.Clase_DblImporte = decTotTot      'Cargamos la cantidad decimal
        claImpTxt.Clase_StrImporte = ""             'Limpiamos la variable
        claImpTxt.Clase_StrMoneda = "P"
        claImpTxt.Clase_ConvierteImporteAtexto()    'convertimos a número
        modImptxt = claImpTxt.Clase_StrImporte      'Arma la cadena de caracteres

    End Sub

#End Region

#Region " Parametros_ProgressBar "

    ''' <summary>
    ''' Prepares PBar1 for intMax steps of 1 starting at 0, so intMax must be set before this call.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub

#End Region

#Region " Grabar_Traspaso()  "

    ''' <summary>
    ''' Writes the inbound document (type P) from txtAlm to txtAld and then, unless disabled, the
    ''' outbound document (type G) with the warehouses swapped. Both use the same folio. intTip
    ''' tells Grabar_Cdx which dataset and adapter to use: 0 selects the N set and 1 the R set.
    ''' </summary>
    Private Sub Grabar_Traspaso()
        Leer_Parametros()   'Levantamos consecutivos
        decPiv = 0
        strIncFolio = "EXEC dbo.sp_FolioTpp "
        Genera_FolioPdp()   'generamos folios para las notas de compra

        ' Left-pads the folio to 8 digits, so 125 becomes "00000125". A folio longer than 8 digits
        ' makes StrDup's count negative, which raises an exception.
        strFolio = StrDup(8 - Len(intFolio.ToString), "0") & intFolio.ToString  'almacén
        intTip = 0  'Nota de venta
        Cargar_Cdx()

        strAlo = txtAlm.Text.Trim
        strAld = txtAld.Text.Trim
        strTip = "P"    'compra

        ' Header key is prefix, origin, destination and folio. With warehouses "01" and "02" and
        ' the folio above, it is "12010200000125" here and "13020100000125" for the outbound
        ' document.
        strClave = "12" & strAlo & strAld & strFolio
        strNomCliente = "Traspaso Pdp " & txtFac.Text & " " & dtpFec.Text & ", de " & _
                                strAlo & " a " & strAld
        Registrar_Documento()
        If Not bolGrabacionOk Then Exit Sub
        Grabar_Cdx()
        If Not bolGrabacionOk Then Exit Sub

        'grabamos la salida

        If Mid(modVecFac, 112, 1) <> "1" Then

            ' Runs only when position 112 of modVecFac is not "1". strNomCliente is reused from
            ' the inbound document, so it still names the original direction.
            intTip = 1  'Nota de remisión
            Cargar_Cdx()

            strAlo = txtAld.Text.Trim
            strAld = txtAlm.Text.Trim

            strTip = "G"    'venta
            strClave = "13" & strAlo & strAld & strFolio
            Registrar_Documento()
            If Not bolGrabacionOk Then Exit Sub
            ' The flag left by this last call is not checked here.
            Grabar_Cdx()

        End If

    End Sub
#End Region

#Region " Registrar_Documento() "
    ''' <summary>
    ''' Builds an UPDATE or an INSERT for OpeDoc keyed by strClave and passes the text to
    ''' Actualiza_datos through strDatos. It then records an audit entry through Registra_seguridad,
    ''' with strTipo "M" or "A" and a description in strActividad.
    ''' </summary>
    Private Sub Registrar_Documento()

        bolExisteDoc = False
        bolGrabacionOk = True
        ' The yyyyMMdd format keeps the stored date independent of culture. This overwrites the
        ' class-level strFecha1 that Ejecuta_Filtro also sets.
        strFecha1 = CStr(Format(dtpFecha.Value.Date, "yyyyMMdd"))               'Fecha de compra
        '--------------------------------

        Try

            If bolExisteDoc = True Then 'Actualiza el registro

                strCompras = "UPDATE OpeDoc SET " & _
                "OpeDoc_Tip = " & PreparaStr(strTip) & " ," & _
                "OpeDoc_Num = " & PreparaStr(strNumCliente) & " ," & _
                "OpeDoc_Fac = " & PreparaStr(strFolio) & " ," & _
                "OpeDoc_Nom = " & PreparaStr(strNomCliente) & " ," & _
                "OpeDoc_Alo = " & PreparaStr(strAlo) & " ," & _
                "OpeDoc_Ald = " & PreparaStr(strAld) & " ," & _
                "OpeDoc_Fec = " & PreparaStr(strFecha1) & " ," & _
                "OpeDoc_Dsc = " & PreparaStr(0) & " ," & _
                "OpeDoc_Tca = " & PreparaStr(modTca) & " ," & _
                "OpeDoc_Ies = " & PreparaStr(0) & " ," & _
                "OpeDoc_Piv = " & PreparaStr(decPiv) & " ," & _
                "OpeDoc_Iva = " & PreparaStr(decIva) & " ," & _
                "OpeDoc_Mon = " & PreparaStr(strMon) & " ," & _
                "OpeDoc_Ped = " & PreparaStr(strNulo) & " ," & _
                "OpeDoc_Fei = " & PreparaStr(strFecha1) & " ," & _
                "OpeDoc_Adu = " & PreparaStr(modAdu) & " ," & _
                "OpeDoc_Tiv = " & PreparaStr(strTabIva) & " ," & _
                "OpeDoc_Pol = " & PreparaStr(strNulo) & _
                " WHERE OpeDoc_Cve = " & PreparaStr(strClave)

                dapCompras.UpdateCommand = New SqlCommand(strCompras, cnnBDOpe)
                strDatos = strCompras
                Actualiza_datos()
                strTipo = "M"
                strActividad = "Modificación: Traspaso " & strTip & ", " & txtFac.Text.Trim & ", " & _
                        dtpFecha.Value.ToShortDateString & ", " & txtAlm.Text.Trim & "  " & _
                        lblAlm.Text.Trim & " - " & txtAld.Text.Trim & " " & lblAld.Text.Trim & _
                        ", Pdp " & txtFac.Text & " " & dtpFec.Text
                Registra_seguridad()
            Else    'Registra un alta

                ' Values are positional with no column list, so their order and count must match
                ' OpeDoc's columns exactly; adding a table column breaks this statement. Every
                ' PreparaStr("") here stores NULL.
                strCompras = "INSERT INTO OpeDoc VALUES (" & _
                    PreparaStr(strClave) & "," & _
                    PreparaStr(strTip) & "," & _
                    PreparaStr(strNumCliente) & "," & _
                    PreparaStr(strFolio) & "," & _
                    PreparaStr(strNomCliente) & "," & _
                    PreparaStr(strAlo) & "," & _
                    PreparaStr(strAld) & "," & _
                    PreparaStr(strFecha1) & "," & _
                    PreparaStr(0) & "," & _
                    PreparaStr(modTca) & "," & _
                    PreparaStr(0) & "," & _
                    PreparaStr(decPiv) & "," & _
                    PreparaStr(decIva) & "," & _
                    PreparaStr(strMon) & "," & _
                    PreparaStr(strNulo) & "," & _
                    PreparaStr(strFecha1) & "," & _
                    PreparaStr(modAdu) & "," & _
                    PreparaStr(strTabIva) & "," & _
                    PreparaStr(strNulo) & "," & _
                    PreparaStr("") & "," & _
                    PreparaStr("") & "," & _
                    PreparaStr("0000") & "," & _
                    PreparaStr("0") & "," & _
                    PreparaStr(strVac) & "," & _
                    PreparaStr(strVac) & "," & _
                    PreparaStr(strVac) & "," & _
                    PreparaStr(strVac) & "," & _
                    PreparaStr(strVac) & "," & _
                    PreparaStr(strVac) & "," & _
                    PreparaStr(strVac) & "," & _
                    PreparaStr(strVac) & "," & _
                    PreparaStr(strVac) & "," & _
                    PreparaStr(strVac) & "," & _
                    PreparaStr(0) & "," & _
                    PreparaStr(1) & "," & _
                    PreparaStr(Format(Today.Date, "yyyyMMdd").ToString) & "," & _
                    PreparaStr(strVac) & "," & _
                    PreparaStr(strVac) & "," & _
                    PreparaStr(strVac) & "," & _
                    PreparaStr(strVac) & "," & _
                    PreparaStr(strVac) & "," & _
                    PreparaStr(strVac) & "," & _
                    PreparaStr("") & "," & _
                    PreparaStr("") & "," & _
                    PreparaStr("") & "," & _
                    PreparaStr("") & "," & _
                    PreparaStr(mNumSuc) & "," & _
                    PreparaStr("0") & "," & _
                    PreparaStr("0") & "," & _
                    PreparaStr("") & "," & _
                    PreparaStr(Format(Today.Date, "yyyyMMdd").ToString) & "," & _
                    PreparaStr(decTotSub) & "," & _
                    PreparaStr(0) & "," & _
                    PreparaStr(0) & "," & _
                    PreparaStr("0") & "," & _
                    PreparaStr(0) & _
                    ")"

                dapCompras.InsertCommand = New SqlCommand(strCompras, cnnBDOpe)
                strDatos = strCompras
                Actualiza_datos()
                strTipo = "A"
                strActividad = "Alta: Traspaso " & strTip & ", " & txtFac.Text.Trim & ", " & _
                       dtpFecha.Value.ToShortDateString & ", " & txtAlm.Text.Trim & "  " & _
                       lblAlm.Text.Trim & " - " & txtAld.Text.Trim & " " & lblAld.Text.Trim & _
                       ", Pdp " & txtFac.Text & " " & dtpFec.Text
                Registra_seguridad()

            End If
            ' An exception in either branch skips this line and leaves the flag False through the
            ' Catch.
            bolGrabacionOk = bolActualizaOk

        Catch exc As Exception
            bolGrabacionOk = False
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            dapCompras.Dispose()
        End Try

    End Sub
#End Region

    ''' <summary>
    ''' Inserts the line rows into OpeMov through a DataAdapter Update. The header key is embedded
    ''' as a literal, and the other values are bound by source column name. Update runs
    ''' InsertCommand only for rows in the Added state, so rows that Fill loaded unchanged are not
    ''' sent. An intTip other than 0 or 1 writes nothing and leaves the flag True.
    ''' </summary>
    Private Sub Grabar_Cdx()
        Dim cmdInsC As SqlCommand
        bolGrabacionOk = True

        ' aquí insertamos actualizamos los renglones de la compra
        Try

            cnnBDOpeCdx.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdx.Open()

            cmdInsC = New SqlCommand("Insert OpeMov " & _
            "(OpeMov_Cve,OpeMov_Ins,OpeMov_Can,OpeMov_Uni,OpeMov_Cto,OpeMov_Iva,OpeMov_Pes,OpeMov_Txt) " & _
            "values (" & PreparaStr(strClave) & ",@aIns,@aCan,@aUni,@aCto,@aIva,@aPes,@aTxt)")

            ' The fourth argument is the DataTable source column. @aCto also reads aUni, so
            ' OpeMov_Cto receives the unit price, and @aTxt takes its text from aDes.
            cmdInsC.Parameters.Add("@aIns", SqlDbType.Char, 6, "aIns")
            cmdInsC.Parameters.Add("@aCan", SqlDbType.Decimal, 9, "aCan")    'lo asumí
            cmdInsC.Parameters.Add("@aUni", SqlDbType.Decimal, 9, "aUni")
            cmdInsC.Parameters.Add("@aCto", SqlDbType.Decimal, 9, "aUni")
            cmdInsC.Parameters.Add("@aIva", SqlDbType.Decimal, 9, "aIva")
            cmdInsC.Parameters.Add("@aPes", SqlDbType.Decimal, 9, "aPes")
            cmdInsC.Parameters.Add("@aTxt", SqlDbType.Char, 250, "aDes")
            cmdInsC.Connection = cnnBDOpeCdx
            '------------------------'Damos de alta a InsGpo y agrupamos
            Select Case intTip
                Case 0  'Notas de venta

                    dapCdxN.InsertCommand = cmdInsC    'Insert registros factura
                    dapCdxN.Update(dasCdxN, "tabCdxN")
                Case 1  'Notas de remisión

                    dapCdxR.InsertCommand = cmdInsC    'Insert registros factura
                    dapCdxR.Update(dasCdxR, "tabCdxR")

            End Select

        Catch exc As Exception
            bolGrabacionOk = False
            MessageBox.Show(exc.Message.ToString)
        Finally
            dapInsC.Dispose()

            ' The connection is closed and disposed whether or not the Update succeeded.
            cnnBDOpeCdx.Close()
            cnnBDOpeCdx.Dispose()
        End Try

    End Sub


End Class
End Namespace
