' Lets the user pick a catalog code and its name from a grid, and prints that catalog. On load,
' the whole catalog is read once into a DataView and bound to grdIns. The source is either the
' PdvPlu table of BDPdv, or OpePlu2 or vwPlu of BDOpe. Each change to a filter control rebuilds a
' RowFilter on that view, rebinds the grid and recounts the rows by code length. Double-clicking a
' row or pressing Insert copies its code and name into modClaveIns and modClaveNom and closes the
' form, so the caller reads the choice from those module values.
Imports System.Data.SqlClient

Namespace NormeZa
Public Class frmPdp_ConsultarPlus

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregar cualquier inicialización después de la llamada a InitializeComponent()

    End Sub

    Private claExhibeLogo As New claseExhibeLogo

    'Abre conexión en forma local
    Private cnnBDOpe As New System.Data.SqlClient.SqlConnection
    ''' <summary>
    ''' Opened and closed first by PruebaConexion_BDPdv and then again by Exhibe_grid when BDPdv is
    ''' the catalog source.
    ''' </summary>
    Private cnnBDPdv As New System.Data.SqlClient.SqlConnection
    Private cnnBDOpeCdxIns As New System.Data.SqlClient.SqlConnection
    Private cnnBDOpeCdx As New System.Data.SqlClient.SqlConnection
    ''' <summary>
    ''' Opened by Cargar_Vista before its loop and used by every Leer_Rec call made inside it, so
    ''' Leer_Rec needs it already open.
    ''' </summary>
    Private cnnBDOpeRec As New System.Data.SqlClient.SqlConnection
    Private dapIns As New System.Data.SqlClient.SqlDataAdapter
    Private dasIns As New DataSet
    Private cmdIns As New System.Data.SqlClient.SqlCommand
    Private strIns As String
    ''' <summary>
    ''' Replaced in Exhibe_grid by the loaded table's DefaultView. From then on, the grid, the
    ''' filters, the totals, the row selection and the report all share this one view.
    ''' </summary>
    Private davIns As New DataView
    Private datIns As New DataTable
    Private dapRec As New System.Data.SqlClient.SqlDataAdapter
    Private cmdRec As New System.Data.SqlClient.SqlCommand
    Private darRec As SqlClient.SqlDataReader
    Private dasRec As New DataSet
    Private strRec As String
    Private dapCdxIns As New SqlClient.SqlDataAdapter
    Private dasCdxIns As New DataSet
    Private cmdCdxIns As New SqlClient.SqlCommand
    Private strCdxIns As String
    Private davCdxIns As New DataView
    Private datCdxIns As New DataTable
    Private dapGpo As New System.Data.SqlClient.SqlDataAdapter
    Private cmdGpo As New System.Data.SqlClient.SqlCommand
    Private darGpo As System.Data.SqlClient.SqlDataReader
    Private dasGpo As New DataSet
    Private strGpo As String

    'registrar seguridad
    Private claRegSeg As New claseRegistraSeguridad
    Private dr1 As DataRow
    Private dr2 As DataRow

    ''' <summary>
    ''' intI is a form field used as the loop counter by several methods, so a loop using it must
    ''' not call another method that also loops on intI.
    ''' </summary>
    Private intI, intJ, intReg, intMax As Integer
    Private strGpoDes, strNomImg, strCveRec, strDesc, strCvePlu As String

    Private strFiltro, strFilNombre, strFilTip, strFilGpo, strFilSel As String
    Private strFilPlu, strFilMod, strFilPag, strFilCat As String
    Private intSup, intCat, intSub, intPlu As Integer

    ''' <summary>
    ''' Order matters here: filters are reset, the catalog is loaded, and only then are totals
    ''' counted and the grid resized. Clearing modClaveIns first means a form closed without a
    ''' selection leaves it empty.
    ''' </summary>
    Private Sub frmPru_ConsultaInsumos_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'insumo global para status
        modClaveIns = ""

        ' Setting these controls can raise their change handlers and run Procesa_grid before
        ' Exhibe_grid has read any data.
        Inicializar_filtros()

        'verificar conexion
        If Mid(modVecCom, 137, 1) = "1" Then
            'si es BDPdv
            modstrBDPdv = "BDPdv"
            ' When character 137 of modVecCom is "1", BDPdv is the source. An empty mSvrPdv or a
            ' failed test exits Load early, leaving the form open with no rows.
            modstrcnnBDPdv = "Data Source=" & mSvrPdv & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDPdv & ";POOLING=FALSE"
            If mSvrPdv = "" Then
                Beep()
                MessageBox.Show("Debe ingresar instancia de BDPDV", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            ' PruebaConexion_BDPdv returns an empty string on success and the exception message
            ' otherwise.
            If PruebaConexion_BDPdv <> "" Then
                Beep()
                MessageBox.Show("No se estableció conexión con BDPdv", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        End If

        ' The view must be filled before Calcular_totales walks it, since the counts come from
        ' davIns.
        Exhibe_grid()

        Calcular_totales()

        Tool_tips()

        'reinicia orden
        modStrSort = ""

        'inicializa grupo
        strGpoDes = ""

        'solo lectura para reportes
        If modStaRep = 1 Then
            ' With modStaRep equal to 1 the form only browses and prints; a row can still be taken
            ' by double-click.
            InsertarToolStripButton.Enabled = False
        End If

        ' modStaPluRec of 0 hides fraRep. Otherwise, the form closes itself when character 49 of
        ' modVecCom is "1".
        If modStaPluRec = 0 Then
            fraRep.Visible = False
        ElseIf Mid(modVecCom, 49, 1) = "1" Then
            'Impide trabajar si está marcada: No auditar Base de Datos al entrar.
            MessageBox.Show("Esta opción, requiere Auditar la Base de Datos al entrar." & Chr(13) & _
                            "En parámetros, elimine la marca en: No auditar Base de Datos al entrar.", _
                            "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
        End If

        ' The same modCatPlu value picks the query in Exhibe_grid: 1 reads OpePlu2, anything else
        ' reads vwPlu.
        If modCatPlu = 0 Then
            GroupBox3.Visible = False
            GroupBox5.Visible = False
        End If

        'Resize
        Dim cls As claseResizeForm
        cls = New claseResizeForm
        cls.ResizeForm(Me, mWidht, mHeight)
        mGrd = grdIns
        cls.ResizeGrid()

        'logo
        Me.CenterToScreen()
        Dim fn As New claseLogoSierra
        fn.clase_ExhibeLogo()
        ' Failures loading the logo or icon are swallowed so the form still opens.
        Try
            Me.PicLogo.Image = fn.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = fn.clase_icon
        Catch ex As Exception
        End Try

        txtNombre.Focus()

    End Sub

    ''' <summary>
    ''' Every filter control reruns the whole filter on the in-memory view; no database query is
    ''' made while filtering.
    ''' </summary>
    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        Procesa_grid()
    End Sub

    Private Sub ctxtPluIni_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxtPluIni.TextChanged
        Procesa_grid()
    End Sub

    Private Sub ctxtPluFin_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxtPluFin.TextChanged
        Procesa_grid()
    End Sub

    Private Sub rad1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rad1.CheckedChanged
        Procesa_grid()
    End Sub

    Private Sub rad2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rad2.CheckedChanged
        Procesa_grid()
    End Sub

    Private Sub radP1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radP1.CheckedChanged
        Procesa_grid()
    End Sub

    Private Sub radP2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radP2.CheckedChanged
        Procesa_grid()
    End Sub

    Private Sub radC1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radC1.CheckedChanged
        Procesa_grid()
    End Sub

    Private Sub radC2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radC2.CheckedChanged
        Procesa_grid()
    End Sub

    ''' <summary>
    ''' Checking sets rad2, radP2 and radC2, which makes Ejecuta_Proceso build the same filter as
    ''' Ejecuta_Proceso2. Disabling the groups keeps the user from changing it. Each Checked
    ''' assignment may fire its handler and refilter the grid.
    ''' </summary>
    Private Sub chkRep_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRep.CheckedChanged
        If chkRep.Checked = True Then
            rad2.Checked = True
            radP2.Checked = True
            radC2.Checked = True
            GroupBox3.Enabled = False
            GroupBox5.Enabled = False
            GroupBox6.Enabled = False
        Else
            rad1.Checked = True
            radP1.Checked = True
            radC2.Checked = True
            GroupBox3.Enabled = True
            GroupBox5.Enabled = True
            GroupBox6.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Also handling CurrentCellChanged highlights the whole row when the current cell moves by
    ''' keyboard. CurrentRowIndex is -1 when no row is current.
    ''' </summary>
    Private Sub grdIns_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdIns.Click, grdIns.CurrentCellChanged
        If grdIns.CurrentRowIndex = -1 Then
            Exit Sub
        End If

        grdIns.Select(grdIns.CurrentRowIndex)

    End Sub

    ''' <summary>
    ''' The row must be checked first because Asigna_campos indexes davIns with CurrentRowIndex.
    ''' </summary>
    Private Sub grdIns_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdIns.DoubleClick

        If grdIns.CurrentRowIndex = -1 Then
            Exit Sub
        End If

        Asigna_campos()

        Me.Close()


    End Sub

    ''' <summary>
    ''' Fills aDes for each visible row from OpeRec by moving the grid's current row through the
    ''' view. Grid row n is view row n because the grid is bound to davIns.
    ''' </summary>
    Private Sub Cargar_Vista()

        ' An empty view returns before any connection is opened.
        If davIns.Count <= 0 Then
            Exit Sub
        End If

        'multi usuarios
        cnnBDOpeRec.ConnectionString = modstrcnnBDOpe
        cnnBDOpeRec.Open()

        intMax = davIns.Count
        ' The bar's Maximum equals the row count and it advances one step per row.
        Parametros_ProgressBar()

        grdIns.CurrentRowIndex = 0

        For intI = 0 To davIns.Count - 1 Step 1

            PBar1.PerformStep()

            ' Errors for one row are swallowed so the remaining rows are still processed.
            Try
                ' Only five-character codes get a description. For example, code 12345 gives the
                ' OpeRec key 512345, and the text found is written into that row's aDes.
                strCvePlu = davIns.Item(grdIns.CurrentRowIndex).Item("aPlu").ToString.Trim
                If Len(strCvePlu) = 5 Then
                    strCveRec = "5" + strCvePlu
                    Leer_Rec()
                    davIns.Item(grdIns.CurrentRowIndex).Item("aDes") = strDesc.Trim

                End If
            Catch ex As Exception
            End Try

            grdIns.UnSelect(grdIns.CurrentRowIndex)

            grdIns.CurrentRowIndex = intI + 1

        Next intI

        PBar1.Visible = False

        'multi usuarios
        cnnBDOpeRec.Close()
        cnnBDOpeRec.Dispose()

    End Sub

    ''' <summary>
    ''' Sets strDesc to the description of OpeRec row strCveRec, or to an empty string when no row
    ''' matches or the value cannot be read.
    ''' </summary>
    Private Sub Leer_Rec()
        'variables locales
        strDesc = ""

        'lee renglones de insumos
        Try
            'enlace para leer
            strRec = "SELECT * FROM OpeRec WHERE OpeRec_Cve = @Cve"
            cmdRec = New SqlClient.SqlCommand(strRec, cnnBDOpeRec)
            cmdRec.Parameters.AddWithValue("@Cve", strCveRec.Trim)
            dapRec.SelectCommand = New SqlClient.SqlCommand(strRec, cnnBDOpeRec)
            darRec = cmdRec.ExecuteReader

            If darRec.HasRows Then
                If darRec.Read() Then
                    Try
                        ' Column index 1 is read as the description. A NULL or non-string value
                        ' makes GetString throw, which leaves strDesc empty.
                        strDesc = darRec.GetString(1)
                        strDesc = strDesc.Trim
                    Catch ex As Exception
                        strDesc = ""
                    End Try
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdRec.Dispose()
            dapRec.Dispose()
            ' The reader is closed so the next call can run a new command on the same open
            ' connection.
            darRec.Close()
        End Try


    End Sub

    ''' <summary>
    ''' Applies the current filters, rebinds the grid, shows the visible row count and recounts the
    ''' totals.
    ''' </summary>
    Private Sub Procesa_grid()

        Ejecuta_Proceso()

        ' The grid is unbound before being rebound; an empty view leaves the grid with no data
        ' source.
        grdIns.DataSource = Nothing
        If davIns.Count > 0 Then grdIns.DataSource = davIns

        lblReg.Text = davIns.Count.ToString

        ' The totals are recalculated even with no current row, so an empty view shows zero.
        Calcular_totales()

    End Sub

    ''' <summary>
    ''' Builds the RowFilter from the controls and applies it to davIns.
    ''' </summary>
    Private Sub Ejecuta_Proceso()

        ' RowFilter LIKE uses * as its wildcard. Apostrophes are doubled so a name containing one
        ' does not end the literal, and *, %, [ and ] typed by the user are matched literally.
        strFilNombre = "(aNom LIKE '*" & Replace(EscapaLike(txtNombre.Text), "'", "''") & "*')"
        ' Codes are compared as text, so with bounds 1 and 99999 a code such as 123 is kept
        ' because it sorts between them. A blank bound becomes the bare word NULL.
        strFilPlu = "(aPlu >= " & PreparaStr(ctxtPluIni.Text) & " AND aPlu <= " & PreparaStr(ctxtPluFin.Text) & ")"
        ' Drops codes whose second or third character is 0. For example, 12345 is kept and 10345
        ' is dropped.
        strFilMod = "(aMo1 <> " & PreparaStr(0) & " AND aMo2 <> " & PreparaStr(0) & ")"
        ' Drops codes whose first character is 9.
        strFilPag = "(aSup <> " & PreparaStr(9) & ")"
        ' Keeps only codes whose length is not 5.
        strFilCat = "(aLen <> " & PreparaStr(5) & ")"

        'bloque 1 : arma strFiltro
        strFiltro = ""
        If txtNombre.Text <> "" Then
            strFiltro = strFilNombre
        End If

        ' strFilPlu is always added, so from here on strFiltro is never empty and each later part
        ' is joined with AND.
        If strFiltro = "" Then
            strFiltro = strFilPlu
        Else
            strFiltro = strFiltro & " AND " & strFilPlu
        End If

        ' rad1 and radP1 mean no restriction, so their filters are added only when the other
        ' option is checked.
        If rad1.Checked = False Then
            If strFiltro = "" Then
                strFiltro = strFilMod
            Else
                strFiltro = strFiltro & " AND " & strFilMod
            End If
        End If

        'pagos
        If radP1.Checked = False Then
            If strFiltro = "" Then
                strFiltro = strFilPag
            Else
                strFiltro = strFiltro & " AND " & strFilPag
            End If
        End If

        'categorias
        If radC1.Checked = True Then
            ' Unlike rad1 and radP1, radC1 adds its filter when it is checked.
            If strFiltro = "" Then
                strFiltro = strFilCat
            Else
                strFiltro = strFiltro & " AND " & strFilCat
            End If
        End If
        'fin componer filtro

        'bloque 2 : asigna a la vista
        davIns.RowFilter = strFiltro
        ' The filter is also kept in modStrFiltro.
        modStrFiltro = strFiltro

    End Sub

    ''' <summary>
    ''' Builds the report filter: name, code range, and both the mod and pag exclusions, with no
    ''' length filter whatever the radio buttons show.
    ''' </summary>
    Private Sub Ejecuta_Proceso2()

        strFilNombre = "(aNom LIKE '*" & Replace(EscapaLike(txtNombre.Text), "'", "''") & "*')"
        strFilPlu = "(aPlu >= " & PreparaStr(ctxtPluIni.Text) & " AND aPlu <= " & PreparaStr(ctxtPluFin.Text) & ")"
        strFilMod = "(aMo1 <> " & PreparaStr(0) & " AND aMo2 <> " & PreparaStr(0) & ")"
        strFilPag = "(aSup <> " & PreparaStr(9) & ")"

        strFiltro = ""
        If txtNombre.Text <> "" Then
            strFiltro = strFilNombre
        End If

        If strFiltro = "" Then
            strFiltro = strFilPlu
        Else
            strFiltro = strFiltro & " AND " & strFilPlu
        End If

        ' strFilPlu is always present, so these parts are appended without checking for an empty
        ' filter.
        strFiltro = strFiltro & " AND " & strFilMod

        strFiltro = strFiltro & " AND " & strFilPag

        davIns.RowFilter = strFiltro

        modStrFiltro = strFiltro

    End Sub

    Private Sub Inactivar_campos()

        grdIns.Enabled = False
        NuevoToolStripButton1.Enabled = False
        InsertarToolStripButton.Enabled = False

    End Sub

    ''' <summary>
    ''' Reads the current row of davIns. Callers either check CurrentRowIndex for -1 first or wrap
    ''' the call in Try.
    ''' </summary>
    Private Sub Asigna_campos()
        modClaveIns = davIns.Item(grdIns.CurrentRowIndex).Item("aPlu").ToString.Trim
        modClaveNom = davIns.Item(grdIns.CurrentRowIndex).Item("aNom").ToString.Trim

    End Sub

    Private Sub Tool_tips()

        'grid
        ToolTip1.SetToolTip(grdIns, "Doble click en registro para insertar" & _
                Chr(13) & "Click en columna para ordenar")

    End Sub

    ''' <summary>
    ''' Loads the full catalog once into dasIns and binds its default view to the grid. Filtering
    ''' never queries the database again.
    ''' </summary>
    Private Sub Exhibe_grid()

        If Mid(modVecCom, 137, 1) = "1" Then
            'BDPdv
            Try
                cnnBDPdv.ConnectionString = modstrcnnBDPdv
                cnnBDPdv.Open()

                ' Codes starting with 9, 88 or 89, and rows whose PdvPlu_Mod is not '0', never
                ' reach the grid from this source. aMo1 and aMo2 are the second and third
                ' characters of the code, as in the other source.
                strIns = "SELECT TOP (100) PERCENT PdvPlu_Cve AS aPlu, PdvPlu_NomL AS aNom, PdvPlu_NomC AS aNoc, " & _
                "PdvPlu_Pre1 AS aPr1, PdvPlu_Pre2 AS apr2, PdvPlu_Pre3 AS apr3, LEN(PdvPlu_Cve) AS aLen, " & _
                "PdvPlu_Mod AS aMod, SUBSTRING(PdvPlu_Cve, 2, 1) AS aMo1, SUBSTRING(PdvPlu_Cve, 3, 1) AS aMo2, " & _
                "SUBSTRING(PdvPlu_Cve, 1, 1) AS aSup, " & _
                "SUBSTRING(PdvPlu_Cve, 1, 2) AS aCat, " & _
                "SUBSTRING(PdvPlu_Cve, 1, 3) AS aSub, " & _
                "0 AS aSta, 0 AS aTip, '-' AS aDes " & _
                "FROM PdvPlu " & _
                "WHERE (PdvPlu_Mod = '0') AND (NOT (SUBSTRING(PdvPlu_Cve, 1, 1) = '9')) AND " & _
                  "(NOT (SUBSTRING(PdvPlu_Cve, 1, 2) = '89')) AND (NOT (SUBSTRING(PdvPlu_Cve, 1, 2) = '88')) " & _
                "ORDER BY aPlu"

                'asigna espacio a dataset
                dapIns.SelectCommand = New SqlClient.SqlCommand(strIns, cnnBDPdv)
                dasIns = New DataSet()
                dapIns.Fill(dasIns, "grdIns")

                datIns = dasIns.Tables("grdIns")

                If dasIns Is Nothing Then
                Else
                    'asigna espacio a dataview
                    davIns = New DataView
                    ' davIns now points at the table's DefaultView, so the filters, totals and
                    ' report all act on the loaded rows.
                    davIns = dasIns.Tables("grdIns").DefaultView
                    'asignar fuente de datos al grid
                    grdIns.DataSource = davIns
                End If

            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                ' The connection is closed in Finally so it is released even when the query fails.
                ' After a failure, davIns keeps its earlier contents.
                dapIns.Dispose()
                dasIns.Dispose()

                cnnBDPdv.Close()
                cnnBDPdv.Dispose()
            End Try

        Else
            Try
                'conexión a bd
                cnnBDOpe.ConnectionString = modstrcnnBDOpe
                cnnBDOpe.Open()

                ' The filters and totals read aPlu, aNom, aMo1, aMo2, aSup and aLen, so whichever
                ' source is queried must return those columns.
                If modCatPlu = 1 Then
                    strIns = "SELECT OpePlu2_Plu AS aPlu, OpePlu2_Nom AS aNom, OpePlu2_Nco AS aNoc, OpePlu2_Pr1 AS aPr1, OpePlu2_Pr2 AS aPr2, OpePlu2_Pr3 AS aPr3, " & _
                    "LEN(OpePlu2_Plu) as aLen, SUBSTRING(OpePlu2_Plu, 2, 1) AS aMo1, SUBSTRING(OpePlu2_Plu, 3, 1) AS aMo2, SUBSTRING(OpePlu2_Plu, 1, 1) AS aSup, SUBSTRING(OpePlu2_Plu, 1, 2) AS aCat, SUBSTRING(OpePlu2_Plu, 1, 3) AS aSub, " & _
                    "0 AS aSta, OpePlu2_Tip AS aTip, '' AS aDes FROM OpePlu2"
                Else
                    strIns = "SELECT * FROM vwPlu "

                End If

                'asigna espacio a dataset
                dapIns.SelectCommand = New SqlClient.SqlCommand(strIns, cnnBDOpe)
                dasIns = New DataSet()
                dapIns.Fill(dasIns, "grdIns")

                datIns = dasIns.Tables("grdIns")

                If dasIns Is Nothing Then
                Else
                    'asigna espacio a dataview
                    davIns = New DataView
                    davIns = dasIns.Tables("grdIns").DefaultView
                    'asignar fuente de datos al grid
                    grdIns.DataSource = davIns
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapIns.Dispose()
                dasIns.Dispose()
                cnnBDOpe.Close()
                cnnBDOpe.Dispose()
            End Try

        End If

        ' The count shown is the unfiltered total, since no RowFilter has been applied at this
        ' point.
        lblReg.Text = davIns.Count.ToString

    End Sub

    ''' <summary>
    ''' Restores the defaults: no name, the widest code range, no mod, pag or length filter, and no
    ''' report option.
    ''' </summary>
    Private Sub Inicializar_filtros()

        txtNombre.Text = ""
        ' PreparaStr trims this bound, so the default range compares against '1' and '99999'.
        ctxtPluIni.Text = "1    "
        ctxtPluFin.Text = "99999"
        rad1.Checked = True
        radP1.Checked = True
        radC2.Checked = True
        chkRep.Checked = False

    End Sub

    ''' <summary>
    ''' Counts the visible rows by trimmed code length and shows the counts in the labels.
    ''' </summary>
    Private Sub Calcular_totales()

        intSup = 0 : intCat = 0 : intSub = 0 : intPlu = 0


        intJ = Val(davIns.Count.ToString)
        For intI = 1 To intJ Step 1
            grdIns.CurrentRowIndex = intI - 1
            grdIns.UnSelect(grdIns.CurrentRowIndex)
            strIns = davIns.Item(grdIns.CurrentRowIndex).Item("aPlu").ToString.Trim
            ' A length of 1 counts as sup, 2 as cat and 3 as sub; any other length, including 4 or
            ' 5, counts as plu. For example, codes 1, 12, 123 and 12345 give one of each.
            If Len(strIns) = 1 Then
                intSup = intSup + 1
            ElseIf Len(strIns) = 2 Then
                intCat = intCat + 1
            ElseIf Len(strIns) = 3 Then
                intSub = intSub + 1
            Else
                intPlu = intPlu + 1
            End If
        Next intI

        lblTot.Text = davIns.Count.ToString
        lblSup.Text = Format(intSup, "###0").ToString
        lblCat.Text = Format(intCat, "###0").ToString
        lblSub.Text = Format(intSub, "###0").ToString
        lblPlu.Text = Format(intPlu, "###0").ToString

        ' The counts are also copied to mSup, mCat, mSub and mPlu.
        mSup = intSup
        mCat = intCat
        mSub = intSub
        mPlu = intPlu

        'inserta solo primer renglón porque se inicializa en 0
        If grdIns.CurrentRowIndex <> -1 AndAlso davIns.Count > 0 Then
            grdIns.CurrentRowIndex = 0
            grdIns.Select(grdIns.CurrentRowIndex)
        End If

    End Sub

    ''' <summary>
    ''' Turns a value into a filter literal. Blank text gives NULL without quotes; otherwise
    ''' apostrophes are doubled and the text is trimmed and quoted. For example, O'Hara with a
    ''' trailing space gives 'O''Hara'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            'procesar strings con apostrofes o comas
            strValor = Replace(strValor, "'", "''")
            Return ("'" & strValor.Trim & "'")
        End If
    End Function

    ''' <summary>
    ''' Sets up PBar1 to run from 0 to intMax in steps of one; intMax must be set before this call.
    ''' </summary>
    Private Sub Parametros_ProgressBar()

        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1

    End Sub

    ''' <summary>
    ''' Returns an empty string when cnnBDPdv can be opened, otherwise the exception message after
    ''' showing an error box. The optional parameters are not read.
    ''' </summary>
    Public Function PruebaConexion_BDPdv(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", _
    Optional ByVal DataSource As String = "") As String

        ' An already open connection returns at once and is left open.
        If cnnBDPdv.State = ConnectionState.Open Then
            Return ""
        End If

        Try
            'conexión a bd
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            Return ""

        Catch ex As Exception
            MessageBox.Show("No puede abrir la Base de Datos " & Chr(13) & cnnBDPdv.Database, "Error...", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return ex.Message

        Finally
            ' Finally also runs after the Return in Try, so a successful test closes the
            ' connection as well.
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Resets the filters, reapplies them and clears every row highlight.
    ''' </summary>
    Private Sub NuevoToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton1.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Inicializar_filtros()

        Procesa_grid()

        Proceso_Unselect()

        Try
            ' Wrapped in Try because the grid may have no row 0.
            grdIns.UnSelect(0)
        Catch ex As Exception

        End Try

        txtNombre.Focus()

        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Clears the highlight on each row of the view; errors from rows the grid does not hold are
    ''' ignored.
    ''' </summary>
    Private Sub Proceso_Unselect()

        For intI = 0 To davIns.Count - 1 Step 1
            Try
                grdIns.UnSelect(intI)
            Catch ex As Exception
            End Try
        Next intI

    End Sub

    ''' <summary>
    ''' Errors, for instance when no row is current, are swallowed, and the form then stays open.
    ''' </summary>
    Private Sub InsertarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertarToolStripButton.Click

        Try

            Asigna_campos()
            Me.Close()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Prints the filtered catalog; the recipe option first reapplies the report filter and fills
    ''' descriptions.
    ''' </summary>
    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        If chkRep.Checked Then
            ' The filter must be applied before Cargar_Vista so that only the rows being printed
            ' are looked up in OpeRec.
            Ejecuta_Proceso2()

            Cargar_Vista()

            ' modRep selects the report: 51 with descriptions, 44 without.
            modRep = 51
            strActividad = "Reporte: Catálogo de plus - Receta."
        Else
            modRep = 44
            strActividad = "Reporte: Catálogo de plus."
        End If

        'asigna fuente de datos
        modDataView = davIns

        ' The report reads davIns through modDataView, which is set just before the dialog opens.
        Dim frm As frmPdp_ImpReportes
        frm = New frmPdp_ImpReportes

        frm.ShowDialog()
        frm.Dispose()

        'Seguridad
        strTipo = "R"
        ' Runs after the report dialog closes, with strTipo set to R and strActividad chosen
        ' above.
        Registra_seguridad()

        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

End Class
End Namespace
