Imports System.Data.SqlClient
Namespace NormeZa
Partial Public Class frmPdp_ManModProgProd
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Looks up the customer whose key is in txtCli and fills lblCli and lblDom from columns 2 and
    ''' 3. It stores column 5 in strCiu and columns 16 to 19 in strCtaCli, strNomCli, strCtaCli2 and
    ''' strNomCli2. bolExisteCli becomes True only when a row was actually read.
    ''' </summary>
    Private Sub Leer_Cli()
        Try
            bolExisteCli = False
            cnnBDOpeCli.ConnectionString = modstrcnnBDOpe

            cnnBDOpeCli.Open()

            strProveedores = "SELECT * FROM OpeCli WHERE OpeCli_Cve = " & PreparaStr(txtCli.Text)

            cmdProveedores = New SqlCommand(strProveedores, cnnBDOpeCli)
            dapProveedores.SelectCommand = New SqlCommand(strProveedores, cnnBDOpeCli)
            darProveedores = cmdProveedores.ExecuteReader()

            ' Only the first matching row is used. When there is no row, every label and variable
            ' keeps its previous value and bolExisteCli stays False.
            If darProveedores.HasRows AndAlso darProveedores.Read() Then
                ' Each column is read in its own Try, so a null or non-string column blanks only
                ' that one field and the rest still load.
                Try
                    lblCli.Text = darProveedores.GetString(2).Trim
                Catch ex As Exception
                    lblCli.Text = ""
                End Try

                Try
                    lblDom.Text = darProveedores.GetString(3).Trim
                Catch ex As Exception
                    lblDom.Text = ""
                End Try

                Try
                    strCiu = darProveedores.GetString(5).Trim
                Catch ex As Exception
                    strCiu = ""
                End Try

                ' strCiu must be set before this call. Leer_Ciudad opens its own connection,
                ' cnnBDOpeCiu, so the reader still open on cnnBDOpeCli does not block its query.
                Leer_Ciudad()

                Try
                    strCtaCli = darProveedores.GetString(16).Trim
                Catch ex As Exception
                    strCtaCli = ""
                End Try

                Try
                    strNomCli = darProveedores.GetString(17).Trim
                Catch ex As Exception
                    strNomCli = ""
                End Try

                Try
                    strCtaCli2 = darProveedores.GetString(18).Trim
                Catch ex As Exception
                    strCtaCli2 = ""
                End Try

                Try
                    strNomCli2 = darProveedores.GetString(19).Trim
                Catch ex As Exception
                    strNomCli2 = ""
                End Try

                bolExisteCli = True
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdProveedores.Dispose()
            dapProveedores.Dispose()
            darProveedores.Close()
            cnnBDOpeCli.Close()
            cnnBDOpeCli.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Loads the header of document strClave from OpePdp into the form. It reads the date from
    ''' column 3, the customer key from column 2, the IVA percentage from column 5, the currency
    ''' flag from column 7, the IVA amount from column 6 and the IVA table from column 8.
    ''' bolExistePdp becomes True only when a row was found.
    ''' </summary>
    Private Sub Leer_ProgDeProd()
        Try
            bolExistePdp = False
            cnnBDOpePdp.ConnectionString = modstrcnnBDOpe

            cnnBDOpePdp.Open()

            strPdp = "SELECT * FROM OpePdp WHERE OpePdp_Cve = " & PreparaStr(strClave)

            cmdPdp = New SqlCommand(strPdp, cnnBDOpePdp)
            dapPdp.SelectCommand = New SqlCommand(strPdp, cnnBDOpePdp)
            darPdp = cmdPdp.ExecuteReader()

            If darPdp.HasRows AndAlso darPdp.Read() Then
                Try
                    ' A null or unreadable date falls back to today's date rather than leaving the
                    ' picker unchanged.
                    dtpFec.Text = darPdp.GetDateTime(3).ToShortDateString()
                Catch ex As Exception
                    dtpFec.Text = Today().ToShortDateString()
                End Try

                Try
                    txtCli.Text = darPdp.GetString(2).Trim
                Catch ex As Exception
                    txtCli.Text = ""
                End Try

                Try
                    lblIva.Text = CStr(darPdp.GetDecimal(5))
                Catch ex As Exception
                    lblIva.Text = "0"
                End Try
                ' The value is formatted and then parsed back, so decPiv carries the same
                ' four-decimal value the user sees. For example, 16 becomes "16.0000" and decPiv
                ' becomes 16.
                lblIva.Text = Format(CDec(lblIva.Text), "###0.0000")
                decPiv = CDec(lblIva.Text)

                fraMon.Enabled = True
                Try
                    strMon = darPdp.GetString(7)
                    ' "0" selects pesos, and any other value selects dollars, including the "1"
                    ' that Grabar_Doc writes. A null flag throws and falls to pesos.
                    If strMon = "0" Then
                        radP.Checked = True
                    Else
                        radD.Checked = True
                    End If
                Catch ex As Exception
                    radP.Checked = True
                End Try

                Try
                    txtIva.Text = CStr(darPdp.GetDecimal(6))
                Catch ex As Exception
                    txtIva.Text = "0"
                End Try
                decTotIva = CDec(txtIva.Text)
                ' The stored IVA amount is in pesos. In dollar mode it is divided by decTca,
                ' obtained right after Tipo_de_Cambio. For example, 160 with decTca 20 shows as
                ' 8.00, and Grabar_Doc multiplies it back to 160.
                Tipo_de_Cambio()
                If radD.Checked = True Then
                    decTotIva = decTotIva / decTca
                End If
                txtIva.Text = Format(decTotIva, "#,##0.00")

                Try
                    txtTabIva.Text = darPdp.GetString(8)
                Catch ex As Exception
                    txtTabIva.Text = ""
                End Try
                bolExistePdp = True
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdPdp.Dispose()
            dapPdp.Dispose()
            darPdp.Close()
            cnnBDOpePdp.Close()
            cnnBDOpePdp.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Loads the lines of document strClave from vwMpp into table tblCdx of dasCdx and binds the
    ''' default view davCdx to grdCdx. dasCdx stays in its field because Grabar_Cdx later passes it
    ''' to dapCdx.Update. That call uses the row states produced by editing through davCdx to decide
    ''' what to insert, update or delete.
    ''' </summary>
    Private Sub Exhibe_Doc()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe

            cnnBDOpe.Open()

            strCdx = "SELECT * FROM vwMpp WHERE aCve = " & PreparaStr(strClave)

            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDOpe)

            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tblCdx")
            datCdx = dasCdx.Tables("tblCdx")
            If dasCdx IsNot Nothing Then
                davCdx = New DataView()
                davCdx = dasCdx.Tables("tblCdx").DefaultView()
                ' The lines are stored in pesos and shown in dollars in dollar mode, as Save's
                ' Convierte_a_Pesos takes them back.
                If radD.Checked Then
                    ' For example, an aUni of 200 with decTca 20 shows as 10. These assignments
                    ' mark the rows as modified, so Grabar_Cdx rewrites them even if the user
                    ' changes nothing else. aExt is not among Grabar_Cdx's parameters, so its
                    ' converted value is never written.
                    For Each drw As DataRow In datCdx.Rows
                        drw("aUni") = drw("aUni") / decTca : drw("aExt") = drw("aExt") / decTca : drw("aIva") = drw("aIva") / decTca
                    Next
                End If
                grdCdx.DataSource = davCdx
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Resolves the city key in strCiu to the name in column 1 and puts it in lblCiu. When no row
    ''' matches, lblCiu keeps its previous text and bolExisteCiu stays False.
    ''' </summary>
    Private Sub Leer_Ciudad()
        Try
            bolExisteCiu = False
            cnnBDOpeCiu.ConnectionString = modstrcnnBDOpe

            cnnBDOpeCiu.Open()

            strCiudades = "SELECT * FROM OpeCiu WHERE OpeCiu_Cve = " & PreparaStr(strCiu)

            cmdCiudades = New SqlCommand(strCiudades, cnnBDOpeCiu)
            dapCiudades.SelectCommand = New SqlCommand(strCiudades, cnnBDOpeCiu)
            darCiudades = cmdCiudades.ExecuteReader()

            If darCiudades.HasRows = True AndAlso darCiudades.Read() Then
                Try
                    lblCiu.Text = darCiudades.GetString(1).Trim
                Catch ex As Exception
                    lblCiu.Text = ""
                End Try
                bolExisteCiu = True
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdCiudades.Dispose()
            dapCiudades.Dispose()
            darCiudades.Close()
            cnnBDOpeCiu.Close()
            cnnBDOpeCiu.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' decIvaIns ends up as decPiv, the document's IVA percentage. Registra_EnGrid applies it to
    ''' each line's extension.
    ''' </summary>
    Private Sub Definir_DecIvaIns()
        chkIva.Checked = False
        If chkIva.Checked = False Then
            decIvaIns = decPiv
        Else
            Leer_Costo_PorIva()
            decIvaIns = decPorIva
        End If
    End Sub

    ''' <summary>
    ''' Loads the clicked line into the editing fields and marks it as an existing row, so the next
    ''' Registra_EnGrid updates it instead of adding a new one.
    ''' </summary>
    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.DoubleClick, grdCdx.Click
        ' The row index is saved before the totals are recalculated and restored afterwards. This
        ' ensures the row loaded into the editor is the one that was clicked.
        Dim intRenglon As Integer = grdCdx.CurrentRowIndex
        Calcula_total()
        Calcula_TotalExt()
        grdCdx.CurrentRowIndex = intRenglon

        ' On an empty view, nothing is loaded and the buttons stay as they were.
        If davCdx.Count > 0 Then
            strClaveIns = davCdx(grdCdx.CurrentRowIndex).Item("aIns").ToString.Trim
            ' The line key is split into its first character and the rest. For example, "M00123"
            ' becomes "M" in txtTipRec and "00123" in txtRec.
            txtTipRec.Text = Mid(strClaveIns, 1, 1)
            txtRec.Text = Mid(strClaveIns, 2)

            lblRec.Text = davCdx(grdCdx.CurrentRowIndex).Item("aTxt").ToString.Trim
            txtCan.Text = Format(CDec(davCdx(grdCdx.CurrentRowIndex).Item("aCan")), "##0.0000").ToString

            lblUni.Text = davCdx(grdCdx.CurrentRowIndex).Item("aUco").ToString.Trim
            txtUni.Enabled = True
            ' In dollar mode this price is already divided by decTca by Exhibe_Doc, so the user
            ' edits dollars.
            txtUni.Text = Format(CDec(davCdx(grdCdx.CurrentRowIndex).Item("aUni")), "##0.0000").ToString

            Autoriza_Unitario()

            grdCdx.Select(grdCdx.CurrentRowIndex)
            btnBorrar.Visible = True
            btnGrabar.Visible = True
            ActivarInactivar_Grabar(False)

            ' This stays False until Registra_EnGrid has written this row back, and
            ' Registra_EnGrid then resets it to True.
            bolNuevoCdx = False
            txtCan.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Discards the edit, reloads the parameters and lines, and re-enables saving only if lines
    ''' remain. strClaveConc is set to ten "0" characters before Leer_Cdx reads.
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
    ''' Writes the editor's values into the current or new grid row and then clears the editor for
    ''' the next line.
    ''' </summary>
    Private Sub Proceso_BorraModifica()
        Registra_EnGrid()
        btnBorrar.Visible = False
        btnGrabar.Visible = False
        Inicializar_Insumo()
        txtRec.Focus()
    End Sub

    ''' <summary>
    ''' A price that can't be parsed becomes 0 instead of stopping the entry. For example, decCan
    ''' 2.5 and "12" give 12.0000 and an extension of 30.
    ''' </summary>
    Private Sub Proceso_Registrar()
        Try
            decUni = CDec(txtUni.Text)
        Catch ex As Exception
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
    ''' Writes the editor into davCdx and recomputes the extension and IVA. For example, 30 × 16 /
    ''' 100 gives an aIva of 4.8. A new row is added when bolNuevoCdx is True; otherwise the row at
    ''' the grid's current index is overwritten, which relies on the grid being bound to davCdx.
    ''' </summary>
    Private Sub Registra_EnGrid()
        Tipo_de_Cambio()
        decExt = decCan * decUni

        If bolNuevoCdx = True Then
            ' Unbound while the row is added: Mono's DataGrid, bound, fails on the new row and then ignores every row change.
            grdCdx.DataSource = Nothing
            Try
                Dim drCdx As DataRowView = davCdx.AddNew
                drCdx.BeginEdit()
                drCdx.Item("aIns") = strClaveRec.Trim
                drCdx.Item("aTxt") = lblRec.Text.Trim
                drCdx.Item("aCan") = decCan
                drCdx.Item("aUco") = lblUni.Text.Trim
                drCdx.Item("aUni") = decUni
                drCdx.Item("aExt") = decExt
                drCdx.Item("aIva") = decExt * decIvaIns / 100
                drCdx.EndEdit()
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
            ' The view is rebound even when adding failed, so the grid always shows davCdx again.
            grdCdx.DataSource = davCdx
        Else
            Try
                davCdx(grdCdx.CurrentRowIndex).Item("aIns") = strClaveRec.Trim
                davCdx(grdCdx.CurrentRowIndex).Item("aTxt") = lblRec.Text.Trim
                davCdx(grdCdx.CurrentRowIndex).Item("aCan") = decCan
                davCdx(grdCdx.CurrentRowIndex).Item("aUco") = lblUni.Text.Trim
                davCdx(grdCdx.CurrentRowIndex).Item("aUni") = decUni
                davCdx(grdCdx.CurrentRowIndex).Item("aExt") = decExt
                davCdx(grdCdx.CurrentRowIndex).Item("aIva") = decExt * decIvaIns / 100
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        End If

        Calcula_total()
        Calcula_TotalExt()
        ' Afterwards the next entry counts as new unless a grid click marks an existing row.
        bolNuevoCdx = True
    End Sub

    ''' <summary>
    ''' In dollar mode the grid holds dollar amounts, so they are turned back into pesos before the
    ''' header and lines are written.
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
    ''' Resets the form after a save in the same way as a cancel, reloading the lines with
    ''' strClaveConc set to ten "0" characters.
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
    ''' Saves the header to OpePdp, then the lines through Grabar_Cdx, then deletes the document's
    ''' OpeInc rows. The key is rebuilt from modAno followed by the trimmed folio in txtFac.
    ''' </summary>
    Private Sub Grabar_Doc()

        Tipo_de_Cambio()

        If radP.Checked Then
            ' This flag is the one Leer_ProgDeProd reads back: "0" for pesos and "1" for dollars.
            strMon = "0"
        Else
            strMon = "1"
        End If

        Try
            decPiv = CDec(lblIva.Text)
        Catch ex As Exception
            decPiv = 0
        End Try

        Try
            decIva = CDec(txtIva.Text)
        Catch ex As Exception
            decIva = 0
        End Try

        ' The IVA shown in dollars is turned back into pesos for OpePdp_Iva. For example, 8.00
        ' with decTca 20 gives 160.
        If radD.Checked Then
            decIva = decIva * decTca
        End If

        strClave = modAno & Me.txtFac.Text.Trim
        bolExisteDoc = True

        ' The date is sent as yyyyMMdd text. An unparseable date throws here, before the Try, and
        ' so escapes this method.
        strFechaG = Format(CDate(dtpFec.Text), "yyyyMMdd").ToString

        Try
            If bolExisteDoc = True Then
                ' OpePdp_Iva gets the peso amount, while OpePdp_IvaPdp and OpePdp_SubPdp get the
                ' values exactly as they are displayed.
                strCompras = "UPDATE OpePdp " _
                    & "SET " _
                    & "OpePdp_Cli = " & PreparaStr(txtCli.Text) _
                    & " ,OpePdp_Fec = " & PreparaStr(strFechaG) _
                    & " ,OpePdp_Tca = " & PreparaStr(CStr(decTca)) _
                    & " ,OpePdp_Piv = " & PreparaStr(CStr(decPiv)) _
                    & " ,OpePdp_Iva = " & PreparaStr(CStr(decIva)) _
                    & " ,OpePdp_Mon = " & PreparaStr(strMon) _
                    & " ,OpePdp_Tiv = " & PreparaStr(txtTabIva.Text.Trim) _
                    & " ,OpePdp_SubPdp = " & PreparaStr(CStr(CDec(lblSub.Text))) _
                    & " ,OpePdp_IvaPdp = " & PreparaStr(CStr(CDec(txtIva.Text))) _
                    & " WHERE OpePdp_Cve = " & PreparaStr(strClave)

                dapCompras.UpdateCommand = New SqlCommand(strCompras, cnnBDOpe)
                strDatos = strCompras
                Actualiza_datos()
                ' If the header write fails, the audit entry, the lines and the OpeInc deletion
                ' are all skipped.
                If Not bolActualizaOk Then Exit Sub
                ' strTipo and strActividad are the inputs Registra_seguridad records for this
                ' change.
                strTipo = "M"
                strActividad = "Modificación: Prog Producción " & txtFac.Text.Trim & " " & dtpFec.Value.ToShortDateString
                Registra_seguridad()
            Else
                ' The values are positional, so their order must match the OpePdp column order.
                ' The capturing user's key and name and a literal "0" are included.
                strCompras = "INSERT INTO OpePdp " _
                    & "VALUES (" _
                    & PreparaStr(strClave) & "," _
                    & PreparaStr(txtCli.Text) & "," _
                    & PreparaStr(strFechaG) & "," _
                    & PreparaStr(CStr(decTca)) & "," _
                    & PreparaStr(CStr(decPiv)) & "," _
                    & PreparaStr(CStr(decIva)) & "," _
                    & PreparaStr(strMon) & "," _
                    & PreparaStr(txtTabIva.Text.Trim) & "," _
                    & PreparaStr(modClaveUsuarioAcceso) & "," _
                    & PreparaStr(modNombreUsuarioAcceso) & "," _
                    & PreparaStr("0") & "," _
                    & PreparaStr(CStr(CDec(lblSub.Text))) & "," _
                    & PreparaStr(CStr(CDec(txtIva.Text))) _
                    & ")"

                dapCompras.InsertCommand = New SqlCommand(strCompras, cnnBDOpe)
                strDatos = strCompras
                Actualiza_datos()
                If Not bolActualizaOk Then Exit Sub
                strTipo = "A"
                strActividad = "Alta: Prog Producción, " & txtFac.Text.Trim & ", " & dtpFec.Value.ToShortDateString
                Registra_seguridad()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCompras.Dispose()
        End Try
        ' Reached after the Catch as well. An exception while building the header statement does
        ' not stop the lines from being saved.
        Grabar_Cdx()
        Borrar_CuantPdp()

    End Sub

    ''' <summary>
    ''' Removes every OpeInc row tied to this document through Actualiza_datos. That method reports
    ''' its own errors, so this Catch sees only failures outside it.
    ''' </summary>
    Private Sub Borrar_CuantPdp()
        Try
            strInsC = "DELETE " _
            & "FROM OpeInc WHERE OpeInc_Pdp = " & PreparaStr(strClave)

            dapInsC.InsertCommand = New SqlCommand(strInsC, cnnBDOpe)
            strDatos = strInsC
            Actualiza_datos()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapInsC.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Multiplies aUni and aIva of every row by decTca, reversing the division done for display.
    ''' For example, 10 × 20 gives 200. aExt is left in dollars.
    ''' </summary>
    Private Sub Convierte_a_Pesos()
        Tipo_de_Cambio()

        If davCdx.Count > 0 Then
            For intI = 0 To davCdx.Count - 1
                Try
                    dr1 = davCdx(intI).Row
                    ' A row whose values can't be multiplied, such as a null, keeps its values and
                    ' the loop continues. strClaveRec ends holding the last row's key.
                    Try
                        strClaveRec = CStr(dr1.Item("aIns"))
                        dr1.Item("aUni") = dr1.Item("aUni") * decTca
                        dr1.Item("aIva") = dr1.Item("aIva") * decTca
                    Catch ex As Exception

                    End Try
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
            Next
        End If
    End Sub

    ''' <summary>
    ''' Gives dapCdx insert, update and delete commands on OpeMpp and lets Update choose among them
    ''' by row state. Added rows are inserted under strClave, modified rows are updated by aCon, and
    ''' deleted rows are removed by aCon. Rows loaded and left unchanged are not sent.
    ''' </summary>
    Private Sub Grabar_Cdx()
        Try
            cnnBDOpeCdx.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdx.Open()

            Dim strFechaCap As String = Format(Today(), "yyyyMMdd").ToString

            ' Create an InsertCommand.
            Dim dtaSelCmd As New SqlCommand("Insert " _
            & "OpeMpp (" _
            & "OpeMpp_Cve," _
            & "OpeMpp_Ins," _
            & "OpeMpp_Can," _
            & "OpeMpp_Uni," _
            & "OpeMpp_Iva," _
            & "OpeMpp_Txt" _
            & ") " _
            & "values (@aCveIns,@aIns,@aCan,@aUni,@aIva,@aTxt)")
            dtaSelCmd.Parameters.AddWithValue("@aCveIns", strClave)
            ' The size and source column map each parameter to the DataRow column of the same
            ' name, so each row supplies its own values.
            dtaSelCmd.Parameters.Add("@aIns", SqlDbType.Char, 6, "aIns")
            dtaSelCmd.Parameters.Add("@aCan", SqlDbType.Decimal, 9, "aCan")
            dtaSelCmd.Parameters.Add("@aUni", SqlDbType.Decimal, 9, "aUni")
            dtaSelCmd.Parameters.Add("@aIva", SqlDbType.Decimal, 9, "aIva")
            dtaSelCmd.Parameters.Add("@aTxt", SqlDbType.Char, 250, "aTxt")
            dtaSelCmd.Connection = cnnBDOpeCdx
            Me.dapCdx.InsertCommand = dtaSelCmd

            ' Create an UpdateCommand.
            Dim dtaUpdCmd As New SqlCommand("Update " _
            & "OpeMpp " _
            & "Set " _
            & "OpeMpp_Cve = " & PreparaStr(strClave) & ", " _
            & "OpeMpp_Ins = @aIns, " _
            & "OpeMpp_Can = @aCan, " _
            & "OpeMpp_Uni = @aUni, " _
            & "OpeMpp_Iva = @aIva, " _
            & "OpeMpp_Txt = @aTxt" _
            & " Where OpeMpp_Con=@aCon")
            dtaUpdCmd.Parameters.Add("@aCon", SqlDbType.Int, 4, "aCon")
            dtaUpdCmd.Parameters.Add("@aCve", SqlDbType.Char, 10, "aCve")
            dtaUpdCmd.Parameters.Add("@aIns", SqlDbType.Char, 6, "aIns")
            dtaUpdCmd.Parameters.Add("@aCan", SqlDbType.Decimal, 9, "aCan")
            dtaUpdCmd.Parameters.Add("@aUni", SqlDbType.Decimal, 9, "aUni")
            dtaUpdCmd.Parameters.Add("@aIva", SqlDbType.Decimal, 9, "aIva")
            dtaUpdCmd.Parameters.Add("@aTxt", SqlDbType.Char, 250, "aTxt")
            dtaUpdCmd.Connection = cnnBDOpeCdx
            Me.dapCdx.UpdateCommand = dtaUpdCmd

            ' Create a DeleteCommand.
            Dim dtaDelCmd As New SqlCommand("Delete " _
            & "OpeMpp " _
            & "Where OpeMpp_Con=@aCon")
            dtaDelCmd.Parameters.Add("@aCon", SqlDbType.Int, 4, "aCon")
            dtaDelCmd.Connection = cnnBDOpeCdx
            Me.dapCdx.DeleteCommand = dtaDelCmd

            ' Update commits each row that succeeds. By the adapter's default, it then accepts
            ' that row's changes, so a second save does not insert it again.
            Me.dapCdx.Update(Me.dasCdx, "tblCdx")

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx.Dispose()
            cnnBDOpeCdx.Close()
            cnnBDOpeCdx.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' False until Actualiza_datos finishes its statement without error. Grabar_Doc checks it
    ''' before going on.
    ''' </summary>
    Private bolActualizaOk As Boolean

    ''' <summary>
    ''' Runs the statement in strDatos on cnnBDOpe, which is freshly opened here, so callers must
    ''' set strDatos first. Errors are shown here and not rethrown, so callers learn of a failure
    ''' only through bolActualizaOk.
    ''' </summary>
    Private Sub Actualiza_datos()
        bolActualizaOk = False
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe

            cnnBDOpe.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
            bolActualizaOk = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs strDatos on cnnBDOpe without opening or closing it, so the caller must have it open. It
    ''' sets no success flag, and an error is only shown.
    ''' </summary>
    Private Sub Actualiza_datos2()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub
End Class
End Namespace
