' Keeps a grid of item rows for the record keyed by strClaveRec, where each row holds a key,
' volume, unit, price (aPan), percentage (aPde) and extension aExt = aVol × (1 + aPde/100) × aPan.
' Rows are loaded from the vwCdx view into dasCdx/davCdx, which are bound to grdCdx. Rows are
' entered from the text boxes through Registra_EnGrid, totalled by key prefix in Calcula_total,
' and written to OpeCdx by Grabar_Cdx through dapCdx. The shared flag bolNuevoCdx decides whether
' the next entry adds a row or overwrites the grid's current row. Duplication loads another key's
' rows into dasCdx2, then Registra_CdxDup copies them into davCdx.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Namespace NormeZa
Partial Public Class frmPdp_AltaReceta
    Inherits Form

#Region "Insumo"

#Region "Inicializar_Insumo"

    ''' <summary>
    ''' Resets the item-entry fields so a new key can be typed; volume and percentage stay disabled
    ''' until something enables them again.
    ''' </summary>
    Private Sub Inicializar_Insumo()

        txtTipIns.Enabled = True : txtIns.Enabled = True
        txtTipIns.Text = "" : txtIns.Text = ""
        lblIns.Text = "" : txtVol.Text = "" : txtVol.Enabled = False
        txtPde.Text = "" : txtPde.Enabled = False
        lblUni.Text = ""

    End Sub

#End Region

#Region "Proceso_BorraModifica"

    ''' <summary>
    ''' Commits the entry to the grid, recalculating totals on the way, then hides the delete and
    ''' save buttons and returns the cursor to the type field.
    ''' </summary>
    Private Sub Proceso_BorraModifica()

        Registra_EnGrid()
        btnBorrar.Visible = False : btnGrabar.Visible = False
        Inicializar_Insumo() : txtTipIns.Focus()

    End Sub

#End Region


#Region "Duplicar receta"

#Region "Duplicar_Receta"

    ''' <summary>
    ''' Puts the form in duplicate mode: bolDup is set and the lblDup marker is shown. Query is
    ''' disabled and New is enabled, so the user can type a new key in txtRec.
    ''' </summary>
    Private Sub Duplicar_Receta()

        bolDup = True
        lblDup.Visible = True

        NuevoToolStripButton.Enabled = True
        ConsultarToolStripButton.Enabled = False

        txtRec.Focus()

    End Sub

#End Region

#Region "Registra_CdxDup"

    ''' <summary>
    ''' Appends every row loaded by Carga_CdxDup into davCdx, so Carga_CdxDup must run first; the
    ''' connection stays open across the whole loop.
    ''' </summary>
    Private Sub Registra_CdxDup()

        cnnBDOpeCdx.ConnectionString = modstrcnnBDOpe
        cnnBDOpeCdx.Open()

        ' Unbound while the rows are added, as in Registra_EnGrid.
        grdCdx.DataSource = Nothing
        For intJd = 0 To davCdx2.Count - 1

            dr3 = dasCdx2.Tables("tblCdx2").Rows(intJd)

            ' A missing column or a DBNull value cannot become a String, so each such field falls
            ' back to an empty string instead of stopping the copy.
            Try : strInsX = dr3.Item("aIns") : Catch ex As Exception : strInsX = "" : End Try
            Try : strDesX = dr3.Item("aDes") : Catch ex As Exception : strDesX = "" : End Try
            Try : strVolX = dr3.Item("aVol") : Catch ex As Exception : strVolX = "" : End Try
            Try : strUniX = dr3.Item("aUni") : Catch ex As Exception : strUniX = "" : End Try
            Try : strPanX = dr3.Item("aPan") : Catch ex As Exception : strPanX = "" : End Try
            Try : strPdeX = dr3.Item("aPde") : Catch ex As Exception : strPdeX = "" : End Try
            Try : strExtX = dr3.Item("aExt") : Catch ex As Exception : strExtX = "" : End Try

            ' Rows whose key starts with "4" get their price recomputed as decCtoBas / decFr,
            ' using the values left by Leer_BasDup and Calcular_CostoUnitarioBasico; every other
            ' row keeps its copied price.
            If (Mid(strInsX, 1, 1)) = "4" Then
                strClaveBas = strInsX
                Leer_BasDup()
                Calcular_CostoUnitarioBasico()
                strPanX = decCtoBas / decFr
            End If

            Registra_CdxDupEnGrid()

        Next intJd
        grdCdx.DataSource = davCdx

        cnnBDOpeCdx.Close() : cnnBDOpeCdx.Dispose()

    End Sub

#End Region

#Region "Registra_CdxDupEnGrid"

    ''' <summary>
    ''' Adds one row to davCdx from the strX fields set by Registra_CdxDup. Each column is set in
    ''' its own Try, so a value the column rejects (such as "" for a numeric column) leaves only
    ''' that column at its default.
    ''' </summary>
    Private Sub Registra_CdxDupEnGrid()
        Dim drwCdx As DataRowView = davCdx.AddNew

        drwCdx.BeginEdit()

        Try : drwCdx.Item("aIns") = strInsX.Trim : Catch ex As Exception : End Try
        Try : drwCdx.Item("aDes") = strDesX.Trim : Catch ex As Exception : End Try
        Try : drwCdx.Item("aVol") = strVolX.Trim : Catch ex As Exception : End Try
        Try : drwCdx.Item("aUni") = strUniX.Trim : Catch ex As Exception : End Try
        Try : drwCdx.Item("aPan") = strPanX.Trim : Catch ex As Exception : End Try
        Try : drwCdx.Item("aPde") = strPdeX.Trim : Catch ex As Exception : End Try
        Try : drwCdx.Item("aExt") = strExtX.Trim : Catch ex As Exception : End Try

        drwCdx.EndEdit()

        ' Leaves the next manual entry in add mode.
        bolNuevoCdx = True

    End Sub

#End Region

#End Region

#Region "Registra_EnGrid"

    ''' <summary>
    ''' Adds or updates one grid row from the entry fields, using decPan and strClaveIns, which must
    ''' already be set. It then recalculates totals.
    ''' </summary>
    Private Sub Registra_EnGrid()

        ' A blank or non-numeric percentage counts as 0.
        Try : decPde = txtPde.Text : Catch ex As Exception : decPde = 0 : End Try

        ' txtVol must hold a number, since CDec has no fallback here. Example: volume 2,
        ' percentage 10, price 50 gives 2 × 1.1 × 50 = 110.
        decExt = CDec(txtVol.Text) * (1 + (decPde / 100)) * decPan

        ' True adds a new row; False overwrites the row at the grid's current row index.
        If bolNuevoCdx Then

            ' Unbound while the row is added: Mono's DataGrid, bound, fails on the new row and then ignores every row change.
            grdCdx.DataSource = Nothing
            Try
                Dim drwCdx As DataRowView = davCdx.AddNew

                drwCdx.BeginEdit()

                drwCdx.Item("aIns") = strClaveIns.Trim
                drwCdx.Item("aDes") = lblIns.Text.Trim
                drwCdx.Item("aVol") = txtVol.Text.Trim
                drwCdx.Item("aUni") = lblUni.Text.Trim
                drwCdx.Item("aPan") = decPan
                drwCdx.Item("aPde") = txtPde.Text.Trim
                drwCdx.Item("aExt") = decExt

                drwCdx.EndEdit()
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString())
            End Try
            grdCdx.DataSource = davCdx

        Else

            ' Edits the row the grid currently points at, so CurrentRowIndex must be on the row
            ' chosen for editing.
            Try
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aIns") = strClaveIns.Trim
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aDes") = lblIns.Text.Trim
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aVol") = txtVol.Text.Trim
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aUni") = lblUni.Text.Trim
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aPan") = decPan
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aPde") = txtPde.Text.Trim
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aExt") = decExt

            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString())
            End Try

        End If

        Calcula_total()

        ' Whatever mode was used, the next entry adds a new row unless the flag is cleared again
        ' before the call.
        bolNuevoCdx = True

    End Sub

#End Region

#Region "Calcula_total"

    ''' <summary>
    ''' Recomputes each row's cost and sorts it by the first character of its key into three sums,
    ''' then derives the percentage-based amounts and the unit total shown in the labels. With no
    ''' rows the decimal totals are zeroed but the labels keep their previous text.
    ''' </summary>
    Private Sub Calcula_total()

        decCtoDir = 0 : decManInt = 0 : decUsoHer = 0 : decCtoInd = 0 : decCtoUni = 0
        decCtoMap = 0 : decCtoMao = 0 : decCtoEqu = 0
        intReg = CInt(davCdx.Count.ToString)
        ' Mono's DataGrid throws when the current row of an empty list is moved; with no rows
        ' nothing below has any effect.
        If intReg = 0 Then Exit Sub

        grdCdx.CurrentRowIndex = 0

        ' Steps the grid's current row through every row, ending one past the last, before it is
        ' set back to the last row; strClaveIns read here is overwritten by the next loop.
        For intI = 1 To intReg
            strClaveIns = davCdx.Item(grdCdx.CurrentRowIndex).Item("aIns")
            grdCdx.CurrentRowIndex = intI
        Next

        grdCdx.CurrentRowIndex = intReg - 1

        For intI = 0 To davCdx.Count - 1
            Try

                strClaveIns = davCdx.Item(intI).Item("aIns")

                ' A null or non-numeric aPde counts as 0, as in Registra_EnGrid.
                Try : decPde = davCdx.Item(intI).Item("aPde") : Catch ex As Exception : decPde = 0 : End Try

                decCto = davCdx.Item(intI).Item("aVol") * (1 + (decPde / 100)) * davCdx.Item(intI).Item("aPan")

                ' Val yields 0 for a key that is empty or starts with a non-digit, so such rows
                ' are added to decCtoMap together with prefixes 1 and 4. Prefixes 5 to 9 go into
                ' no sum.
                Select Case Val(Mid(strClaveIns, 1, 1))
                    Case 0, 1, 4 : decCtoMap = decCtoMap + decCto
                    Case 2 : decCtoMao = decCtoMao + decCto
                    Case 3 : decCtoEqu = decCtoEqu + decCto
                End Select

            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString())
            End Try

        Next

        If davCdx.Count > 0 Then

            ' Example: Map 100, Mao 200, Equ 50, txtPma 5, modDecUsoHer 3, modDecInd 10 give
            ' direct 350, ManInt 10, UsoHer 6, Ind 10 and unit 376.
            Try : decPmi = txtPma.Text : Catch ex As Exception : decPmi = 0 : End Try
            Try : decCtoDir = decCtoMap + decCtoMao + decCtoEqu : Catch ex As Exception : decCtoDir = 0 : End Try
            Try : decManInt = decCtoMao * (decPmi / 100) : Catch ex As Exception : decManInt = 0 : End Try
            Try : decUsoHer = decCtoMao * (modDecUsoHer / 100) : Catch ex As Exception : decUsoHer = 0 : End Try
            Try : decCtoInd = decCtoMap * (modDecInd / 100) : Catch ex As Exception : decCtoInd = 0 : End Try
            Try : decCtoUni = decCtoDir + decManInt + decUsoHer + decCtoInd : Catch ex As Exception : decCtoUni = 0 : End Try

            lblReg.Text = davCdx.Count.ToString
            lblMap.Text = (Format(decCtoMap, "#,##0.0000")).ToString
            lblMao.Text = (Format(decCtoMao, "#,##0.0000")).ToString
            lblEqu.Text = (Format(decCtoEqu, "#,##0.0000")).ToString
            lblCtoDir.Text = (Format(decCtoDir, "#,##0.0000")).ToString
            lblManInt.Text = (Format(decManInt, "#,##0.0000")).ToString
            lblUsoHer.Text = (Format(decUsoHer, "#,##0.0000")).ToString
            lblCtoInd.Text = (Format(decCtoInd, "#,##0.0000")).ToString
            lblCtoUni.Text = (Format(decCtoUni, "#,##0.0000")).ToString

            grdCdx.CurrentRowIndex = CInt(davCdx.Count.ToString) - 1

        End If

    End Sub

#End Region

#Region "Calcular_ExtensionGrid"

    ''' <summary>
    ''' Rewrites aExt in every table row from its own volume, percentage and price. Rows are reached
    ''' by table position using the view's count, so it relies on the view having the table's order
    ''' and no filtered or deleted rows.
    ''' </summary>
    Private Sub Calcular_ExtensionGrid()

        intReg = CInt(davCdx.Count.ToString)
        ' Mono's DataGrid throws when the current row of an empty list is moved; with no rows
        ' nothing below has any effect.
        If intReg = 0 Then Exit Sub

        grdCdx.CurrentRowIndex = 0

        For intI = 1 To intReg
            strClaveIns = davCdx.Item(grdCdx.CurrentRowIndex).Item("aIns")
            grdCdx.CurrentRowIndex = intI
        Next

        grdCdx.CurrentRowIndex = intReg - 1

        For intI = 0 To davCdx.Count - 1

            Try

                dr1 = dasCdx.Tables("tblCdx").Rows(intI)

                ' A row whose volume or price cannot be multiplied, such as DBNull, keeps its old
                ' aExt without any message.
                Try

                    Try : decPde = dr1.Item("aPde") : Catch ex As Exception : decPde = 0 : End Try

                    dr1.Item("aExt") = dr1.Item("aVol") * (1 + (decPde / 100)) * dr1.Item("aPan")

                Catch ex As Exception
                End Try

            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString())
            End Try

        Next

        grdCdx.CurrentRowIndex = CInt(davCdx.Count.ToString) - 1

    End Sub

#End Region

#Region "Grabar_Cdx"

    ''' <summary>
    ''' Pushes all added, changed and deleted rows of tblCdx to OpeCdx in one dapCdx.Update, and
    ''' shows any error in a message box. Only the key, volume and percentage columns are saved;
    ''' price, description and extension are not sent.
    ''' </summary>
    Private Sub Grabar_Cdx()

        Try

            cnnBDOpeCdx.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdx.Open()

            Dim scmCdxIns As New SqlCommand("Insert OpeCdx " _
            & "(OpeCdx_Cve,OpeCdx_Ins,OpeCdx_Vol,OpeCdx_Pde) " _
            & "values (@aCve,@aIns,@aVol,@aPde)")
            ' Every inserted row gets the current strClaveRec as its owner key, and Nothing
            ' becomes an empty string.
            scmCdxIns.Parameters.AddWithValue("@aCve", If(strClaveRec, ""))
            ' Source-column parameters take each row's own value when the adapter runs the
            ' command.
            scmCdxIns.Parameters.Add("@aIns", SqlDbType.Char, 6, "aIns")
            scmCdxIns.Parameters.Add("@aVol", SqlDbType.[Decimal], 9, "aVol")
            scmCdxIns.Parameters.Add("@aPde", SqlDbType.[Decimal], 9, "aPde")
            scmCdxIns.Connection = cnnBDOpeCdx
            dapCdx.InsertCommand = scmCdxIns

            ' Updated and deleted rows are found by their aCon column, so rows loaded from vwCdx
            ' must carry it.
            Dim scmCdxInd As New SqlCommand _
            ("Update OpeCdx Set OpeCdx_Cve = " & PreparaStr(strClaveRec) _
            & ", OpeCdx_Ins = @aIns, OpeCdx_Vol = @aVol, OpeCdx_Pde = @aPde " _
            & " Where OpeCdx_Con=@aCon")
            scmCdxInd.Parameters.Add("@aCon", SqlDbType.Int, 4, "aCon")
            scmCdxInd.Parameters.Add("@aIns", SqlDbType.Char, 6, "aIns")
            scmCdxInd.Parameters.Add("@aVol", SqlDbType.[Decimal], 9, "aVol")
            scmCdxInd.Parameters.Add("@aPde", SqlDbType.[Decimal], 9, "aPde")
            scmCdxInd.Connection = cnnBDOpeCdx
            dapCdx.UpdateCommand = scmCdxInd

            Dim scmCdxEli As New SqlCommand _
            ("Delete OpeCdx Where OpeCdx_Con=@aCon")
            scmCdxEli.Parameters.Add("@aCon", SqlDbType.Int, 4, "aCon")
            scmCdxEli.Connection = cnnBDOpeCdx
            dapCdx.DeleteCommand = scmCdxEli

            dapCdx.Update(dasCdx, "tblCdx")

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            dapCdx.Dispose()
            cnnBDOpeCdx.Close() : cnnBDOpeCdx.Dispose()
        End Try

    End Sub

#End Region

#Region "Exhibe_cdx"

    ''' <summary>
    ''' Replaces dasCdx with the rows of vwCdx for strClaveRec and binds its default view to the
    ''' grid. Errors are reported with their number and description.
    ''' </summary>
    Private Sub Exhibe_cdx()

        Try

            cnnBDOpeCdx.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdx.Open()

            strCdx = "SELECT * FROM vwCdx WHERE aCve = " & PreparaStr(strClaveRec)
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDOpeCdx)

            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tblCdx")
            datCdx = dasCdx.Tables("tblCdx")

            If dasCdx IsNot Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tblCdx").DefaultView
                grdCdx.DataSource = Me.davCdx
            End If

        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & _
            Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose() : dasCdx.Dispose()
            cnnBDOpeCdx.Close() : cnnBDOpeCdx.Dispose()
        End Try

    End Sub

#End Region

#Region "Carga_CdxDup"

    ''' <summary>
    ''' Loads the rows of vwCdx for strClaveRec into dasCdx2/davCdx2 without touching the grid. It
    ''' must run while strClaveRec still names the record being copied, before Registra_CdxDup.
    ''' </summary>
    Private Sub Carga_CdxDup()

        Try

            cnnBDOpeCdx2.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdx2.Open()

            strCdx2 = "SELECT * FROM vwCdx WHERE aCve = " & PreparaStr(strClaveRec)
            dapCdx2.SelectCommand = New SqlCommand(strCdx2, cnnBDOpeCdx2)

            dasCdx2 = New DataSet
            dapCdx2.Fill(dasCdx2, "tblCdx2")
            datCdx2 = dasCdx2.Tables("tblCdx2")

            If dasCdx2 IsNot Nothing Then
                davCdx2 = New DataView
                davCdx2 = dasCdx2.Tables("tblCdx2").DefaultView
            End If

        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & _
            Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx2.Dispose() : dasCdx2.Dispose()
            cnnBDOpeCdx2.Close() : cnnBDOpeCdx2.Dispose()
        End Try

    End Sub

#End Region

#Region "Carga_FormatoCdx"

    ''' <summary>
    ''' Empties dasCdx and refills it with the fixed key's rows, so the bound grid keeps the view's
    ''' columns. Fill creates those columns even when no row matches.
    ''' </summary>
    Private Sub Carga_FormatoCdx()

        Try

            dasCdx.Clear()

            cnnBDOpeCdx.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdx.Open()

            strCdx = "SELECT * FROM vwCdx WHERE aCve='000000'"
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDOpeCdx)
            dapCdx.Fill(dasCdx, "tblCdx")

            davCdx = New DataView
            davCdx = dasCdx.Tables("tblCdx").DefaultView
            grdCdx.DataSource = Me.davCdx

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())

        Finally
            dapCdx.Dispose()
            cnnBDOpeCdx.Close() : cnnBDOpeCdx.Dispose()

        End Try

    End Sub

#End Region

#Region "Limpiar_Insumo"

    ''' <summary>
    ''' Like Inicializar_Insumo, but it also hides btnLimpiar and moves focus to the type field.
    ''' </summary>
    Private Sub Limpiar_Insumo()
        txtTipIns.Enabled = True : txtIns.Enabled = True
        txtTipIns.Text = ""
        txtIns.Text = ""
        lblIns.Text = "" : lblUni.Text = ""
        txtVol.Text = "" : txtPde.Text = ""
        txtVol.Enabled = False
        btnLimpiar.Visible = False
        txtTipIns.Focus()
    End Sub

#End Region

#Region "Inicializar_camposTxt"

    ''' <summary>
    ''' Clears every header, entry and total field, resets selections and error marks, and reloads
    ''' the grid. It also leaves duplicate mode and puts entry in add mode.
    ''' </summary>
    Private Sub Inicializar_camposTxt()

        txtRec.Text = ""
        txtDes.Text = ""
        txtUni.Text = ""
        txtPma.Text = "" : txtGpo.Text = ""
        lblGpo.Text = ""
        txtTipIns.Text = ""
        txtIns.Text = "" : lblIns.Text = ""
        txtVol.Text = "" : txtPde.Text = "" : txtPrep.Text = ""
        lblPusoHer.Text = "" : lblPind.Text = ""

        lblReg.Text = ""
        lblMap.Text = "" : lblMao.Text = "" : lblEqu.Text = "" : lblCtoDir.Text = ""
        lblManInt.Text = "" : lblUsoHer.Text = "" : lblCtoInd.Text = "" : lblCtoUni.Text = ""
        cmbTip.Text = Nothing : picRec.Image = Nothing : cmbRec.Text = Nothing

        ' The selection vector is reset to 100 "0" characters before it is displayed.
        modVecSel = StrDup(100, "0") : Exhibir_VecSel()
        ErrorProv.SetError(txtRec, "")
        ErrorProv.SetError(txtDes, "")
        ErrorProv.SetError(txtUni, "")
        ErrorProv.SetError(txtDes, "")
        ErrorProv.SetError(cmbTip, "")

        Exhibe_gridSel2()
        Carga_FormatoCdx()

        ConsultarToolStripButton.Enabled = True

        bolDup = False : lblDup.Visible = False
        bolNuevoCdx = True

    End Sub

#End Region

#Region "ActivarInactivar_campos"

    ''' <summary>
    ''' Enables or disables the header and entry controls and the main toolbar buttons together.
    ''' </summary>
    Private Sub ActivarInactivar_campos(ByVal bolValor As Boolean)

        txtDes.Enabled = bolValor : txtUni.Enabled = bolValor
        txtPma.Enabled = bolValor : txtGpo.Enabled = bolValor
        fraSel.Enabled = bolValor : cmbRec.Enabled = bolValor : cmbTip.Enabled = bolValor
        picRec.Enabled = bolValor : grdSel.Enabled = bolValor
        txtTipIns.Enabled = bolValor : txtIns.Enabled = bolValor
        ' Volume and percentage stay disabled whatever bolValor is.
        txtVol.Enabled = False : txtPde.Enabled = False
        txtPrep.Enabled = bolValor
        GuardarToolStripButton.Enabled = bolValor : NuevoToolStripButton.Enabled = bolValor
        CortarToolStripButton.Enabled = bolValor : SelecciónToolStripButton.Enabled = bolValor
        ImagenToolStripButton1.Enabled = bolValor : FotoStripButton3.Enabled = bolValor
        ParametrosStripButton1.Enabled = bolValor

    End Sub

#End Region

#Region "ActivarInactivar_Grabar"

    ''' <summary>
    ''' Toggles only Save, New and Cut, leaving the other controls as they are.
    ''' </summary>
    Private Sub ActivarInactivar_Grabar(ByVal bolValor As Boolean)

        GuardarToolStripButton.Enabled = bolValor : NuevoToolStripButton.Enabled = bolValor
        CortarToolStripButton.Enabled = bolValor

    End Sub

#End Region

#Region "Proceso_claveIns"

    ''' <summary>
    ''' Type "4" is read with Leer_InsBas and any other type with Leer_Ins.
    ''' </summary>
    Private Sub Proceso_claveIns()

        If txtTipIns.Text = "4" Then
            Leer_InsBas()
        Else
            Leer_Ins()
        End If

    End Sub

#End Region

#Region "Proceso_claveRec"

    ''' <summary>
    ''' Loads a record and its rows, then recomputes costs. Exhibe_cdx must come before the three
    ''' calculations, since they work on the davCdx it creates.
    ''' </summary>
    Private Sub Proceso_claveRec()

        ActivarInactivar_campos(True)

        ' The key is the type text followed by the number text, with no separator.
        strClaveRec = txtTipRec.Text & txtRec.Text

        Leer_Rec()
        Exhibe_gridSel()
        Habilitar_Sel()
        Exhibe_cdx()
        Calcular_CostoBasicos()
        Calcular_ExtensionGrid()
        Calcula_total()

    End Sub

#End Region

#End Region

End Class
End Namespace
