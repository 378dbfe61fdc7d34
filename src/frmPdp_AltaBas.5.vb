Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Namespace NormeZa
Partial Public Class frmPdp_AltaBas
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to False at the start of Actualiza_datos and to True only after its statement runs
    ''' without an exception. Proceso_grabar and Proceso_borrar read it right after each call to
    ''' stop before logging the activity.
    ''' </summary>
    Private bolActualizaOk As Boolean

    ''' <summary>
    ''' Writes the pending changes in dasCdx table tblCdx back to OpeCdx. dapCdx.Update picks the
    ''' insert, update or delete command for each row from its RowState. Parameters built with a
    ''' source column ("aIns", "aVol", "aCon") take their values from the row's columns of those
    ''' names. The dataset must already have been filled by Exhibe_cdx or Carga_FormatoCdx and
    ''' edited through grdCdx.
    ''' </summary>
    Private Sub Grabar_Cdx()
        Try
            ' The connection string is assigned before every Open because each method here closes
            ' and disposes the connection in its Finally block.
            cnnBDOpeCdx.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdx.Open()
            Dim comando As SqlCommand
            Dim cmdInsert As New SqlCommand("Insert OpeCdx (OpeCdx_Cve,OpeCdx_Ins,OpeCdx_Vol) values (@aCve,@aIns,@aVol)")
            ' @aCve has a fixed value rather than a source column, so every row inserted in this
            ' call gets the current strClaveBas as its key.
            cmdInsert.Parameters.Add("@aCve", SqlDbType.VarChar).Value = strClaveBas
            cmdInsert.Parameters.Add("@aIns", SqlDbType.Char, 6, "aIns")
            cmdInsert.Parameters.Add("@aVol", SqlDbType.Decimal, 9, "aVol")
            cmdInsert.Connection = cnnBDOpeCdx
            dapCdx.InsertCommand = cmdInsert
            ' The key is concatenated into the statement text. Each modified row is matched by
            ' OpeCdx_Con, taken from its aCon column, and is also assigned the current
            ' strClaveBas.
            Dim cmdUpdate As New SqlCommand("Update OpeCdx Set OpeCdx_Cve = " + PreparaStr(strClaveBas) + ", OpeCdx_Ins = @aIns, OpeCdx_Vol = @aVol Where OpeCdx_Con=@aCon")
            cmdUpdate.Parameters.Add("@aCon", SqlDbType.Int, 4, "aCon")
            cmdUpdate.Parameters.Add("@aIns", SqlDbType.Char, 6, "aIns")
            cmdUpdate.Parameters.Add("@aVol", SqlDbType.Decimal, 9, "aVol")
            cmdUpdate.Connection = cnnBDOpeCdx
            dapCdx.UpdateCommand = cmdUpdate
            comando = New SqlCommand("Delete OpeCdx Where OpeCdx_Con=@aCon")
            comando.Parameters.Add("@aCon", SqlDbType.Int, 4, "aCon")
            comando.Connection = cnnBDOpeCdx
            dapCdx.DeleteCommand = comando
            ' No transaction wraps the rows. If one row fails, Update stops with an exception, and
            ' rows already sent stay written.
            dapCdx.Update(dasCdx, "tblCdx")
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx.Dispose()
            cnnBDOpeCdx.Close()
            cnnBDOpeCdx.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Loads the vwCdx rows whose aCve equals strClaveBas into a new dasCdx and binds them to
    ''' grdCdx. Grabar_Cdx later saves that same dataset, so grid edits become row changes in
    ''' tblCdx. It must run after Leer_Bas has set strClaveBas.
    ''' </summary>
    Private Sub Exhibe_cdx()
        Try
            cnnBDOpeCdx.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdx.Open()
            strCdx = "SELECT * FROM vwCdx WHERE aCve = " + PreparaStr(strClaveBas)
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDOpeCdx)
            dasCdx = New DataSet()
            dapCdx.Fill(dasCdx, "tblCdx")
            datCdx = dasCdx.Tables("tblCdx")
            If dasCdx Is Nothing Then
            Else
                davCdx = New DataView()
                ' The grid is bound to the table's DefaultView, so edits made in the grid land in
                ' the tblCdx rows that Grabar_Cdx sends.
                davCdx = dasCdx.Tables("tblCdx").DefaultView
                grdCdx.DataSource = davCdx
            End If
        Catch ex As Exception
            ' Err.Number and Err.Description come from the Visual Basic Err object, which is
            ' filled in for the exception being caught.
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDOpeCdx.Close()
            cnnBDOpeCdx.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Unlike Exhibe_cdx, it reuses the existing dasCdx and clears it, so dasCdx must not be
    ''' Nothing. Clearing drops any grid changes not yet saved. It then loads the rows for the fixed
    ''' key '000000' and rebinds grdCdx.
    ''' </summary>
    Private Sub Carga_FormatoCdx()
        Try
            dasCdx.Clear()
            cnnBDOpeCdx.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdx.Open()
            strCdx = "SELECT * FROM vwCdx WHERE aCve='000000'"
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDOpeCdx)
            dapCdx.Fill(dasCdx, "tblCdx")
            davCdx = New DataView()
            davCdx = dasCdx.Tables("tblCdx").DefaultView
            grdCdx.DataSource = davCdx
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx.Dispose()
            cnnBDOpeCdx.Close()
            cnnBDOpeCdx.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Resets the supply entry area. Type and code become editable again, volume stays disabled,
    ''' and the clear button is hidden. Focus moves to the type box for the next entry.
    ''' </summary>
    Private Sub Limpiar_Insumo()
        txtTipIns.Enabled = True
        txtIns.Enabled = True
        txtTipIns.Text = ""
        txtIns.Text = ""
        lblIns.Text = ""
        lblUni.Text = ""
        lblPan.Text = ""
        txtVol.Text = ""
        txtVol.Enabled = False
        btnLimpiar.Visible = False
        txtTipIns.Focus()
    End Sub

    ''' <summary>
    ''' Returns the form to its empty state after a save or cancel. It clears the header fields and
    ''' resets the selection vector. It reloads both grids with their fixed keys and sets
    ''' bolNuevoCdx to True.
    ''' </summary>
    Private Sub Inicializar_camposTxt()
        txtBas.Text = ""
        txtDes.Text = ""
        txtUni.Text = ""
        txtFr.Text = ""
        txtGpo.Text = ""
        lblGpo.Text = ""
        txtTipIns.Text = ""
        txtIns.Text = ""
        lblIns.Text = ""
        txtVol.Text = ""
        txtPrep.Text = ""
        lblReg.Text = ""
        lblTot.Text = ""
        lblTotTot.Text = ""
        lblFr.Text = ""
        picBas.Image = Nothing
        cmbBas.Text = Nothing
        ' StrDup(100, "0") builds a string of 100 "0" characters. Leer_Bas loads the same variable
        ' from column 4 of OpeBas, and Proceso_grabar writes it to OpeBas_Sel.
        modVecSel = StrDup(100, "0")
        Exhibir_VecSel()
        ErrorProv.SetError(txtDes, "")
        ErrorProv.SetError(txtUni, "")
        Exhibe_gridSel2()
        Carga_FormatoCdx()
        bolNuevoCdx = True
    End Sub

    Private Sub ActivarInactivar_campos(ByVal bolValor As Boolean)
        txtDes.Enabled = bolValor
        txtUni.Enabled = bolValor
        txtFr.Enabled = bolValor
        txtGpo.Enabled = bolValor
        fraSel.Enabled = bolValor
        cmbBas.Enabled = bolValor
        picBas.Enabled = bolValor
        grdSel.Enabled = bolValor
        txtTipIns.Enabled = bolValor
        txtIns.Enabled = bolValor
        ' Volume stays disabled whichever value is passed.
        txtVol.Enabled = False
        txtPrep.Enabled = bolValor
        GuardarToolStripButton.Enabled = bolValor
        NuevoToolStripButton.Enabled = bolValor
        CortarToolStripButton.Enabled = bolValor
        SelecciónSkusToolStripButton.Enabled = bolValor
        ImagenToolStripButton1.Enabled = bolValor
    End Sub

    ''' <summary>
    ''' Switches only the save, SKU selection and cut buttons, leaving the entry fields as they are.
    ''' </summary>
    Private Sub ActivarInactivar_Grabar(ByVal bolValor As Boolean)
        GuardarToolStripButton.Enabled = bolValor
        SelecciónSkusToolStripButton.Enabled = bolValor
        CortarToolStripButton.Enabled = bolValor
    End Sub

    Private Sub Proceso_claveIns()
        Leer_Ins()
    End Sub

    ''' <summary>
    ''' The order matters. Leer_Bas sets strClaveBas and bolExisteBas, and Exhibe_cdx filters by
    ''' that key. The extension and total calculations come last, after grdCdx is loaded.
    ''' </summary>
    Private Sub Proceso_claveBas()
        ActivarInactivar_campos(True)
        Leer_Bas()
        Exhibe_gridSel()
        Habilitar_Sel()
        Exhibe_cdx()
        Calcular_ExtensionGrid()
        Calcula_total()
    End Sub

    ''' <summary>
    ''' Builds the supply key by joining type and code, for example "01" and "0123" give "010123".
    ''' It shows columns 1, 3 and 5 of the first OpeIns row. Each column is read in its own Try, so
    ''' a NULL or mistyped column blanks only its label. bolExisteIns becomes True if any of the
    ''' three reads succeeds.
    ''' </summary>
    Private Sub Leer_Ins()
        strClaveIns = txtTipIns.Text + txtIns.Text
        Try
            bolExisteIns = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = " + PreparaStr(strClaveIns)
            cmdIns = New SqlCommand(strIns, cnnBDOpe)
            dapIns.SelectCommand = New SqlCommand(strIns, cnnBDOpe)
            darIns = cmdIns.ExecuteReader
            If darIns.HasRows = False Then
                lblIns.Text = ""
                lblUni.Text = ""
                lblPan.Text = ""
            Else
                If darIns.Read Then
                    Try
                        lblIns.Text = darIns.GetString(1).Trim()
                        bolExisteIns = True
                    Catch ex As Exception
                        lblIns.Text = ""
                    End Try
                    Try
                        lblUni.Text = darIns.GetString(3).Trim()
                        bolExisteIns = True
                    Catch ex As Exception
                        lblUni.Text = ""
                    End Try
                    Try
                        decPan = darIns.GetDecimal(5)
                        ' For example, 1234.5 is shown as "1,234.5000". decPan keeps the
                        ' unformatted value for later calculations.
                        lblPan.Text = Format(darIns.GetDecimal(5), "#,##0.0000").ToString
                        bolExisteIns = True
                    Catch ex As Exception
                        decPan = 0
                        lblPan.Text = Format(0, "#,##0.0000").ToString
                    End Try
                Else
                    lblIns.Text = ""
                    lblUni.Text = ""
                    lblPan.Text = ""
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            ' Checked because an exception before ExecuteReader may leave darIns as Nothing.
            If darIns IsNot Nothing Then darIns.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Refreshes only decPan from column 5 of OpeIns. It uses strClaveIns as already set by the
    ''' caller, without rebuilding it from the text boxes. decPan is 0 when no row is found or the
    ''' column cannot be read as a decimal.
    ''' </summary>
    Private Sub Leer_PrecioAnalisis()
        Try
            bolExisteIns = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = " + PreparaStr(strClaveIns)
            cmdIns = New SqlCommand(strIns, cnnBDOpe)
            dapIns.SelectCommand = New SqlCommand(strIns, cnnBDOpe)
            darIns = cmdIns.ExecuteReader
            If darIns.HasRows = False Then
                decPan = 0
            Else
                If darIns.Read Then
                    Try
                        decPan = darIns.GetDecimal(5)
                        bolExisteIns = True
                    Catch ex As Exception
                        decPan = 0
                        lblIns.Text = ""
                    End Try
                Else
                    decPan = 0
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            If darIns IsNot Nothing Then darIns.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Loads the basic header for the key built from txtTipBas and txtBas. Each field has its own
    ''' empty Catch, so a NULL column leaves that control with whatever it held before. bolExisteBas
    ''' becomes True only when a row was read, and Proceso_grabar uses it to choose between UPDATE
    ''' and INSERT.
    ''' </summary>
    Private Sub Leer_Bas()
        strClaveBas = txtTipBas.Text + txtBas.Text

        Try
            bolExisteBas = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strBas = "SELECT * FROM OpeBas WHERE OpeBas_Cve = " + PreparaStr(strClaveBas)
            cmdBas = New SqlCommand(strBas, cnnBDOpe)
            dapBas.SelectCommand = New SqlCommand(strBas, cnnBDOpe)
            darBas = cmdBas.ExecuteReader
            If darBas.HasRows Then
                If darBas.Read Then
                    Try
                        txtDes.Text = darBas.GetString(1).Trim()
                    Catch ex As Exception
                    End Try
                    Try
                        txtUni.Text = darBas.GetString(2).Trim()
                    Catch ex As Exception
                    End Try
                    Try
                        txtGpo.Text = darBas.GetString(3).Trim()
                        ' Leer_Gpo runs while this method's reader is still open on cnnBDOpe. It
                        ' therefore uses its own connection, cnnBDOpeGpo, instead of opening
                        ' cnnBDOpe a second time.
                        Leer_Gpo()
                    Catch ex As Exception
                    End Try
                    Try
                        modVecSel = darBas.GetString(4).Trim()
                        Exhibir_VecSel()
                    Catch ex As Exception
                    End Try
                    Try
                        ' strBas is reused here to hold the image file name stored in column 5.
                        ' That name is then selected in cmbBas, whose items come from
                        ' Proceso_CargarLogos.
                        strBas = darBas.GetString(5).Trim()
                        cmbBas.SelectedItem = strBas
                    Catch ex As Exception
                    End Try
                    Try
                        txtPrep.Text = darBas.GetString(6).Trim()
                    Catch ex As Exception
                    End Try
                    Try
                        ' When column 9 is NULL or not a decimal, decFr falls back to 1. The "##0"
                        ' format shows a whole number, for example 2.6 becomes "3".
                        decFr = darBas.GetDecimal(9)
                    Catch ex As Exception
                        decFr = 1
                    End Try
                    txtFr.Text = Format(decFr, "##0")
                    bolExisteBas = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdBas.Dispose()
            dapBas.Dispose()
            If darBas IsNot Nothing Then darBas.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Disposes the previously loaded image before loading the new one, because an image from
    ''' Image.FromFile keeps its file open until disposed. The path joins modPathRecetas with the
    ''' file name selected in cmbBas. Any failure is ignored, and if an earlier image existed the
    ''' picture box stays hidden.
    ''' </summary>
    Private Sub Exhibe_Imagen()
        Try
            If IsNothing(imgImagen) = False Then
                picBas.Hide()
                imgImagen.Dispose()
            End If
            imgImagen = Image.FromFile(modPathRecetas & IO.Path.DirectorySeparatorChar & cmbBas.SelectedItem)
            picBas.Image = imgImagen
            picBas.Show()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Looks up txtGpo in OpeGpo and shows column 1 in lblGpo. It relies on MsgErr having been
    ''' filled by Msg_Error for the error text.
    ''' </summary>
    Private Sub Leer_Gpo()
        lblGpo.Text = ""
        bolExisteGpo = False
        Try
            cnnBDOpeGpo.ConnectionString = modstrcnnBDOpe
            cnnBDOpeGpo.Open()
            strGpo = "SELECT * FROM OpeGpo WHERE OpeGpo_Clave = " + PreparaStr(txtGpo.Text)
            cmdGpo = New SqlCommand(strGpo, cnnBDOpeGpo)
            dapGpo.SelectCommand = New SqlCommand(strGpo, cnnBDOpeGpo)
            darGpo = cmdGpo.ExecuteReader
            If darGpo.HasRows Then
                If darGpo.Read Then
                    Try
                        lblGpo.Text = darGpo.GetString(1).Trim()
                        bolExisteGpo = True
                    Catch ex As Exception
                        lblGpo.Text = ""
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdGpo.Dispose()
            dapGpo.Dispose()
            If darGpo IsNot Nothing Then darGpo.Close()
            cnnBDOpeGpo.Close()
            cnnBDOpeGpo.Dispose()
        End Try
        ' This check runs after the Finally block, so a query that threw an exception also marks
        ' the group as missing.
        If bolExisteGpo = False Then
            Beep()
            ErrorProv.SetError(txtGpo, MsgErr(6))
        Else
            ErrorProv.SetError(txtGpo, "")
        End If
    End Sub

    ''' <summary>
    ''' Saves the header, then the grid rows, then resets the form. An invalid description stops the
    ''' save before anything is written. If a header write reports failure, Exit Sub skips
    ''' Grabar_Cdx and the reset, leaving the entries on screen for another try.
    ''' </summary>
    Private Sub Proceso_grabar()
        strClaveBas = txtTipBas.Text + txtBas.Text
        If ValidaDesc() = False Then
            txtDes.Focus()
            Exit Sub
        End If
        Asignar_VecSel()
        Try
            ' An empty or non-numeric factor becomes 1. For example, "abc" has Val 0 and gives 1,
            ' while "12" gives 12.
            If Len(txtFr.Text) = 0 Or Val(txtFr.Text) = 0 Then
                decFr = 1
            Else
                decFr = CDec(txtFr.Text)
            End If
        Catch ex As Exception
            decFr = 1
        End Try

        Try
            If bolExisteBas = True Then
                strIns = "UPDATE OpeBas SET OpeBas_Des = " + PreparaStr(txtDes.Text.Trim()) +
                        " ,OpeBas_Uni = " + PreparaStr(txtUni.Text.Trim()) +
                        " ,OpeBas_Gpo = " + PreparaStr(txtGpo.Text.Trim()) +
                        " ,OpeBas_Sel = " + PreparaStr(modVecSel) +
                        " ,OpeBas_Img = " + PreparaStr(cmbBas.Text.Trim()) +
                        " ,OpeBas_Pre = " + PreparaStr(txtPrep.Text.Trim()) +
                        " ,OpeBas_Fr = " + PreparaStr(CStr(decFr)) +
                          " WHERE OpeBas_Cve = " + PreparaStr(strClaveBas)
                dapIns.UpdateCommand = New SqlCommand(strIns, cnnBDOpe)
                strDatos = strIns
                Actualiza_datos()
                If Not bolActualizaOk Then Exit Sub
                strTipo = "M"
                strActividad = "Modificación: Básico, " & strClaveBas & ", " & txtDes.Text.Trim()
                Registra_seguridad()
                Beep()
            Else
                byteImagen = 0
                ' The INSERT has no column list, so the values must follow the table's column
                ' order. Two fixed zeros come before the factor, which is the tenth value.
                ' Leer_Bas reads the factor from index 9, matching that position.
                strIns = "INSERT INTO OpeBas VALUES (" + PreparaStr(strClaveBas) +
                        "," + PreparaStr(txtDes.Text.Trim()) +
                        "," + PreparaStr(txtUni.Text.Trim()) +
                        "," + PreparaStr(txtGpo.Text) +
                        "," + PreparaStr(modVecSel) +
                        "," + PreparaStr(cmbBas.Text.Trim()) +
                        "," + PreparaStr(txtPrep.Text.Trim()) +
                        "," + PreparaStr(0) +
                        "," + PreparaStr("0") +
                        "," + PreparaStr(decFr) + ")"
                dapIns.InsertCommand = New SqlCommand(strIns, cnnBDOpe)
                strDatos = strIns
                Actualiza_datos()
                If Not bolActualizaOk Then Exit Sub
                ' Marking the basic as existing makes a later save on the same key an UPDATE.
                bolExisteBas = True
                strTipo = "A"
                strActividad = "Alta: Básico, " & strClaveBas & ", " & txtDes.Text.Trim()
                Registra_seguridad()
                Beep()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapIns.Dispose()
        End Try
        ' Grabar_Cdx must run before Inicializar_camposTxt, because Carga_FormatoCdx inside it
        ' clears dasCdx and would discard the grid changes.
        Grabar_Cdx()
        Inicializar_camposTxt()
        ActivarInactivar_campos(False)
        txtBas.Enabled = True
        txtBas.Focus()
    End Sub

    ''' <summary>
    ''' Discards unsaved header and grid edits by reloading the empty state, then disables editing
    ''' and returns focus to the key box.
    ''' </summary>
    Private Sub Proceso_cancelar()
        Inicializar_camposTxt()
        ActivarInactivar_campos(False)
        txtBas.Enabled = True
        txtBas.Focus()
    End Sub

    ''' <summary>
    ''' Asks for confirmation through Exhibe_mensaje with message 1 and reads the answer from
    ''' Respuesta. It deletes the OpeBas header for strClaveBas, then the OpeCdx rows with the same
    ''' key. The detail rows are deleted only if the header delete succeeded.
    ''' </summary>
    Private Sub Proceso_borrar()
        intMensaje = 1
        Exhibe_mensaje()
        If Respuesta = MsgBoxResult.Yes Then
            Try
                strIns = "DELETE OpeBas WHERE OpeBas_Cve = " + PreparaStr(strClaveBas)
                dapIns.DeleteCommand = New SqlCommand(strIns, cnnBDOpe)
                strDatos = strIns
                Actualiza_datos()
                If Not bolActualizaOk Then Exit Sub
                strIns = "DELETE OpeCdx WHERE OpeCdx_Cve = " + PreparaStr(strClaveBas)
                dapIns.DeleteCommand = New SqlCommand(strIns, cnnBDOpe)
                strDatos = strIns
                Actualiza_datos()
                ' The activity is logged whether or not the detail delete succeeded, since
                ' bolActualizaOk is not checked again here.
                strTipo = "B"
                strActividad = "Baja: Básico, " & strClaveBas & ", " & txtDes.Text.Trim()
                Registra_seguridad()
                Beep()
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            Finally
                dapIns.Dispose()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Runs the statement in strDatos as a non-query on cnnBDOpe. Callers pass the SQL in through
    ''' strDatos and read the outcome from bolActualizaOk, which stays False when an exception is
    ''' shown.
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
    ''' Loads every vwSel row whose aCve is at most strMax into a new dasSel and binds it to grdSel.
    ''' </summary>
    Private Sub Exhibe_gridSel()
        Try
            cnnBDOpeSel.ConnectionString = modstrcnnBDOpe
            cnnBDOpeSel.Open()
            strSel = "SELECT * FROM vwSel WHERE aCve <= " + PreparaStr(strMax)
            dapSel.SelectCommand = New SqlCommand(strSel, cnnBDOpeSel)
            dasSel = New DataSet()
            dapSel.Fill(dasSel, "grdSel")
            datSel = dasSel.Tables("grdSel")
            If dasSel Is Nothing Then
            Else
                davSel = New DataView()
                davSel = dasSel.Tables("grdSel").DefaultView
                grdSel.DataSource = davSel
            End If
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapSel.Dispose()
            dasSel.Dispose()
            cnnBDOpeSel.Close()
            cnnBDOpeSel.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Loads the vwSel rows for the fixed key "0000" into grdSel. Inicializar_camposTxt calls it
    ''' when the form is reset.
    ''' </summary>
    Private Sub Exhibe_gridSel2()
        Try
            cnnBDOpeSel.ConnectionString = modstrcnnBDOpe
            cnnBDOpeSel.Open()
            strSel = "SELECT * FROM vwSel WHERE aCve = " + PreparaStr("0000")
            dapSel.SelectCommand = New SqlCommand(strSel, cnnBDOpeSel)
            dasSel = New DataSet()
            dapSel.Fill(dasSel, "grdSel")
            datSel = dasSel.Tables("grdSel")
            If dasSel Is Nothing Then
            Else
                davSel = New DataView()
                davSel = dasSel.Tables("grdSel").DefaultView
                grdSel.DataSource = davSel
            End If
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapSel.Dispose()
            dasSel.Dispose()
            cnnBDOpeSel.Close()
            cnnBDOpeSel.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Fills cmbBas with the .jpg file names in modPathRecetas. Dir with a pattern returns the
    ''' first match, and each Dir() with no argument returns the next. An empty string means no more
    ''' files. Only names are stored, and Exhibe_Imagen joins them with the folder again.
    ''' </summary>
    Private Sub Proceso_CargarLogos()
        cmbBas.Items.Clear()
        Try
            strImg = modPathRecetas + "\*.jpg"
            strImg = Dir(strImg)
            ' With Option Strict Off, a nonzero length is treated as True, so the list is filled
            ' only when at least one file matched.
            If Len(strImg) Then
                cmbBas.Items.Add(strImg)
                Do
                    strImg = Dir()
                    If strImg = "" Then Exit Do
                    cmbBas.Items.Add(strImg)
                Loop While strImg <> ""
            End If
            ' Clearing the text leaves no image selected after the list is rebuilt.
            cmbBas.Text = ""
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Fills MsgErr entries 0 to 10. This must run before Leer_Gpo, which shows MsgErr(6) when a
    ''' group is not found.
    ''' </summary>
    Private Sub Msg_Error()
        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Solo números"
        MsgErr(3) = "Solo letras"
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Opción inválida"
        MsgErr(6) = "No existe el grupo"
        MsgErr(7) = "No existe la tabla de iva"
        MsgErr(8) = "No existe el insumo"
        MsgErr(9) = "No existe el básico"
        MsgErr(10) = "Solo se permite 1,2 o 3"
    End Sub

End Class
End Namespace
