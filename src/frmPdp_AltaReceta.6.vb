' Loads recipe, ingredient, group and basic-recipe records from SQL Server tables into form
' controls and grid rows, recomputes the price of basic recipes used as ingredients, and saves the
' recipe header. Data moves through shared form fields: a key string such as strClaveBas,
' strClaveIns or strClaveRec is set before a reader method runs, and results come back in fields
' such as decFr, decPan, decCtoBas and the bolExiste flags. Each reader opens a shared connection,
' queries by a key quoted with PreparaStr, reads the first row column by column, and closes and
' disposes the connection in Finally. Errors go to message boxes, while a failed single-column
' read is ignored so the remaining fields still load.
Imports System.Data
Imports System.Data.SqlClient

Namespace NormeZa
Partial Public Class frmPdp_AltaReceta
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Recomputes the price (aPan) of each tblCdx row whose ingredient key starts with "4". Such a
    ''' row is a basic recipe, and its price is its total component cost divided by its yield factor
    ''' decFr. cnnBDOpeCdx is opened here and stays open for every Calcular_CostoUnitarioBasico call
    ''' in the loop. Example: components 2 × 10 and 0.5 × 4 give decCtoBas 22, and with decFr 4 the
    ''' row gets aPan 5.5.
    ''' </summary>
    Private Sub Calcular_CostoBasicos()
        cnnBDOpeCdx.ConnectionString = modstrcnnBDOpe
        cnnBDOpeCdx.Open()

        For intId = 0 To davCdx.Count - 1
            Try
                dr1 = dasCdx.Tables("tblCdx").Rows(intId)
                ' Any error inside a row, such as a null aIns or a decFr of 0, is swallowed, so
                ' that row keeps its old price and the loop moves on to the next row.
                Try
                    strIns = dr1("aIns")
                    If Mid(dr1("aIns"), 1, 1) = "4" Then
                        strClaveBas = dr1("aIns")
                        ' Leer_Bas must run first: it sets decFr and writes aDes/aUni into dr1,
                        ' the current row. If no OpeBas row is found, decFr is 1.
                        Leer_Bas()
                        ' Must follow Leer_Bas. decCtoBas is summed from the vwCdx rows for the
                        ' same strClaveBas and is 0 when that query fails.
                        Calcular_CostoUnitarioBasico()
                        dr1("aPan") = (decCtoBas / decFr)
                    End If
                Catch e As System.Exception
                End Try
            Catch e As System.Exception
                ' Reached only for errors outside the inner Try, such as fetching the row itself.
                MessageBox.Show(e.Message.ToString())
            End Try
        Next

        cnnBDOpeCdx.Close()
        cnnBDOpeCdx.Dispose()
    End Sub
    ''' <summary>
    ''' Same recomputation as Calcular_CostoBasicos, applied to the second grid data set dasCdx2
    ''' (table tblCdx2, counted through davCdx2). It still calls Leer_Bas, so descriptions and units
    ''' are written into the tblCdx2 row.
    ''' </summary>
    Private Sub Calcular_CostoBasicosDup()
        cnnBDOpeCdx.ConnectionString = modstrcnnBDOpe
        cnnBDOpeCdx.Open()

        For intId = 0 To davCdx2.Count - 1
            Try
                dr1 = dasCdx2.Tables("tblCdx2").Rows(intId)
                Try
                    strIns = dr1("aIns")
                    If Mid(dr1("aIns"), 1, 1) = "4" Then
                        strClaveBas = dr1("aIns")
                        Leer_Bas()
                        Calcular_CostoUnitarioBasico()
                        dr1("aPan") = (decCtoBas / decFr)
                    End If
                Catch e As System.Exception
                End Try
            Catch e As System.Exception
                MessageBox.Show(e.Message.ToString())
            End Try
        Next

        cnnBDOpeCdx.Close()
        cnnBDOpeCdx.Dispose()
    End Sub
    ''' <summary>
    ''' Looks up basic recipe strClaveBas in OpeBas and copies its description (column 1) and unit
    ''' (column 2) into the current grid row dr1, and its yield factor (column 9) into decFr. decFr
    ''' is reset to 1 before the query, so a missing key or unreadable column never leaves a stale
    ''' divisor.
    ''' </summary>
    Private Sub Leer_Bas()
        Try
            bolExisteBas = False
            decFr = 1
            ' The connection string is set on every call because each call ends by closing and
            ' disposing this same connection object.
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strBas = "SELECT * FROM OpeBas " + _
            "WHERE OpeBas_Cve = " + PreparaStr(strClaveBas)
            cmdBas = New SqlCommand(strBas, cnnBDOpe)
            dapBas.SelectCommand = New SqlCommand(strBas, cnnBDOpe)
            darBas = cmdBas.ExecuteReader
            If darBas.HasRows Then
                If darBas.Read Then
                    ' Each column is read in its own Try, so a null or mistyped column leaves only
                    ' that field unchanged.
                    Try
                        dr1("aDes") = darBas.GetString(1).Trim
                    Catch e As System.Exception
                    End Try
                    Try
                        dr1("aUni") = darBas.GetString(2).Trim
                    Catch e As System.Exception
                    End Try
                    Try
                        decFr = darBas.GetDecimal(9)
                    Catch e As System.Exception
                        decFr = 1
                    End Try
                    bolExisteBas = True
                End If
            End If
        Catch e As System.Exception
            MessageBox.Show(e.Message.ToString())
        Finally
            cmdBas.Dispose()
            dapBas.Dispose()
            darBas.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Same OpeBas lookup as Leer_Bas, but the description and unit go to strDesX and strUniX
    ''' instead of a grid row. Unlike Leer_Bas, it does not reset decFr first, so when no row
    ''' matches, decFr keeps its previous value.
    ''' </summary>
    Private Sub Leer_BasDup()
        Try
            bolExisteBas = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strBas = "SELECT * FROM OpeBas " + _
            "WHERE OpeBas_Cve = " + PreparaStr(strClaveBas)
            cmdBas = New SqlCommand(strBas, cnnBDOpe)
            dapBas.SelectCommand = New SqlCommand(strBas, cnnBDOpe)
            darBas = cmdBas.ExecuteReader
            If darBas.HasRows Then
                If darBas.Read Then
                    Try
                        strDesX = darBas.GetString(1).Trim
                    Catch e As System.Exception
                    End Try
                    Try
                        strUniX = darBas.GetString(2).Trim
                    Catch e As System.Exception
                    End Try
                    Try
                        decFr = darBas.GetDecimal(9)
                    Catch e As System.Exception
                        decFr = 1
                    End Try
                    bolExisteBas = True
                End If
            End If
        Catch e As System.Exception
            MessageBox.Show(e.Message.ToString())
        Finally
            cmdBas.Dispose()
            dapBas.Dispose()
            darBas.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Sums aVol × aPan over the vwCdx rows whose aCve equals strClaveBas and leaves the total in
    ''' decCtoBas. It uses cnnBDOpeCdx, whose connection string the caller must already have set.
    ''' Rows with a null or non-numeric volume or price add nothing, and a failed query leaves the
    ''' total at 0.
    ''' </summary>
    Private Sub Calcular_CostoUnitarioBasico()
        decCtoBas = 0
        Try
            strCdxBas = "SELECT * FROM vwCdx WHERE aCve = " + PreparaStr(strClaveBas)
            dapCdxBas.SelectCommand = New SqlClient.SqlCommand(strCdxBas, cnnBDOpeCdx)
            dasCdxBas = New DataSet
            dapCdxBas.Fill(dasCdxBas, "tblCdxBas")
            datCdxBas = dasCdxBas.Tables("tblCdxBas")
            If Not dasCdxBas Is Nothing Then
                davCdxBas = New DataView
                davCdxBas = dasCdxBas.Tables("tblCdxBas").DefaultView()
                decCtoBas = 0
                ' Example: rows (aVol 3, aPan 2) and (aVol 1, aPan null) give decCtoBas 6.
                For intJ = 0 To davCdxBas.Count - 1
                    Try
                        dr2 = dasCdxBas.Tables("tblCdxBas").Rows(intJ)
                        Try
                            decCtoBas += dr2("aVol") * dr2("aPan")
                        Catch e As System.Exception
                        End Try
                    Catch e As Exception
                        MessageBox.Show(e.Message.ToString())
                    End Try
                Next
            End If
        Catch e As System.Exception
            MessageBox.Show("Error al exhibir grid: " + Err.Number.ToString() + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdxBas.Dispose()
            dasCdxBas.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Builds the ingredient key from the type and code text boxes, shows the OpeIns description
    ''' (column 1) and unit (column 3) in the labels, and loads the price (column 5) into decPan.
    ''' bolExisteIns becomes True if any of the three columns is read. A failed price read sets
    ''' decPan to 0, but when no row matches, decPan is left as it was and only the labels are
    ''' cleared.
    ''' </summary>
    Private Sub Leer_Ins()
        strClaveIns = Me.txtTipIns.Text + Me.txtIns.Text
        Try
            bolExisteIns = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strIns = "SELECT * FROM OpeIns " + _
            "WHERE OpeIns_Cve = " + PreparaStr(strClaveIns)
            cmdIns = New SqlCommand(strIns, cnnBDOpe)
            dapIns.SelectCommand = New SqlCommand(strIns, cnnBDOpe)
            darIns = cmdIns.ExecuteReader
            If darIns.HasRows Then
                If darIns.Read Then
                    Try
                        Me.lblIns.Text = darIns.GetString(1).Trim
                        bolExisteIns = True
                    Catch e As System.Exception
                        Me.lblIns.Text = ""
                    End Try
                    Try
                        Me.lblUni.Text = darIns.GetString(3).Trim
                        bolExisteIns = True
                    Catch e As System.Exception
                        Me.lblUni.Text = ""
                    End Try
                    Try
                        decPan = darIns.GetDecimal(5)
                        bolExisteIns = True
                    Catch e As System.Exception
                        decPan = 0
                    End Try
                Else
                    Me.lblIns.Text = ""
                    Me.lblUni.Text = ""
                End If
            Else
                Me.lblIns.Text = ""
                Me.lblUni.Text = ""
            End If

        Catch e As System.Exception
            MessageBox.Show(e.Message.ToString())
        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            darIns.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Reloads only the price of ingredient strClaveIns into decPan, using the key already stored
    ''' rather than the text boxes. decPan ends as 0 whenever no row matches or column 5 cannot be
    ''' read, and bolExisteIns is True only when the price was read.
    ''' </summary>
    Private Sub Leer_PrecioAnalisis()
        Try
            bolExisteIns = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strIns = "SELECT * FROM OpeIns " + _
            "WHERE OpeIns_Cve = " + PreparaStr(strClaveIns)
            cmdIns = New SqlCommand(strIns, cnnBDOpe)
            dapIns.SelectCommand = New SqlCommand(strIns, cnnBDOpe)
            darIns = cmdIns.ExecuteReader
            If darIns.HasRows Then
                If darIns.Read Then
                    Try
                        decPan = darIns.GetDecimal(5)
                        bolExisteIns = True
                    Catch e As System.Exception
                        decPan = 0
                        Me.lblIns.Text = ""
                    End Try
                Else
                    decPan = 0
                End If
            Else
                decPan = 0
            End If
        Catch e As System.Exception
            MessageBox.Show(e.Message.ToString())
        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            darIns.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Fills the form from the OpeRec row for strClaveRec: description, unit, manual price (column
    ''' 10), group, selection vector, image name, preparation text and type index (column 8). These
    ''' column positions match the INSERT in Proceso_grabar. Exhibe_parametros runs after the
    ''' connection is closed, whether or not the recipe was found.
    ''' </summary>
    Private Sub Leer_Rec()
        Try
            bolExisteRec = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strRec = "SELECT * FROM OpeRec " + _
            "WHERE OpeRec_Cve = " + PreparaStr(strClaveRec)
            cmdRec = New SqlCommand(strRec, cnnBDOpe)
            dapRec.SelectCommand = New SqlCommand(strRec, cnnBDOpe)
            darRec = cmdRec.ExecuteReader
            If darRec.HasRows Then
                If darRec.Read Then
                    Try
                        txtDes.Text = darRec.GetString(1).Trim
                    Catch e As System.Exception
                    End Try
                    Try
                        txtUni.Text = darRec.GetString(2).Trim
                    Catch e As System.Exception
                    End Try
                    Try
                        ' Shows four decimals, e.g. 12.5 becomes "12.5000".
                        txtPma.Text = Format(darRec.GetDecimal(10), "##0.0000")
                    Catch e As System.Exception
                    End Try
                    Try
                        txtGpo.Text = darRec.GetString(3).Trim
                        ' Leer_Gpo uses its own connection, cnnBDOpeGpo, so it can query while
                        ' darRec is still open on cnnBDOpe.
                        Leer_Gpo()
                    Catch e As System.Exception
                    End Try
                    Try
                        modVecSel = darRec.GetString(4).Trim
                        Exhibir_VecSel()
                    Catch e As System.Exception
                    End Try
                    Try
                        ' strRec, which held the SELECT text, is reused for the image file name
                        ' after the query has already run.
                        strRec = darRec.GetString(5).Trim
                        cmbRec.SelectedItem = strRec
                    Catch e As System.Exception
                    End Try
                    Try
                        txtPrep.Text = darRec.GetString(6).Trim
                    Catch e As System.Exception
                    End Try

                    Try
                        ' The type code is stored as text and converted implicitly to an index. A
                        ' non-numeric or out-of-range value throws, is caught, and leaves the
                        ' combo box unchanged.
                        cmbTip.SelectedIndex = darRec.GetString(8).Trim
                    Catch e As System.Exception
                    End Try
                    bolExisteRec = True
                End If
            End If
        Catch e As System.Exception
            MessageBox.Show(e.Message.ToString())
        Finally
            cmdRec.Dispose()
            dapRec.Dispose()
            darRec.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

        Exhibe_parametros()

    End Sub
    ''' <summary>
    ''' Checks whether a recipe with the key in txtTipRec plus txtRec already exists and sets only
    ''' bolExisteRecDup; no fields are read. It uses the separate connection cnnBDOpeRec2.
    ''' </summary>
    Private Sub Verifica_Rec()
        strClaveRecDup = txtTipRec.Text + txtRec.Text
        Try
            bolExisteRecDup = False
            cnnBDOpeRec2.ConnectionString = modstrcnnBDOpe
            cnnBDOpeRec2.Open()
            strOpeRec2 = "SELECT * FROM OpeRec " + _
            "WHERE OpeRec_Cve = " + PreparaStr(strClaveRecDup)
            cmdOpeRec2 = New SqlCommand(strOpeRec2, cnnBDOpeRec2)
            dapOpeRec2.SelectCommand = New SqlCommand(strOpeRec2, cnnBDOpeRec2)
            darOpeRec2 = cmdOpeRec2.ExecuteReader
            If darOpeRec2.HasRows Then
                bolExisteRecDup = True
            End If
        Catch e As System.Exception
            MessageBox.Show(e.Message.ToString())
        Finally
            cmdOpeRec2.Dispose()
            dapOpeRec2.Dispose()
            darOpeRec2.Close()
            cnnBDOpeRec2.Close()
            cnnBDOpeRec2.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Shows the image named in cmbRec from the modPathRecetas folder. The previous image is
    ''' disposed before loading, since Image.FromFile keeps its file open until disposal. If loading
    ''' fails, the error is ignored, and a picture box that held an earlier image stays hidden.
    ''' </summary>
    Private Sub Exhibe_Imagen()
        Try
            If Not IsNothing(imgImagen) Then
                Me.picRec.Hide()
                imgImagen.Dispose()
            End If
            imgImagen = Image.FromFile(modPathRecetas & IO.Path.DirectorySeparatorChar & cmbRec.SelectedItem)
            Me.picRec.Image = imgImagen
            Me.picRec.Show()
        Catch e As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Ingredient lookup for basic recipes. It reads OpeBas for the key in the text boxes, shows
    ''' the description and unit, and sets decPan to the cost from claCtoBas divided by the yield
    ''' factor decFr; for example, cost 30 and factor 3 give 10. bolExisteIns is copied from
    ''' bolExisteInsBas at the end, so callers can test the same flag for ingredients and basics.
    ''' </summary>
    Private Sub Leer_InsBas()
        strClaveIns = Me.txtTipIns.Text + Me.txtIns.Text
        Try
            bolExisteInsBas = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strBas = "SELECT * FROM OpeBas " + _
            "WHERE OpeBas_Cve = " + PreparaStr(strClaveIns)
            cmdBas = New SqlCommand(strBas, cnnBDOpe)
            dapBas.SelectCommand = New SqlCommand(strBas, cnnBDOpe)
            darBas = cmdBas.ExecuteReader
            If darBas.HasRows Then
                If darBas.Read Then
                    Try
                        Me.lblIns.Text = darBas.GetString(1).Trim
                    Catch e As System.Exception
                    End Try
                    Try
                        Me.lblUni.Text = darBas.GetString(2).Trim
                    Catch e As System.Exception
                    End Try
                    Try
                        decFr = darBas.GetDecimal(9)
                    Catch e As System.Exception
                        decFr = 1
                    End Try
                    claCtoBas.ClaveBasico = strClaveIns
                    claCtoBas.Calcular_CostoBasico()
                    decPan = claCtoBas.CostoBasico / decFr
                    bolExisteInsBas = True
                End If
            End If
        Catch e As System.Exception
            MessageBox.Show(e.Message.ToString())
        Finally
            cmdBas.Dispose()
            dapBas.Dispose()
            darBas.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
        bolExisteIns = bolExisteInsBas
    End Sub

    ''' <summary>
    ''' Shows the name of group txtGpo in lblGpo and flags txtGpo through ErrorProv with MsgErr(6)
    ''' when the group is not found. The label is cleared first so a missing group never shows the
    ''' previous name.
    ''' </summary>
    Private Sub Leer_Gpo()
        Me.lblGpo.Text = ""
        bolExisteGpo = False
        Try
            cnnBDOpeGpo.ConnectionString = modstrcnnBDOpe
            cnnBDOpeGpo.Open()
            strGpo = "SELECT * FROM OpeGpo " + _
            "WHERE OpeGpo_Clave = " + PreparaStr(txtGpo.Text)
            cmdGpo = New SqlCommand(strGpo, cnnBDOpeGpo)
            dapGpo.SelectCommand = New SqlCommand(strGpo, cnnBDOpeGpo)
            darGpo = cmdGpo.ExecuteReader
            If darGpo.HasRows Then
                If darGpo.Read Then
                    Try
                        Me.lblGpo.Text = darGpo.GetString(1).Trim
                        bolExisteGpo = True
                    Catch e As System.Exception
                        Me.lblGpo.Text = ""
                    End Try
                End If
            End If
        Catch e As System.Exception
            MessageBox.Show(e.Message.ToString())
        Finally
            cmdGpo.Dispose()
            dapGpo.Dispose()
            darGpo.Close()
            cnnBDOpeGpo.Close()
            cnnBDOpeGpo.Dispose()
        End Try
        If Not bolExisteGpo Then
            Beep()
            ErrorProv.SetError(txtGpo, MsgErr(6))
        Else
            ErrorProv.SetError(txtGpo, "")
        End If
    End Sub
    ''' <summary>
    ''' Saves the recipe header with an UPDATE when bolExisteRec marks the key as loaded, otherwise
    ''' with an INSERT. It then saves the grid lines through Grabar_Cdx and finally clears and locks
    ''' the form. When ValidaDesc fails, nothing is written and focus returns to the description.
    ''' </summary>
    Private Sub Proceso_grabar()
        strClaveRec = txtTipRec.Text + txtRec.Text
        If Not ValidaDesc() Then
            txtDes.Focus()
            Exit Sub
        End If
        Try
            ' A non-numeric manual price is stored as 0 on insert and on update.
            decPmi = txtPma.Text
        Catch e As System.Exception
            decPmi = 0
        End Try

        ' Runs before the SQL is built because modVecSel is written to OpeRec_Sel.
        Asignar_VecSel()
        Dim bolCabeceraGrabada As Boolean = True

        ' With bolDup set, the header is always inserted under the key now in the text boxes, even
        ' if a recipe was loaded.
        If bolDup Then
            bolExisteRec = False
        End If
        Try
            If bolExisteRec Then
                strIns = "UPDATE OpeRec SET " + _
                "OpeRec_Des = " + PreparaStr(txtDes.Text.Trim) + _
                " ,OpeRec_Uni = " + PreparaStr(txtUni.Text.Trim) + _
                " ,OpeRec_Gpo = " + PreparaStr(txtGpo.Text.Trim) + _
                " ,OpeRec_Sel = " + PreparaStr(modVecSel) + _
                " ,OpeRec_Img = " + PreparaStr(cmbRec.Text.Trim) + _
                " ,OpeRec_Pre = " + PreparaStr(txtPrep.Text.Trim) + _
                " ,OpeRec_Tip = " + PreparaStr(cmbTip.SelectedIndex.ToString) + _
                " ,OpeRec_Man = " + PreparaStr(decPmi) + _
                " WHERE OpeRec_Cve = " + PreparaStr(strClaveRec)
                dapIns.UpdateCommand = New SqlCommand(strIns, cnnBDOpe)
                ' The statement reaches Actualiza_datos through strDatos, and strTipo and
                ' strActividad are set the same way before Registra_seguridad.
                strDatos = strIns
                Actualiza_datos()
                strTipo = "M"
                strActividad = "Modificación: Receta, " + strClaveRec + ", " + Me.txtDes.Text.Trim
                Registra_seguridad()
                Beep()
            Else
                ' Set before the insert so that a later save of the same key takes the UPDATE
                ' path.
                bolExisteRec = True
                byteImagen = 0
                ' Values are positional, 15 in all: key, description, unit, group, selection,
                ' image, preparation, 0, type index, 0, manual price, then zeros. Zero-based
                ' positions 8 and 10 are the ones Leer_Rec reads back as type and price.
                strIns = "INSERT INTO OpeRec VALUES (" + _
                PreparaStr(strClaveRec) + "," + _
                PreparaStr(txtDes.Text.Trim) + "," + _
                PreparaStr(txtUni.Text.Trim) + "," + _
                PreparaStr(txtGpo.Text) + "," + _
                PreparaStr(modVecSel) + "," + _
                PreparaStr(cmbRec.Text.Trim) + "," + _
                PreparaStr(txtPrep.Text.Trim) + "," + _
                PreparaStr(0) + "," + _
                PreparaStr(cmbTip.SelectedIndex.ToString) + "," + _
                PreparaStr(0) + "," + _
                PreparaStr(decPmi) + "," + _
                PreparaStr(0) + "," + _
                PreparaStr(0) + "," + _
                PreparaStr(0) + "," + _
                PreparaStr("0") + _
                ")"
                dapIns.InsertCommand = New SqlCommand(strIns, cnnBDOpe)
                strDatos = strIns
                Actualiza_datos()
                strTipo = "A"
                strActividad = "Alta: Receta, " + strClaveRec + ", " + Me.txtDes.Text.Trim
                Registra_seguridad()
                Beep()
            End If
        Catch e As Exception
            MessageBox.Show(e.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Marks the header as not saved, which keeps Grabar_Cdx from writing lines for it.
            bolCabeceraGrabada = False
        Finally
            dapIns.Dispose()
        End Try

        ' Runs only if the header save did not raise an error.
        If bolCabeceraGrabada Then Grabar_Cdx()

        ' The form is reset whether or not the save succeeded.
        Inicializar_camposTxt()
        ActivarInactivar_campos(False)
        txtRec.Enabled = True
        txtRec.Focus()

    End Sub
End Class
End Namespace
