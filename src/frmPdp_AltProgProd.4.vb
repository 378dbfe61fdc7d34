' Handles a production-programme document for this form. Lookup methods read one row from OpeCiu,
' OpeRec, OpeIns or OpeDoc and fill labels and flags. Detail lines are edited in fields and
' written into the davCdx view through Registra_EnGrid. A grid click loads a line back into the
' fields. Saving runs Proceso_Grabar, then Grabar_Doc, which writes the OpePdp header, and then
' Grabar_Cdx, which inserts the lines into OpeMpp under the same key. State shared across calls
' lives in form fields such as strClave, decTca, decCan, decUni, bolNuevoCdx and bolExisteDoc.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Namespace NormeZa
Partial Public Class frmPdp_AltProgProd
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Finds the city whose key is strCiu and shows its second column in lblCiu. The reader comes
    ''' from cmdCiudades; the adapter's select command is only set up here. The connection gets
    ''' modstrcnnBDOpe, is opened, and is closed and disposed on every exit.
    ''' </summary>
    Private Sub Leer_Ciudad()
        Try
            ' Reset before the query so that an empty result or an exception leaves the flag
            ' False.
            bolExisteCiu = False
            cnnBDOpeCiu.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCiu.Open()
            strCiudades = "SELECT * FROM OpeCiu WHERE OpeCiu_Cve = @Cve"
            cmdCiudades = New SqlClient.SqlCommand(strCiudades, cnnBDOpeCiu)
            cmdCiudades.Parameters.AddWithValue("@Cve", strCiu)
            dapCiudades.SelectCommand = New SqlClient.SqlCommand(strCiudades, cnnBDOpeCiu)
            dapCiudades.SelectCommand.Parameters.AddWithValue("@Cve", strCiu)
            darCiudades = cmdCiudades.ExecuteReader
            If darCiudades.HasRows Then
                If darCiudades.Read Then
                    Try
                        ' GetString(1) throws on a NULL or non-string column; the label is then
                        ' blanked, but the city still counts as found.
                        lblCiu.Text = darCiudades.GetString(1).Trim
                    Catch Exc As Exception
                        lblCiu.Text = ""
                    End Try
                    bolExisteCiu = True
                End If
            End If
        Catch excX As Exception
            MessageBox.Show(excX.Message.ToString)
        Finally
            ' Finally also runs when Open or the query failed, so the reader is closed only if it
            ' was created.
            If cmdCiudades IsNot Nothing Then cmdCiudades.Dispose()
            dapCiudades.Dispose()
            If darCiudades IsNot Nothing Then darCiudades.Close()
            cnnBDOpeCiu.Close()
            cnnBDOpeCiu.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Sets the VAT rate applied to each line's aIva. The checkbox is cleared on the line before
    ''' the test, so the first branch runs and decIvaIns takes decPiv, which Leer_Iva fills.
    ''' </summary>
    Private Sub Definir_DecIvaIns()
        'no se requiere el iva de los insumos ************
        chkIva.Checked = False
        If chkIva.Checked = False Then
            decIvaIns = decPiv
        Else
            Leer_Costo_PorIva()
            decIvaIns = decPorIva
        End If
    End Sub
    ''' <summary>
    ''' Loads the clicked line into the edit fields and sets bolNuevoCdx False. The next
    ''' Registra_EnGrid then overwrites this row instead of adding one.
    ''' </summary>
    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.DoubleClick, grdCdx.Click
        Dim i As Integer
        ' The index is taken before the totals are recalculated and is written back afterwards, so
        ' the row loaded is the one that was clicked.
        i = grdCdx.CurrentRowIndex
        Calcula_total()
        Calcula_TotalExt()
        grdCdx.CurrentRowIndex = i
        If davCdx.Count > 0 Then
            ' aIns holds type and code together: "A12345" gives txtTipRec "A" and txtRec "12345".
            ' Leer_Ins joins them back the same way.
            strClaveIns = davCdx.Item(grdCdx.CurrentRowIndex).Item("aIns").ToString.Trim
            txtTipRec.Text = Mid(strClaveIns, 1, 1)
            txtRec.Text = Mid(strClaveIns, 2)
            lblRec.Text = davCdx.Item(grdCdx.CurrentRowIndex).Item("aTxt").ToString.Trim
            ' Shown with four decimals, so 2.5 appears as "2.5000".
            txtCan.Text = Format(CDec(davCdx.Item(grdCdx.CurrentRowIndex).Item("aCan")), "##0.0000").ToString
            lblUni.Text = davCdx.Item(grdCdx.CurrentRowIndex).Item("aUco").ToString.Trim
            txtUni.Enabled = True
            txtUni.Text = Format(CDec(davCdx.Item(grdCdx.CurrentRowIndex).Item("aUni")), "##0.0000").ToString
            Autoriza_Unitario() 'Valida que el unitario no sea mayor al de la pca modificada 14/01/06
            grdCdx.Select(grdCdx.CurrentRowIndex)
            btnBorrar.Visible = True
            btnGrabar.Visible = True
            ActivarInactivar_Grabar(False)
            bolNuevoCdx = False
            txtCan.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Drops the document being edited. It resets the fields, reloads the parameters and folio, and
    ''' reloads the lines for a concept key of ten zeros. Saving is enabled only when lines were
    ''' loaded.
    ''' </summary>
    Private Sub Proceso_cancelar()
        Inicializar_Campos()
        Exhibe_Parametros()
        strClaveConc = StrDup(10, "0")
        Leer_Cdx()
        If davCdx.Count > 0 Then
            ActivarInactivar_Grabar(True)
        Else
            ActivarInactivar_Grabar(False)
        End If
        btnBorrar.Visible = False
        btnGrabar.Visible = False
        btnLimpiar.Visible = False
        txtFac.Focus()
    End Sub
    ''' <summary>
    ''' Writes the fields into the grid without reparsing txtUni, so decUni keeps the value set by
    ''' the last lookup or registration.
    ''' </summary>
    Private Sub Proceso_BorraModifica()
        Registra_EnGrid()
        btnBorrar.Visible = False
        btnGrabar.Visible = False
        Inicializar_Insumo()
        txtRec.Focus()
    End Sub
    ''' <summary>
    ''' Parses the unit price, shows it formatted and registers the line. After the line is added or
    ''' updated, the insert fields are cleared for the next one.
    ''' </summary>
    Private Sub Proceso_Registrar()
        Try
            ' Empty or non-numeric text gives a price of 0, so "abc" is shown as "0.0000".
            decUni = CDec(txtUni.Text)
        Catch exc As Exception
            decUni = 0
        End Try
        txtUni.Text = Format(decUni, "#,##0.0000").ToString
        decExt = decCan * decUni
        Registra_EnGrid()
        Inicializar_Insumo()
        btnBorrar.Visible = False
        btnGrabar.Visible = False
        btnLimpiar.Visible = False
        ActivarInactivar_Grabar(True)
        txtRec.Focus()
    End Sub
    ''' <summary>
    ''' Adds a row when bolNuevoCdx is True and otherwise overwrites the grid's current row. It then
    ''' recalculates both totals and sets bolNuevoCdx True, so the next registration adds a row
    ''' unless a grid click clears the flag again.
    ''' </summary>
    Private Sub Registra_EnGrid()
        Tipo_de_Cambio()
        ' decCan 4 and decUni 2.5 give decExt 10.
        decExt = decCan * decUni
        If bolNuevoCdx Then
            ' Unbound while the row is added: Mono's DataGrid, bound, fails on the new row and then ignores every row change.
            grdCdx.DataSource = Nothing
            Try
                ' AddNew returns a DataRowView, and EndEdit commits it to the table behind davCdx
                ' as an added row that Grabar_Cdx will insert.
                With davCdx.AddNew
                    .BeginEdit()
                    .Item("aIns") = strClaveRec.Trim
                    .Item("aTxt") = lblRec.Text.Trim
                    .Item("aCan") = decCan
                    .Item("aUco") = lblUni.Text.Trim
                    .Item("aUni") = decUni
                    .Item("aExt") = decExt
                    ' VAT per line is the extension times the percentage: 10 × 16 / 100 = 1.6.
                    .Item("aIva") = decExt * decIvaIns / 100
                    .EndEdit()
                End With
            Catch excG As Exception
                MessageBox.Show(excG.Message.ToString)
            End Try
            grdCdx.DataSource = davCdx
        Else
            Try
                With davCdx
                    ' The grid's current row index is used as the view index, so this relies on
                    ' the grid showing davCdx in the same order.
                    .Item(grdCdx.CurrentRowIndex).Item("aIns") = strClaveRec.Trim
                    .Item(grdCdx.CurrentRowIndex).Item("aTxt") = lblRec.Text.Trim
                    .Item(grdCdx.CurrentRowIndex).Item("aCan") = decCan
                    .Item(grdCdx.CurrentRowIndex).Item("aUco") = lblUni.Text.Trim
                    .Item(grdCdx.CurrentRowIndex).Item("aUni") = decUni
                    .Item(grdCdx.CurrentRowIndex).Item("aExt") = decExt
                    .Item(grdCdx.CurrentRowIndex).Item("aIva") = decExt * decIvaIns / 100
                End With
            Catch excA As Exception
                MessageBox.Show(excA.Message.ToString)
            End Try
        End If
        Calcula_total()
        Calcula_TotalExt()
        bolNuevoCdx = True
    End Sub

    ''' <summary>
    ''' In dollar mode the lines are converted before the header is written, so Grabar_Cdx inserts
    ''' peso values. strClavePol is emptied before the save.
    ''' </summary>
    Private Sub Proceso_Grabar()
        If radD.Checked Then
            Convierte_a_Pesos()
        End If
        strClavePol = ""
        Grabar_Doc()
        Beep()

    End Sub
    ''' <summary>
    ''' Resets the form after a save the same way a cancel does. It clears the fields, reloads
    ''' parameters and folio, and reloads lines for the ten-zero concept key.
    ''' </summary>
    Private Sub Finalizar_grabar()
        Inicializar_Campos()
        Exhibe_Parametros()
        btnBorrar.Visible = False
        btnGrabar.Visible = False
        btnLimpiar.Visible = False
        strClaveConc = StrDup(10, "0")
        Leer_Cdx()
        If davCdx.Count > 0 Then
            ActivarInactivar_Grabar(True)
        Else
            ActivarInactivar_Grabar(False)
        End If
        txtFac.Focus()
    End Sub
    ''' <summary>
    ''' Builds the document key and updates or inserts the OpePdp header through Ejecuta_Comando. It
    ''' then logs the action and writes the lines. If the header command fails, or any exception is
    ''' caught, it returns before Grabar_Cdx, so no lines are written for a header that was not
    ''' saved.
    ''' </summary>
    Private Sub Grabar_Doc()
        Tipo_de_Cambio()
        ' strMon stores "0" for pesos and "1" for any other currency choice.
        If radP.Checked Then
            strMon = "0"
        Else
            strMon = "1"
        End If
        Try
            ' A label or field that cannot be parsed gives 0 rather than stopping the save.
            decPiv = CDec(lblIva.Text)
        Catch exc As Exception
            decPiv = 0
        End Try
        Try
            decIva = CDec(txtIva.Text)
        Catch exc As Exception
            decIva = 0
        End Try
        ' decTiva keeps the VAT as typed, before conversion. With a rate of 19, a typed 100 is
        ' stored as 1900 in @Iva and as 100 in @Tiva on insert.
        Dim decTiva As Decimal = decIva
        If radD.Checked Then
            decIva = decIva * decTca
        End If
        ' bolExisteDoc comes from Leer_Doc. A new document gets a folio from Genera_folio,
        ' zero-padded to six digits, so 42 becomes "000042" after modAno. An existing one uses
        ' txtFac as typed.
        If bolExisteDoc = False Then
            Genera_folio()
            strClave = modAno & (StrDup(6 - Len(intFolio.ToString), "0") & intFolio.ToString)
        Else
            strClave = modAno & txtFac.Text.Trim
        End If
        ' Both dates are stored as eight-digit yyyyMMdd strings: the document date from dtpFec,
        ' and today's date for @Fal.
        strFechaG = Format(CDate(dtpFec.Text), "yyyyMMdd").ToString
        strFechaG2 = Format(CDate(Today.Date.ToShortDateString), "yyyyMMdd").ToString
        Try
            If bolExisteDoc Then
                ' The update leaves the user, name, subtotal and typed-VAT columns as they were
                ' inserted.
                strCompras = "UPDATE OpePdp SET OpePdp_Cli = @Cli" & _
                                   " ,OpePdp_Fec = @Fec" & _
                                   " ,OpePdp_Tca = @Tca" & _
                                   " ,OpePdp_Piv = @Piv" & _
                                   " ,OpePdp_Iva = @Iva" & _
                                   " ,OpePdp_Mon = @Mon" & _
                                   " ,OpePdp_Tiv = @Tiv" & _
                                   " WHERE OpePdp_Cve = @Cve"
                Dim cmdUpd As New SqlCommand(strCompras, cnnBDOpe)
                cmdUpd.Parameters.AddWithValue("@Cli", txtCli.Text)
                cmdUpd.Parameters.AddWithValue("@Fec", strFechaG)
                cmdUpd.Parameters.AddWithValue("@Tca", decTca)
                cmdUpd.Parameters.AddWithValue("@Piv", decPiv)
                cmdUpd.Parameters.AddWithValue("@Iva", decIva)
                cmdUpd.Parameters.AddWithValue("@Mon", strMon)
                cmdUpd.Parameters.AddWithValue("@Tiv", txtTabIva.Text.Trim)
                cmdUpd.Parameters.AddWithValue("@Cve", strClave)
                ' Assigning the adapter's command does not run it; Ejecuta_Comando does.
                dapCompras.UpdateCommand = cmdUpd
                strDatos = strCompras
                Ejecuta_Comando(cmdUpd)
                ' Ejecuta_Comando has already shown the error. Returning here skips the security
                ' log and the line insert.
                If Not bolComandoEjecutado Then Exit Sub
                strTipo = "M"
                strActividad = "Modificación: Prog Producción " & txtFac.Text.Trim & " " & dtpFec.Value.ToShortDateString
                Registra_seguridad()
            Else
                ' No column list is given, so the sixteen values must follow the table's column
                ' order.
                strCompras = "INSERT INTO OpePdp VALUES (" _
                                         & "@Cve," _
                                         & "@Cli," _
                                         & "@Fec," _
                                         & "@Tca," _
                                         & "@Piv," _
                                         & "@Iva," _
                                         & "@Mon," _
                                         & "@Tiv," _
                                         & "@Usu," _
                                         & "@Nom," _
                                         & "@P11," _
                                         & "@Sub," _
                                         & "@Tiva," _
                                         & "@P14," _
                                         & "@P15," _
                                         & "@Fal)"

                Dim cmdIns2 As New SqlCommand(strCompras, cnnBDOpe)
                cmdIns2.Parameters.AddWithValue("@Cve", strClave)
                cmdIns2.Parameters.AddWithValue("@Cli", txtCli.Text)
                cmdIns2.Parameters.AddWithValue("@Fec", strFechaG)
                cmdIns2.Parameters.AddWithValue("@Tca", decTca)
                cmdIns2.Parameters.AddWithValue("@Piv", decPiv)
                cmdIns2.Parameters.AddWithValue("@Iva", decIva)
                cmdIns2.Parameters.AddWithValue("@Mon", strMon)
                cmdIns2.Parameters.AddWithValue("@Tiv", txtTabIva.Text.Trim)
                cmdIns2.Parameters.AddWithValue("@Usu", modClaveUsuarioAcceso)
                cmdIns2.Parameters.AddWithValue("@Nom", modNombreUsuarioAcceso)
                cmdIns2.Parameters.AddWithValue("@P11", "0")
                ' A subtotal label that is not numeric makes CDec throw. The outer Catch then
                ' shows the message and exits before any line is written.
                cmdIns2.Parameters.AddWithValue("@Sub", CDec(lblSub.Text))
                cmdIns2.Parameters.AddWithValue("@Tiva", decTiva)
                cmdIns2.Parameters.AddWithValue("@P14", "0")
                cmdIns2.Parameters.AddWithValue("@P15", "")
                cmdIns2.Parameters.AddWithValue("@Fal", strFechaG2)
                dapCompras.InsertCommand = cmdIns2
                strDatos = strCompras
                Ejecuta_Comando(cmdIns2)
                If Not bolComandoEjecutado Then Exit Sub
                strTipo = "A"
                strActividad = "Alta: Prog Producción, " & txtFac.Text.Trim & ", " & dtpFec.Value.ToShortDateString
                Registra_seguridad()
            End If

        Catch excU As Exception
            MessageBox.Show(excU.Message.ToString)
            Exit Sub
        Finally
            ' Runs on every exit, including the Exit Sub in the Catch.
            dapCompras.Dispose()
        End Try
        ' cierra la base de conceptos *********************************
        Grabar_Cdx()
    End Sub
    ''' <summary>
    ''' Runs only in dollar mode, before the document is written, so the lines Grabar_Cdx inserts
    ''' carry pesos. Each aUni and aIva is multiplied by decTca (2.5 × 19 = 47.5). aExt keeps its
    ''' value. Rows are taken by position in tblCdx, up to the count of davCdx.
    ''' </summary>
    Private Sub Convierte_a_Pesos()
        Tipo_de_Cambio()
        If davCdx.Count > 0 Then
            For intI = 0 To davCdx.Count - 1
                Try
                    dr1 = dasCdx.Tables("tblCdx").Rows(intI)
                    Try
                        ' Errors here are swallowed, so a row whose values cannot be multiplied
                        ' keeps its original values and the loop continues.
                        strClaveRec = dr1.Item("aIns")
                        dr1.Item("aUni") = dr1.Item("aUni") * decTca
                        dr1.Item("aIva") = dr1.Item("aIva") * decTca
                    Catch excC As Exception
                    End Try
                Catch excC As Exception
                    MessageBox.Show(excC.Message.ToString)
                End Try
            Next intI
        End If
    End Sub
    Private Sub Grabar_Cdx()
        Try
            cnnBDOpeCdx.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdx.Open()
            Dim strFecha As String = Format(Today, "yyyyMMdd").ToString
            Dim cmdCdx As New SqlClient.SqlCommand("Insert OpeMpp (OpeMpp_Cve,OpeMpp_Ins,OpeMpp_Can,OpeMpp_Uni,OpeMpp_Iva,OpeMpp_Txt) values (@Cve,@aIns,@aCan,@aUni,@aIva,@aTxt)")
            cmdCdx.Parameters.AddWithValue("@Cve", strClave)
            ' Parameters given a source column take that column's value from each row as it is
            ' inserted, so @aIns reads aIns and is sent as a six-character Char.
            cmdCdx.Parameters.Add("@aIns", SqlDbType.Char, 6, "aIns")
            cmdCdx.Parameters.Add("@aCan", SqlDbType.Decimal, 9, "aCan")
            cmdCdx.Parameters.Add("@aUni", SqlDbType.Decimal, 9, "aUni")
            cmdCdx.Parameters.Add("@aIva", SqlDbType.Decimal, 9, "aIva")
            cmdCdx.Parameters.Add("@aTxt", SqlDbType.Char, 250, "aTxt")
            cmdCdx.Connection = cnnBDOpeCdx
            Me.dapCdx.InsertCommand = cmdCdx
            dapCdx.Update(dasCdx, "tblCdx")
        Catch excC As Exception
            MessageBox.Show(excC.Message.ToString)
        Finally
            dapCdx.Dispose()
            cnnBDOpeCdx.Close()
            cnnBDOpeCdx.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs the text in strDatos as a non-query on cnnBDOpe, opening the connection first and
    ''' closing and disposing it afterwards.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
        Catch excJ As Exception
            MessageBox.Show(excJ.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Set False at the start of each Ejecuta_Comando and True only after ExecuteNonQuery returns.
    ''' </summary>
    Private bolComandoEjecutado As Boolean
    ''' <summary>
    ''' The shared connection and the command are disposed on every exit, so the command cannot be
    ''' reused. bolComandoEjecutado tells callers whether it succeeded.
    ''' </summary>
    Private Sub Ejecuta_Comando(ByVal cmd As SqlCommand)
        Try
            ' Cleared first, so a failure in Open or in the command leaves it False.
            bolComandoEjecutado = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cmd.Connection = cnnBDOpe
            cmd.ExecuteNonQuery()
            bolComandoEjecutado = True
        Catch excJ As Exception
            MessageBox.Show(excJ.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmd.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Uses cnnBDOpe as it stands, without opening it, so the caller must pass an open connection.
    ''' Errors are reported through the Err object.
    ''' </summary>
    Private Sub Actualiza_datos2()
        Try
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
        Catch exc As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Stops at the first failing check, marks that field in ErrorProv, focuses it and returns
    ''' False. The folio must not be empty. When the VAT checkbox is clear, Leer_Iva must find the
    ''' VAT table; otherwise decPiv is forced to 0.
    ''' </summary>
    Private Function ValidaCampos() As Boolean
        If Len(txtFac.Text) = 0 Then
            Beep()
            ErrorProv.SetError(txtFac, "Este campo requiere información")
            txtFac.Focus()
            Return False
        Else
            ' An empty message removes the error marker left by an earlier failed check.
            ErrorProv.SetError(txtFac, "")
        End If

        'validar que no sea el iva nulo
        If chkIva.Checked = False Then
            Leer_Iva()
            If bolExisteIva = False Then
                Beep()
                ErrorProv.SetError(txtTabIva, "No existe la tabla de iva")
                txtTabIva.Focus()
                Return False
            Else
                ErrorProv.SetError(txtTabIva, "")
            End If
        Else
            decPiv = 0
        End If
        Return True
    End Function
    ''' <summary>
    ''' Reads settings from modVecFac by character position: 2 is the VAT table, 3 the VAT option, 4
    ''' the currency, 5 to 7 the frame locks and 28 the unit-price lock. It then fills and locks the
    ''' next folio.
    ''' </summary>
    Private Sub Exhibe_Parametros()
        txtTca.Text = Format(modTca, "###0.0000")
        If Mid(modVecFac, 3, 1) = "1" Then
            chkIva.Checked = True
        Else
            chkIva.Checked = False
        End If
        'MODIFICADO POR CAMBIO EN FORMA DE CAPTURA DE COSTOS 20/01/2006
        'el iva es global del sistema por lo que la tabla de iva no se requiere en ningun pedido
        chkIva.Checked = False
        If chkIva.Checked Then
            txtTabIva.Text = ""
            lblIva.Text = ""
            txtTabIva.Enabled = False
            lblPorIva.Text = ""
        Else
            txtTabIva.Enabled = True
            ' Mid returns "" when modVecFac is too short, and the table then defaults to "1".
            txtTabIva.Text = Mid(modVecFac, 2, 1)
            If Len(txtTabIva.Text) = 0 Then
                txtTabIva.Text = "1"
            End If
            Leer_Iva()
            lblPorIva.Text = Format(decPiv, "#0.0000")
        End If
        ' Only "0" selects pesos. A missing character gives "", which is not "0", so dollars are
        ' selected.
        If (Mid(modVecFac, 4, 1)) = "0" Then
            radP.Checked = True
        Else
            radD.Checked = True
        End If
        If (Mid(modVecFac, 7, 1)) = "0" Then
            fraMon.Enabled = False
        Else
            fraMon.Enabled = True
        End If
        If (Mid(modVecFac, 3, 1)) = "0" Then
            fraIva.Enabled = False
        Else
            fraIva.Enabled = True
        End If
        If (Mid(modVecFac, 5, 1)) = "0" Then
            fraTabIva.Enabled = False
        Else
            fraTabIva.Enabled = True
        End If
        If (Mid(modVecFac, 6, 1)) = "0" Then
            fraTipCam.Enabled = False
        Else
            fraTipCam.Enabled = True
        End If
        ' Only disables the price field; the grid click and Leer_Ins enable it again.
        If (Mid(modVecFac, 28, 1)) = "0" Then
            txtUni.Enabled = False
        End If
        Leer_FolioProgDeProd()
        txtFac.Text = strFolio
        txtFac.Enabled = False
        txtCli.Focus()
    End Sub
    ''' <summary>
    ''' Looks up the resource whose key is strClaveRec. It fills the description and unit labels and
    ''' reads the price from the twelfth column, converted to dollars when needed. bolExisteRec is
    ''' True only when a row was read.
    ''' </summary>
    Private Sub Leer_Rec()
        Tipo_de_Cambio()
        Try
            bolExisteRec = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strRec = "SELECT * FROM OpeRec WHERE OpeRec_Cve = @Cve"
            cmdRec = New SqlClient.SqlCommand(strRec, cnnBDOpe)
            cmdRec.Parameters.AddWithValue("@Cve", strClaveRec)
            dapRec.SelectCommand = New SqlClient.SqlCommand(strRec, cnnBDOpe)
            dapRec.SelectCommand.Parameters.AddWithValue("@Cve", strClaveRec)
            darRec = cmdRec.ExecuteReader
            If darRec.HasRows Then
                If darRec.Read Then
                    Try
                        ' On failure the description label keeps its previous text.
                        lblRec.Text = darRec.GetString(1).Trim
                    Catch exc As Exception

                    End Try
                    Try
                        lblUni.Text = darRec.GetString(2).Trim
                    Catch exc As Exception
                        lblUni.Text = ""
                    End Try
                    Try
                        decUni = darRec.GetDecimal(11)
                        ' The catalogue price is in pesos and is divided by decTca in dollar mode.
                        If radD.Checked Then decUni = decUni / decTca
                        txtUni.Text = Format(decUni, "##0.0000")
                    Catch exc As Exception
                        ' Only the display is zeroed; decUni keeps whatever value it had before.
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
                    bolExisteRec = True
                End If
            End If

        Catch excX As Exception
            MessageBox.Show(excX.Message.ToString)
        Finally
            cmdRec.Dispose()
            dapRec.Dispose()
            darRec.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Checks only whether OpeDoc holds a row for strClave. It sets bolExisteDoc, which makes
    ''' Grabar_Doc choose between update and insert.
    ''' </summary>
    Private Sub Leer_Doc()
        Try
            bolExisteDoc = False
            cnnBDOpeDoc.ConnectionString = modstrcnnBDOpe
            cnnBDOpeDoc.Open()
            strDoc = "SELECT * FROM OpeDoc WHERE OpeDoc_Cve = @Cve"
            cmdDoc = New SqlClient.SqlCommand(strDoc, cnnBDOpeDoc)
            cmdDoc.Parameters.AddWithValue("@Cve", strClave)
            dapDoc.SelectCommand = New SqlClient.SqlCommand(strDoc, cnnBDOpeDoc)
            dapDoc.SelectCommand.Parameters.AddWithValue("@Cve", strClave)
            darDoc = cmdDoc.ExecuteReader
            If darDoc.HasRows Then
                If darDoc.Read Then
                    bolExisteDoc = True
                End If
            End If
        Catch excX As Exception
            MessageBox.Show(excX.Message.ToString)
        Finally
            cmdDoc.Dispose()
            dapDoc.Dispose()
            darDoc.Close()
            cnnBDOpeDoc.Close()
            cnnBDOpeDoc.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Looks up the item whose key is type plus code, "A" and "12345" giving "A12345". It fills the
    ''' labels and takes the price from the fifth column. In dollar mode the price is divided by the
    ''' exchange rate, so 95 at 19 becomes 5. The VAT table comes from the fifteenth column and
    ''' defaults to "1".
    ''' </summary>
    Private Sub Leer_Ins()
        strClaveIns = txtTipRec.Text & txtRec.Text
        Tipo_de_Cambio()
        Try
            bolExisteIns = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = @Cve"
            cmdIns = New SqlClient.SqlCommand(strIns, cnnBDOpe)
            cmdIns.Parameters.AddWithValue("@Cve", strClaveIns)
            dapIns.SelectCommand = New SqlClient.SqlCommand(strIns, cnnBDOpe)
            dapIns.SelectCommand.Parameters.AddWithValue("@Cve", strClaveIns)
            darIns = cmdIns.ExecuteReader
            If darIns.HasRows Then
                If darIns.Read Then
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
                    txtUni.Enabled = True
                    Try
                        decUni = darIns.GetDecimal(4)
                        If radD.Checked Then
                            decUni = decUni / decTca
                        End If
                        txtUni.Text = Format(decUni, "#,##0.0000").ToString
                    Catch exc As Exception
                        decUni = 0
                        txtUni.Text = Format(0, "#,##0.0000").ToString
                    End Try
                    ' Runs after decUni and txtUni hold the new price, so the check sees the
                    ' looked-up value.
                    Autoriza_Unitario()
                    Try
                        strTiv = darIns.GetString(14).Trim
                    Catch exc As Exception
                        strTiv = "1"
                    End Try
                    bolExisteIns = True
                Else
                    ' When no row is read, the description, quantity, unit and price are blanked
                    ' and bolExisteIns stays False.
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
        Catch excX As Exception
            MessageBox.Show(excX.Message.ToString)
        Finally
            ' Disposes the command and adapter, closes the reader and closes the shared connection
            ' on every exit.
            cmdIns.Dispose()
            dapIns.Dispose()
            darIns.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
End Class
End Namespace
