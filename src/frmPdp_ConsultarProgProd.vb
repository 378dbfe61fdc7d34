' Lets the user browse production programs, filter them by name, invoice and date range, inspect
' one program's header and lines, and either return the chosen key through modClave or print
' reports. On load, the header list from vwPdp is read once into davDoc, and its subtotal and
' total columns are filled from the line view vwMpp. After that, each filter change only rewrites
' davDoc.RowFilter and redisplays the current row. Showing a program reads its OpePdp header,
' provider and city, loads its vwMpp lines into davCdxIns, optionally converts them to dollars,
' and recomputes the totals and the amount in words. Methods pass data through shared fields such
' as strClave, strClaveIns, decTca and decTotIva rather than parameters, so every caller must set
' those first.
Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D
Imports System.Drawing
Imports System.Drawing.Color
Imports System.Data.OleDb

Namespace NormeZa
Partial Public Class frmPdp_ConsultarProgProd

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregar cualquier inicialización después de la llamada a InitializeComponent()

    End Sub

    Private claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' Lookups get separate connection objects so that one still reading, such as Leer_Prv, can
    ''' call another, such as Leer_Ciudad, without reusing a connection that is open.
    ''' </summary>
    Private cnnBDOpe, cnnBDOpePrv, cnnBDOpeCom, cnnBDOpeDoc As New System.Data.SqlClient.SqlConnection
    Private cnnBDOpeCdx, cnnBDOpeCdxDoc, cnnBDOpeCdxIns As New System.Data.SqlClient.SqlConnection
    Private cnnBDOpePorIva, cnnBDOpeIva, cnnBDOpeAlm, cnnBDOpeCiu, cnnBDOpeFec As New System.Data.SqlClient.SqlConnection
    Dim claImpTxt As New claseImporteAtexto
    Dim cmdSum As New SqlClient.SqlCommand
    Dim strSum As String
    Private dapFec As New SqlClient.SqlDataAdapter
    Private dasFec As New DataSet
    Private cmdFec As New SqlClient.SqlCommand
    Private strFec As String
    Private davFec As New DataView
    Private datFec As New DataTable
    Private dapIns As New System.Data.SqlClient.SqlDataAdapter
    Private cmdIns As New System.Data.SqlClient.SqlCommand
    Private darIns As SqlDataReader
    Private dasIns As New DataSet
    Private strIns As String
    Private davCdx As New DataView
    Private dapCdx As New SqlClient.SqlDataAdapter
    Private dasCdx As New DataSet
    Private datCdx As New DataTable
    Private strCdx As String
    Private cmdCdx As New SqlClient.SqlCommand
    Private darCdx As SqlDataReader
    Private davCdxDoc As New DataView
    Private dapCdxDoc As New SqlClient.SqlDataAdapter
    Private dasCdxDoc As New DataSet
    Private datCdxDoc As New DataTable
    Private strCdxDoc As String
    Private cmdCdxDoc As New SqlClient.SqlCommand
    Private darCdxDoc As SqlDataReader
    Private davCdxIns As New DataView
    Private dapCdxIns As New SqlClient.SqlDataAdapter
    Private dasCdxIns As New DataSet
    Private datCdxIns As New DataTable
    Private strCdxIns As String
    Private cmdCdxIns As New SqlClient.SqlCommand
    Private darCdxIns As SqlDataReader
    Private dapAlm As New SqlClient.SqlDataAdapter
    Private cmdAlm As New SqlClient.SqlCommand
    Private darAlm As SqlDataReader
    Private dasAlm As New DataSet
    Private strAlm As String
    Private davDoc As New DataView
    Private dapDoc As New SqlClient.SqlDataAdapter
    Private dasDoc As New DataSet
    Private datDoc As New DataTable
    Private strDoc As String
    Private cmdDoc As New SqlClient.SqlCommand
    Private darDoc As SqlDataReader
    Private dapCompras As New SqlClient.SqlDataAdapter
    Private cmdCompras As New SqlClient.SqlCommand
    Private darCompras As SqlDataReader
    Private dasCompras As New DataSet
    Private strCompras As String
    Private dapCiudades As New SqlClient.SqlDataAdapter
    Private darCiudades As SqlClient.SqlDataReader
    Private cmdCiudades As New SqlClient.SqlCommand
    Private strCiudades As String
    Private strDatos As String
    Private cmdDatos As New SqlClient.SqlCommand
    Dim cmdIva As New SqlClient.SqlCommand
    Dim darIva As SqlDataReader
    Dim dasIva As New DataSet
    Private dapIva As New SqlClient.SqlDataAdapter
    Private strIva As String
    Dim cmdPorIva As New SqlClient.SqlCommand
    Dim darPorIva As SqlDataReader
    Dim dasPorIva As New DataSet
    Dim dapPorIva As New SqlClient.SqlDataAdapter
    Private strPorIva As String
    Private dapProveedores As New SqlClient.SqlDataAdapter
    Private cmdProveedores As New SqlClient.SqlCommand
    Private darProveedores As SqlDataReader
    Private dasProveedores As New DataSet
    Private strProveedores As String
    Private dapSel As New SqlClient.SqlDataAdapter
    Private cmdSel As New SqlClient.SqlCommand
    Private darSel As SqlDataReader
    Private dasSel As New DataSet
    Private datSel As New DataTable
    Private davSel As New DataView
    Private strSel As String

    Private dapGpo As New SqlClient.SqlDataAdapter
    Private cmdGpo As New SqlClient.SqlCommand
    Private darGpo As SqlDataReader
    Private dasGpo As New DataSet
    Private strGpo As String
    Private bolExisteDoc As Boolean
    Private bolNuevoCdx As Boolean
    ''' <summary>
    ''' Each bolExiste flag is cleared at the start of its lookup and set only when a matching row
    ''' was read, so it is meaningful only right after that call.
    ''' </summary>
    Private bolError, bolExisteAlm, bolExisteIva, bolExistePrv, bolExisteIns, bolExisteCiu As Boolean
    Private intMensaje As Integer
    Dim Respuesta As Object
    ''' <summary>
    ''' intI is a loop counter shared by several methods; a method called from inside one of those
    ''' loops must not change it.
    ''' </summary>
    Private intI, intReg, intDoc As Integer
    Private strGrupo, strTemporal, strCiu, strTip, strMon, strClave, strClaveIns, strFec1, strFec2 As String
    ''' <summary>
    ''' Declared with upper bound 10, so there are eleven slots; Msg_Error fills only indices 0 to
    ''' 7.
    ''' </summary>
    Private MsgErr(10) As String
    Private strZfac As String = "ZFACTURA"
    Private ctrlSel(10) As CheckBox
    Private intMax As Integer = 10
    Private strMax As String = "010"
    ''' <summary>
    ''' decTca is the current program's exchange rate, kept at 1 or more by Leer_Factura. decTotIva
    ''' holds that program's IVA amount, already in the displayed currency. Calcula_total adds
    ''' decTotIva to decTotSub to get decTotTot.
    ''' </summary>
    Private decIva, decPiv, decTca, decCan, decUni, decExt, decTotSub, decTotIva, decTotTot As Decimal
    Private decCto As Decimal
    Private strTabIva, strTiv As String
    Private decPorIva, decTem As Decimal
    Private decSub As Decimal
    Private DecTipCam As Decimal
    Private decTotal As Decimal
    Private dr1, dr2 As DataRow
    Private strFilNombre, strFilTipo, strFilFecha, strFilFac, strFiltro As String
    Private strFechaIni, strFechaFin As String
    Private strTipoMov As String
    Private strClavePol, strFecha1, strFecha2 As String
    Private datFecha1, datFecha2 As DateTime
    Private intAut, intJ As Integer
    Private intMaxOpc As Integer = 3
    ''' <summary>
    ''' Upper bound 3 gives four slots; only indices 1 to 3 are used, matching intJ in
    ''' Autoriza_Options.
    ''' </summary>
    Private ctrlMenu(3) As Windows.Forms.MenuItem
    Private claRegSeg As New claseRegistraSeguridad
    ''' <summary>
    ''' Order matters here. While modLoad is 0, Inicializar_Campos can change the date pickers
    ''' without their ValueChanged handlers filtering a view that is not yet loaded. Only then is
    ''' the list read, subtotaled, filtered and its first row shown.
    ''' </summary>
    Private Sub frmCom_Compras_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        modClaveAlm = ""
        modClaveIva = ""
        modClavePrv = ""
        modClaveIns = ""

        lblNomMes.Text = modNomMes
        ' Fills the shared error-message array before anything else runs.
        Msg_Error()
        modLoad = 0
        Inicializar_Campos()
        modLoad = 1
        ' Exhibe_Docs must run before Carga_Subtotal, which walks the rows Exhibe_Docs just loaded
        ' into dasDoc.
        Exhibe_Docs()
        Carga_Subtotal()

        ' Applies the filter built from the controls as they stand after Limite_Fechas moved the
        ' dates to the full stored range.
        Procesa_grid()
        Exhibe_Factura()
        Select Case modRep
            Case 15
                Me.Text = "Programación de Producción - Consultar facturas"
        End Select
        ' When modStaRep is 1 the form is only for viewing, so the button that returns a selection
        ' is disabled. Double-click still returns one.
        If modStaRep = 1 Then
            InsertarToolStripButton.Enabled = False
        End If

        ' Carga_controles must fill ctrlMenu before Autoriza_Opciones indexes into it.
        Carga_controles()
        Autoriza_Opciones()

        'AUTORIZAR MANEJO DEL PRECIO Y IVA
        If Mid(modVecFac, 27, 1) <> "1" Then
            ' Position 27 of modVecFac is the flag that must be "1" for the price and currency
            ' frames to stay visible.
            fraPrm.Visible = False
            fraMon.Visible = False
        End If

        'MODIFICACIONES PARA EL CAMBIO DE RESOLUCIÓN
        Dim ClaseResize As New claseResizeForm
        ' claseResizeForm reads the grid to resize from the shared mGrd, so mGrd is assigned
        ' before each ResizeGrid call.
        ClaseResize.ResizeForm(Me, mWidht, mHeight)
        'RESIZE DEL GRID 1
        mGrd = grdDoc
        ClaseResize.ResizeGrid()
        'RESIZE DEL GRID 2
        mGrd = grdCdx
        ClaseResize.ResizeGrid()
        'CENTRA EL FORMA 
        Me.CenterToScreen()

        'ASIGNAMOS EL LOGO
        Dim classierra As New claseLogoSierra
        classierra.clase_ExhibeLogo()
        ' A missing logo or icon is ignored so the form still opens.
        Try
            Me.PicLogo.Image = classierra.clase_picLogo1c
        Catch ex As Exception
        End Try
        'ICONO
        Try
            Me.Icon = classierra.clase_icon
        Catch ex As Exception
        End Try
        txtNombre.Focus()
    End Sub

    Private Sub frmCom_Compras_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed

    End Sub
    ''' <summary>
    ''' Runs whatever query the caller placed in strCdxDoc, with no parameters, and exposes the
    ''' result through davCdxDoc. ImprimirTodosToolStripButton_Click sets strCdxDoc before calling
    ''' it.
    ''' </summary>
    Private Sub Leer_ProgsProd()
        Try
            cnnBDOpeCdxDoc.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdxDoc.Open()
            dapCdxDoc.SelectCommand = New SqlClient.SqlCommand(strCdxDoc, cnnBDOpeCdxDoc)
            dasCdxDoc = New DataSet()
            dapCdxDoc.Fill(dasCdxDoc, "tabCdxDoc")
            datCdxDoc = dasCdxDoc.Tables("tabCdxDoc")
            If dasCdxDoc IsNot Nothing Then
                davCdxDoc = New DataView
                davCdxDoc = dasCdxDoc.Tables("tabCdxDoc").DefaultView
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdxDoc.Dispose()
            dasCdxDoc.Dispose()
            cnnBDOpeCdxDoc.Close()
            cnnBDOpeCdxDoc.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Every filter control handler does the same thing: once modLoad is 1, refilter the list and
    ''' redisplay the program under the grid's current row.
    ''' </summary>
    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        If modLoad = 1 Then
            Procesa_grid()
            Exhibe_Factura()
        End If
    End Sub

    Private Sub txtFactura_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFactura.TextChanged
        If modLoad = 1 Then
            Procesa_grid()
            Exhibe_Factura()
        End If
    End Sub

    Private Sub cmbTipo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If modLoad = 1 Then
            Procesa_grid()
            Exhibe_Factura()
        End If
    End Sub

    ''' <summary>
    ''' Changing either date bound refilters immediately. The pickers are limited by Limite_Fechas
    ''' to the stored range of program dates.
    ''' </summary>
    Private Sub dtpFechaIni_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaIni.ValueChanged
        If modLoad = 1 Then
            Procesa_grid()
            Exhibe_Factura()
        End If
    End Sub

    Private Sub dtpFechaFin_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaFin.ValueChanged
        If modLoad = 1 Then
            Procesa_grid()
            Exhibe_Factura()
        End If
    End Sub


    ''' <summary>
    ''' CurrentRowIndex is -1 when the grid has no rows, so nothing is shown in that case.
    ''' </summary>
    Private Sub grdDoc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDoc.Click
        If grdDoc.CurrentRowIndex <> -1 Then
            Exhibe_Factura()
            grdDoc.Select(grdDoc.CurrentRowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking a row is a selection: the key is published through modClave and the form
    ''' closes.
    ''' </summary>
    Private Sub grdDoc_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDoc.DoubleClick
        If grdDoc.CurrentRowIndex <> -1 Then
            Asigna_campos()
            Me.Close()
        End If
    End Sub
  
    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.Click, grdCdx.DoubleClick
        If grdCdx.CurrentRowIndex <> -1 Then
            grdCdx.Select(grdCdx.CurrentRowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Takes the trimmed aCve of the current row of the filtered view, which is the row the grid
    ''' shows as current.
    ''' </summary>
    Private Sub Asigna_campos()
        modClave = davDoc.Item(grdDoc.CurrentRowIndex)("aCve").ToString.Trim
    End Sub

  
    ''' <summary>
    ''' Any exception is ignored. This includes having no current row when the filter leaves the
    ''' view empty. In that case the previously displayed values stay on screen. The steps must run
    ''' in this order: the header sets decTca, decTotIva and the currency before the lines are
    ''' loaded, converted and totaled.
    ''' </summary>
    Private Sub Exhibe_Factura()
        Try
            strClave = davDoc.Item(grdDoc.CurrentRowIndex)("aCve").ToString.Trim
            Leer_Factura()
            Leer_Cdx()
            ' Leer_Factura has already checked radD if the stored currency is dollars, so the
            ' lines follow the header's currency.
            If radD.Checked = True Then
                Convierte_a_Dolares()
            End If
            Calcula_total()
        Catch exc As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Works on dasCdx, which Exhibe_Doc fills. For each line it looks up the raw material's cost
    ''' via Leer_Costo_PorIva and writes decCto into aCto. A line whose lookup or write fails is
    ''' skipped silently.
    ''' </summary>
    Private Sub Carga_Costo()
        If davCdx.Count > 0 Then '-----------INICIA CICLO
            For intI = 0 To davCdx.Count - 1 Step 1
                Try
                    ' Rows are taken from the table by index while the count comes from the view,
                    ' which lines up only while davCdx has no filter or sort.
                    dr1 = dasCdx.Tables("tblCdx").Rows(intI)
                    Try
                        strClaveIns = dr1("aIns")
                        Leer_Costo_PorIva()
                        dr1("aCto") = decCto
                    Catch exc As Exception
                    End Try
                Catch exc As Exception
                    MessageBox.Show(exc.Message.ToString)
                End Try
            Next
        End If
    End Sub
    ''' <summary>
    ''' Multiplies each unit price in dasCdx by the shared decTca. For example, aUni 10 with decTca
    ''' 17.5 becomes 175. aExt is not recomputed here.
    ''' </summary>
    Private Sub Convierte_a_Pesos()
        If davCdx.Count > 0 Then '-----------INICIA CICLO
            For intI = 0 To davCdx.Count - 1 Step 1
                Try
                    dr1 = dasCdx.Tables("tblCdx").Rows(intI)
                    Try
                        strClaveIns = dr1("aIns")
                        dr1("aUni") = dr1("aUni") * decTca
                    Catch exc As Exception
                    End Try
                Catch exc As Exception
                    MessageBox.Show(exc.Message.ToString)
                End Try
            Next
        End If
    End Sub
    ''' <summary>
    ''' Executes the statement the caller placed in strDatos. Failures are reported using the legacy
    ''' Err object rather than the caught exception.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            ' The connection string is reassigned on each call because the Finally block disposes
            ' the connection object every time.
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
        Catch exc As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Loads the lines whose aCve is eighteen "0" characters into davCdx and binds them to grdCdx.
    ''' It also leaves that value in the shared strClave.
    ''' </summary>
    Private Sub Exhibe_Doc()
        strClave = StrDup(18, "0")
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strCdx = "SELECT * FROM vwMpp WHERE aCve = @Cve"
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDOpe)
            dapCdx.SelectCommand.Parameters.AddWithValue("@Cve", PreparaParam(strClave))
            dasCdx = New DataSet()
            dapCdx.Fill(dasCdx, "tblCdx")
            datCdx = dasCdx.Tables("tblCdx")
            If dasCdx IsNot Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tblCdx").DefaultView
                grdCdx.DataSource = davCdx
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Only tests whether an OpePdp row with key strClave exists, leaving the answer in
    ''' bolExisteDoc.
    ''' </summary>
    Private Sub Leer_Doc()
        Try
            bolExisteDoc = False
            cnnBDOpeDoc.ConnectionString = modstrcnnBDOpe
            cnnBDOpeDoc.Open()
            strDoc = "SELECT * FROM OpePdp WHERE OpePdp_Cve = @Cve"
            cmdDoc = New SqlClient.SqlCommand(strDoc, cnnBDOpeDoc)
            cmdDoc.Parameters.AddWithValue("@Cve", PreparaParam(strClave))
            dapDoc.SelectCommand = New SqlClient.SqlCommand(strDoc, cnnBDOpeDoc)
            darDoc = cmdDoc.ExecuteReader()
            If darDoc.HasRows = True Then
                If darDoc.Read Then
                    bolExisteDoc = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdDoc.Dispose()
            dapDoc.Dispose()
            darDoc.Close()
            cnnBDOpeDoc.Close()
            cnnBDOpeDoc.Dispose()
        End Try
    End Sub
  
    ''' <summary>
    ''' Given strClaveIns, reads the OpeIns row. Column 4 becomes decCto (0 if unreadable). The IVA
    ''' table key in column 14 is passed through strTabIva to Leer_PorIva, which sets decPorIva. If
    ''' no row matches, decCto and decPorIva keep the values from the previous call.
    ''' </summary>
    Private Sub Leer_Costo_PorIva()
        Try
            cnnBDOpePorIva.ConnectionString = modstrcnnBDOpe
            cnnBDOpePorIva.Open()
            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = @Cve"
            cmdIns = New SqlClient.SqlCommand(strIns, cnnBDOpePorIva)
            cmdIns.Parameters.AddWithValue("@Cve", PreparaParam(strClaveIns))
            dapIns.SelectCommand = New SqlClient.SqlCommand(strIns, cnnBDOpePorIva)
            darIns = cmdIns.ExecuteReader()
            If darIns.HasRows Then
                If darIns.Read Then
                    Try
                        decCto = darIns.GetDecimal(4)
                    Catch exc As Exception
                        decCto = 0
                    End Try
                    Try
                        strTabIva = darIns.GetString(14)
                        Leer_PorIva()
                    Catch exc As Exception
                        decPorIva = 0
                    End Try
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            darIns.Close()
            cnnBDOpePorIva.Close()
            cnnBDOpePorIva.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Looks up the IVA table typed in txtTabIva. Column 1, the rate, goes into decPiv and is shown
    ''' with four decimals. bolExisteIva becomes True only if a row was read.
    ''' </summary>
    Private Sub Leer_Iva()
        Try
            bolExisteIva = False
            cnnBDOpeIva.ConnectionString = modstrcnnBDOpe
            cnnBDOpeIva.Open()
            strIva = "SELECT * FROM OpeIva WHERE OpeIva_Clave = @Clave"
            cmdIva = New SqlClient.SqlCommand(strIva, cnnBDOpeIva)
            cmdIva.Parameters.AddWithValue("@Clave", PreparaParam(txtTabIva.Text))
            dapIva.SelectCommand = New SqlClient.SqlCommand(strIva, cnnBDOpeIva)
            darIva = cmdIva.ExecuteReader()
            If darIva.HasRows = True Then
                If darIva.Read Then
                    Try
                        decPiv = darIva.GetDecimal(1)
                        lblIva.Text = Format(decPiv, "###0.0000")
                    Catch exc As Exception
                    End Try
                    bolExisteIva = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdIva.Dispose()
            dapIva.Dispose()
            darIva.Close()
            cnnBDOpeIva.Close()
            cnnBDOpeIva.Dispose()
        End Try
    End Sub
  
    ''' <summary>
    ''' Same lookup as Leer_Iva, but keyed by strTabIva and writing only decPorIva. A row whose rate
    ''' cannot be read yields 0, while a missing row leaves decPorIva unchanged.
    ''' </summary>
    Private Sub Leer_PorIva()
        Try
            cnnBDOpePorIva.ConnectionString = modstrcnnBDOpe
            cnnBDOpePorIva.Open()
            strPorIva = "SELECT * FROM OpeIva WHERE OpeIva_Clave = @Clave"
            cmdPorIva = New SqlClient.SqlCommand(strPorIva, cnnBDOpePorIva)
            cmdPorIva.Parameters.AddWithValue("@Clave", PreparaParam(strTabIva))
            dapPorIva.SelectCommand = New SqlClient.SqlCommand(strPorIva, cnnBDOpePorIva)
            darPorIva = cmdPorIva.ExecuteReader()
            If darPorIva.HasRows = True Then
                If darPorIva.Read Then
                    Try
                        decPorIva = darPorIva.GetDecimal(1)
                    Catch exc As Exception
                        decPorIva = 0
                    End Try
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdPorIva.Dispose()
            dapPorIva.Dispose()
            darPorIva.Close()
            cnnBDOpePorIva.Close()
            cnnBDOpePorIva.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Looks up the client row keyed by txtPrv. Column 2 fills lblPrv, column 3 fills lblDom, and
    ''' column 5 is the city key. That key is then resolved by Leer_Ciudad while this reader is
    ''' still open, which is why the two use different connections.
    ''' </summary>
    Private Sub Leer_Prv()
        Try
            bolExistePrv = False
            cnnBDOpePrv.ConnectionString = modstrcnnBDOpe
            cnnBDOpePrv.Open()
            strProveedores = "SELECT * FROM OpeCli WHERE OpeCli_Cve = @Cve"
            cmdProveedores = New SqlClient.SqlCommand(strProveedores, cnnBDOpePrv)
            cmdProveedores.Parameters.AddWithValue("@Cve", PreparaParam(txtPrv.Text.ToString))
            dapProveedores.SelectCommand = New SqlClient.SqlCommand(strProveedores, cnnBDOpePrv)
            darProveedores = cmdProveedores.ExecuteReader()
            If darProveedores.HasRows = True Then
                If darProveedores.Read Then
                    Try
                        ' If the name cannot be read, txtPrv is cleared instead of lblPrv.
                        lblPrv.Text = darProveedores.GetString(2).Trim
                    Catch exc As Exception
                        txtPrv.Text = ""
                    End Try
                    Try
                        lblDom.Text = darProveedores.GetString(3).Trim
                    Catch exc As Exception
                        lblDom.Text = ""
                    End Try
                    Try
                        strCiu = darProveedores.GetString(5).Trim
                    Catch exc As Exception
                        strCiu = ""
                    End Try
                    ' Runs even when the city column was unreadable, with strCiu set to "".
                    ' PreparaParam then sends DBNull, so no city row matches.
                    Leer_Ciudad()
                    bolExistePrv = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdProveedores.Dispose()
            dapProveedores.Dispose()
            darProveedores.Close()
            cnnBDOpePrv.Close()
            cnnBDOpePrv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Resolves strCiu against OpeCiu and shows column 1 in lblCiu. When no row matches, lblCiu
    ''' keeps its previous text.
    ''' </summary>
    Private Sub Leer_Ciudad()
        Try
            bolExisteCiu = False
            cnnBDOpeCiu.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCiu.Open()
            strCiudades = "SELECT * FROM OpeCiu WHERE OpeCiu_Cve = @Cve"
            cmdCiudades = New SqlClient.SqlCommand(strCiudades, cnnBDOpeCiu)
            cmdCiudades.Parameters.AddWithValue("@Cve", PreparaParam(strCiu))
            dapCiudades.SelectCommand = New SqlClient.SqlCommand(strCiudades, cnnBDOpeCiu)
            darCiudades = cmdCiudades.ExecuteReader()
            If darCiudades.HasRows = True Then
                If darCiudades.Read Then
                    Try
                        lblCiu.Text = darCiudades.GetString(1).Trim
                    Catch exc As Exception
                        lblCiu.Text = ""
                    End Try
                    bolExisteCiu = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdCiudades.Dispose()
            dapCiudades.Dispose()
            darCiudades.Close()
            cnnBDOpeCiu.Close()
            cnnBDOpeCiu.Dispose()

        End Try
    End Sub
   
    ''' <summary>
    ''' Reads the OpePdp header for strClave by column position and fills the header controls. Along
    ''' the way it sets decTca, decTotIva and the currency radio buttons that Exhibe_Factura and
    ''' Calcula_total rely on.
    ''' </summary>
    Private Sub Leer_Factura()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strDoc = "SELECT * FROM OpePdp WHERE OpePdp_Cve = @Cve"
            cmdDoc = New SqlClient.SqlCommand(strDoc, cnnBDOpe)
            cmdDoc.Parameters.AddWithValue("@Cve", PreparaParam(strClave))
            dapDoc.SelectCommand = New SqlClient.SqlCommand(strDoc, cnnBDOpe)
            darDoc = cmdDoc.ExecuteReader()
            If darDoc.HasRows = True Then
                If darDoc.Read Then
                    'clave del proveedor
                    Try
                        txtPrv.Text = darDoc.GetString(2).Trim
                        ' Leer_Prv reads the key from txtPrv, so the text box is set first.
                        Leer_Prv()
                    Catch exc As Exception
                        txtPrv.Text = ""
                    End Try
                    Try
                        ' Only six characters, starting at the fifth, of the trimmed column-1
                        ' value are displayed as the invoice number.
                        txtFac.Text = Mid(darDoc.GetString(1).Trim, 5, 6)
                    Catch exc As Exception
                        txtFac.Text = ""
                    End Try
                    'fecha de la factura
                    Try
                        dtpFec.Text = darDoc.GetDateTime(3).ToShortDateString
                    Catch exc As Exception
                        dtpFec.Text = Today.ToShortDateString
                    End Try

                    Try
                        txtTca.Text = darDoc.GetDecimal(4)
                    Catch exc As Exception
                        txtTca.Text = "1"
                    End Try
                    decTca = CType(txtTca.Text, Decimal)
                    ' Rates below 1, including a missing rate that fell back to "1" or a stored 0,
                    ' are forced to 1. The later divisions by the rate therefore never divide by
                    ' zero.
                    If decTca < 1 Then
                        decTca = 1
                    End If
                    txtTca.Text = Format(decTca, "###0.0000")

                    Try
                        lblIva.Text = darDoc.GetDecimal(5)
                    Catch exc As Exception
                        lblIva.Text = "0"
                    End Try
                    lblIva.Text = Format(CType(lblIva.Text, Decimal), "###0.0000")

                    ' The frame is enabled only while the radio buttons are set and then disabled
                    ' again, so the user cannot switch currency for a stored program. Setting a
                    ' radio button raises its CheckedChanged handler, which repaints the currency
                    ' captions.
                    fraMon.Enabled = True
                    Try
                        strMon = darDoc.GetString(7)
                        ' A currency column equal to "0" means pesos; any other value means
                        ' dollars, and an unreadable value means pesos.
                        If strMon = "0" Then
                            radP.Checked = True
                        Else
                            radD.Checked = True
                        End If
                    Catch
                        radP.Checked = True
                    End Try
                    fraMon.Enabled = False

                    Try
                        txtIva.Text = darDoc.GetDecimal(6)
                    Catch exc As Exception
                        txtIva.Text = "0"
                    End Try
                    decTotIva = CType(txtIva.Text, Decimal)
                    If radD.Checked = True Then
                        ' The stored IVA amount is in pesos. For example, 174.00 with decTca 17.40
                        ' becomes 10.00 when the program is shown in dollars.
                        decTotIva = decTotIva / decTca 'PASAMOS EL IVA A DOLARES
                    End If
                    txtIva.Text = Format(decTotIva, "#,##0.00")

                    Try
                        txtTabIva.Text = darDoc.GetString(8)
                    Catch exc As Exception
                        txtTabIva.Text = ""
                    End Try
                    chkIva.Enabled = False
                    bolExisteCiu = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdDoc.Dispose()
            dapDoc.Dispose()
            darDoc.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Loads the lines of program strClave from vwMpp into davCdxIns and binds them to grdCdx.
    ''' Convierte_a_Dolares and Calcula_total read these lines, and the print buttons pass them to
    ''' the report.
    ''' </summary>
    Private Sub Leer_Cdx()
        Try
            cnnBDOpeCdxIns.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdxIns.Open()
            strCdxIns = "SELECT * FROM vwMpp WHERE aCve = @Cve"
            dapCdxIns.SelectCommand = New SqlClient.SqlCommand(strCdxIns, cnnBDOpeCdxIns)
            dapCdxIns.SelectCommand.Parameters.AddWithValue("@Cve", PreparaParam(strClave))
            dasCdxIns = New DataSet()
            dapCdxIns.Fill(dasCdxIns, "tblcdxIns")
            If dasCdxIns IsNot Nothing Then
                davCdxIns = New DataView
                davCdxIns = dasCdxIns.Tables("tblCdxIns").DefaultView
                grdCdx.DataSource = davCdxIns
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            dapCdxIns.Dispose()
            dasCdxIns.Dispose()
            cnnBDOpeCdxIns.Close()
            cnnBDOpeCdxIns.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Reads every program header from vwPdp, ordered by key, into davDoc. This is the single
    ''' in-memory list that all later filtering narrows.
    ''' </summary>
    Private Sub Exhibe_Docs()
        Try
            cnnBDOpeDoc.ConnectionString = modstrcnnBDOpe
            cnnBDOpeDoc.Open()
            strDoc = "SELECT * FROM vwPdp  ORDER BY aCve"
            dapDoc.SelectCommand = New SqlClient.SqlCommand(strDoc, cnnBDOpeDoc)
            dasDoc = New DataSet()
            dapDoc.Fill(dasDoc, "tabDoc")
            datDoc = dasDoc.Tables("tabDoc")
            If dasDoc IsNot Nothing Then
                davDoc = New DataView
                davDoc = dasDoc.Tables("tabDoc").DefaultView
                grdDoc.DataSource = davDoc
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapDoc.Dispose()
            dasDoc.Dispose()
            cnnBDOpeDoc.Close()
            cnnBDOpeDoc.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' For each loaded header, sums its lines' aExt in vwMpp into the row's aSub column and sets
    ''' aTot = aSub + aIva. For example, lines of 100 and 50 with aIva 24 give aSub 150 and aTot
    ''' 174. A program with no lines makes SUM return NULL, the conversion fails, and aSub becomes
    ''' 0.
    ''' </summary>
    Private Sub Carga_Subtotal()
        If davDoc.Count > 0 Then '-----------INICIA CICLO
            ' One connection stays open for the whole loop instead of reopening it for every row.
            cnnBDOpeCdxIns.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdxIns.Open()
            For intI = 0 To davDoc.Count - 1 Step 1
                Try
                    ' Rows are taken by index from the table while the count comes from davDoc.
                    ' This matches because no RowFilter has been applied yet when Load calls this
                    ' method.
                    dr1 = dasDoc.Tables("tabDoc").Rows(intI)
                    Try
                        strClave = dr1("aCve")
                        strSum = "SELECT SUM(aExt) FROM vwMpp WHERE aCve = @Cve"
                        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDOpeCdxIns)
                        cmdSum.Parameters.AddWithValue("@Cve", PreparaParam(strClave))
                        Try
                            decSub = cmdSum.ExecuteScalar
                        Catch exc As Exception
                            decSub = 0
                        End Try
                        dr1("aSub") = decSub
                        dr1("aTot") = decSub + dr1("aIva")
                    Catch
                    End Try
                Catch exc As Exception
                    MessageBox.Show(exc.Message.ToString)
                End Try
            Next
            cnnBDOpeCdxIns.Close()
            cnnBDOpeCdxIns.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Loads the lines of strClave into davCdxIns without binding them to a grid. It never opens
    ''' cnnBDOpeCdxIns itself, relying on the adapter's Fill to open a closed connection with
    ''' whatever connection string was last assigned.
    ''' </summary>
    Private Sub Carga_RegsFactura()
        Try
            strCdxIns = "SELECT * FROM vwMpp WHERE aCve = @Cve"
            dapCdxIns.SelectCommand = New SqlClient.SqlCommand(strCdxIns, cnnBDOpeCdxIns)
            dapCdxIns.SelectCommand.Parameters.AddWithValue("@Cve", PreparaParam(strClave))
            dasCdxIns = New DataSet()
            dapCdxIns.Fill(dasCdxIns, "tabCdxIns")
            datCdxIns = dasCdxIns.Tables("tabCdxIns")
            If dasCdxIns IsNot Nothing Then
                davCdxIns = New DataView
                davCdxIns = dasCdxIns.Tables("tabCdxIns").DefaultView
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdxIns.Dispose()
            dasCdxIns.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' The grid is detached and reattached only when rows remain, so an empty filter result leaves
    ''' grdDoc with no data source. The filter is also copied to the module-level modStrFiltro.
    ''' </summary>
    Private Sub Procesa_grid()
        Ejecuta_Filtro()
        davDoc.RowFilter = strFiltro
        grdDoc.DataSource = Nothing : If davDoc.Count > 0 Then grdDoc.DataSource = davDoc
        modStrFiltro = strFiltro
    End Sub
    ''' <summary>
    ''' Builds a DataView RowFilter expression. The name condition is added only when txtNombre has
    ''' text, while the invoice and date conditions are always present. For example, an empty
    ''' txtFactura becomes "(aFac LIKE '*')", which matches every invoice, because the appended "*"
    ''' stops PreparaStr from returning NULL.
    ''' </summary>
    Private Sub Ejecuta_Filtro()
        ' Quotes in the typed name are doubled so they cannot end the filter's string literal.
        strFilNombre = "(aNom LIKE '*" & Replace(EscapaLike(txtNombre.Text), "'", "''") & "*')"
        strFilFac = "(aFac LIKE " & PreparaStr(EscapaLike(txtFactura.Text) & "*") & ")"
        strFecha1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
        strFecha2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")
        ' Both bounds are inclusive and compared as the date pickers' short date strings, quoted
        ' by PreparaStr.
        strFilFecha = "(aFec >= " & PreparaStr(dtpFechaIni.Value.ToShortDateString) & " AND aFec <= " & PreparaStr(dtpFechaFin.Value.ToShortDateString) & ")"
        strFiltro = ""
        If txtNombre.Text <> "" Then
            strFiltro = strFilNombre
        End If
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
    ''' Limits both pickers to the earliest and latest OpePdp_Fec and selects that whole range. If
    ''' the table is empty or a query fails, MIN or MAX returns NULL, CDate fails, and Today is used
    ''' for that bound.
    ''' </summary>
    Private Sub Limite_Fechas()
        Try
            'VERIFICAMOS LAS FECHAS
            cnnBDOpeFec.ConnectionString = modstrcnnBDOpe
            cnnBDOpeFec.Open()
            strFec = "SELECT MIN(OpePdp_Fec) FROM OpePdp"
            cmdFec = New SqlClient.SqlCommand(strFec, cnnBDOpeFec)
            Try
                datFecha1 = CDate(cmdFec.ExecuteScalar)
            Catch exc As Exception
                datFecha1 = Today
            End Try

            strFec = "SELECT MAX(OpePdp_Fec) FROM OpePdp"
            cmdFec = New SqlClient.SqlCommand(strFec, cnnBDOpeFec)
            Try
                datFecha2 = CDate(cmdFec.ExecuteScalar)
            Catch exc As Exception
                datFecha2 = Today
            End Try
            ' The ranges are set before the values, so the values assigned next fall inside them.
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
    ''' Switching currency raises both radio handlers, one for the button being unchecked and one
    ''' for the button being checked. Each routes on its own state, so both end up painting the
    ''' newly checked currency.
    ''' </summary>
    Private Sub radP_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radP.CheckedChanged
        If radP.Checked = True Then
            Exhibe_Pesos()
        Else
            Exhibe_Dolares()
        End If
    End Sub

    Private Sub radD_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radD.CheckedChanged
        If radD.Checked = True Then
            Exhibe_Dolares()
        Else
            Exhibe_Pesos()
        End If
    End Sub

    ''' <summary>
    ''' Only the captions and colors change here. Amounts are converted in Leer_Factura and
    ''' Convierte_a_Dolares.
    ''' </summary>
    Private Sub Exhibe_Dolares()
        lblMon.Text = "Dólares"
        lblMon.ForeColor = System.Drawing.Color.Green
        lblImporteTexto.ForeColor = System.Drawing.Color.Green
        grdCdx.CaptionText = "Programa de Producción  en  Dólares"
        grdCdx.CaptionBackColor = System.Drawing.Color.Green
    End Sub

    Private Sub Exhibe_Pesos()
        lblMon.Text = "Pesos"
        lblMon.ForeColor = System.Drawing.Color.Blue
        lblImporteTexto.ForeColor = System.Drawing.Color.Blue
        grdCdx.CaptionText = "Programa de Producción  en  Pesos"
        grdCdx.CaptionBackColor = System.Drawing.Color.Blue
    End Sub
    ''' <summary>
    ''' For each line of davCdxIns, divides the unit price by the line's own aTca (floored at 1) and
    ''' recomputes aExt from the new price and aCan. For example, aUni 174, aTca 17.4 and aCan 3
    ''' give aUni 10 and aExt 30. A line that fails is reported and skipped.
    ''' </summary>
    Private Sub Convierte_a_Dolares()
        If davCdxIns.Count > 0 Then '------CICLO
            For intI = 0 To davCdxIns.Count - 1 Step 1
                Try
                    dr1 = dasCdxIns.Tables("tblCdxIns").Rows(intI)
                    strClaveIns = dr1("aIns")
                    DecTipCam = dr1("aTca")
                    If DecTipCam < 1 Then
                        DecTipCam = 1
                    End If
                    dr1("aUni") = dr1("aUni") / DecTipCam
                    dr1("aExt") = dr1("aUni") * dr1("aCan")
                Catch exc As Exception
                    MessageBox.Show(exc.Message.ToString)
                End Try

            Next
        End If
    End Sub
    ''' <summary>
    ''' Sums aCan × aUni over the lines by moving the grid's current row through the view, adds
    ''' decTotIva, and rounds to cents. For example, a subtotal of 30.00 with IVA 4.80 gives 34.80.
    ''' The total is then converted to words in the selected currency.
    ''' </summary>
    Private Sub Calcula_total()
        intReg = davCdxIns.Count.ToString
        ' Each line is read through grdCdx.CurrentRowIndex, so the loop must start from row 0.
        grdCdx.CurrentRowIndex() = 0
        decTotSub = 0
        For intI = 1 To intReg
            strClaveIns = davCdxIns.Item(grdCdx.CurrentRowIndex)("aIns")  'CODIGO DEL INSUMO
            decTem = davCdxIns.Item(grdCdx.CurrentRowIndex)("aCan") * davCdxIns.Item(grdCdx.CurrentRowIndex)("aUni")
            decTotSub = decTotSub + decTem
            grdCdx.CurrentRowIndex = intI
        Next
        lblReg.Text = davCdxIns.Count.ToString
        lblSub.Text = Format(decTotSub, "#,##0.00").ToString
        decTotTot = decTotSub + decTotIva
        decTotTot = Math.Round(decTotTot, 2)
        lblTot.Text = Format(decTotTot, "#,##0.00").ToString
        ' Leaves the grid positioned on the last line.
        If davCdxIns.Count > 0 Then
            grdCdx.CurrentRowIndex = intReg - 1
        End If
        'ANALIZA EL IMPORTE PARA CONSTRUIR EL TEXTO
        claImpTxt.Clase_DblImporte = decTotTot
        claImpTxt.Clase_StrImporte = ""
        If radP.Checked = True Then
            claImpTxt.Clase_StrMoneda = "P"
        Else
            claImpTxt.Clase_StrMoneda = "D"
        End If
        claImpTxt.Clase_ConvierteImporteAtexto()
        ' The amount in words is also published in modImptxt, outside this form.
        modImptxt = claImpTxt.Clase_StrImporte
        lblImporteTexto.Text = modImptxt
    End Sub

    ''' <summary>
    ''' Clears the header and total displays, paints the currency of whichever radio is checked,
    ''' then fixes the date range. Load calls it while modLoad is 0, so the picker changes it causes
    ''' do not refilter.
    ''' </summary>
    Private Sub Inicializar_Campos()
        txtTabIva.Text = ""
        lblIva.Text = ""
        txtTca.Text = ""
        txtFac.Text = ""
        txtPrv.Text = ""
        lblPrv.Text = ""
        lblDom.Text = ""
        lblCiu.Text = ""
        lblPorIva.Text = ""
        lblSub.Text = ""
        txtIva.Text = ""
        lblTot.Text = ""
        lblReg.Text = ""
        dtpFec.Text = ""
        If radP.Checked = True Then
            Exhibe_Pesos()
        Else
            Exhibe_Dolares()
        End If

        'LIMITE FECHAS
        Limite_Fechas()
    End Sub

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

    ''' <summary>
    ''' Turns a value into a literal for a filter expression. A blank value gives the unquoted word
    ''' NULL; otherwise quotes are doubled and the trimmed value is wrapped in single quotes, so
    ''' O'Neil becomes 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
            Exit Function
        End If
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function

    ''' <summary>
    ''' Blank or whitespace-only keys are sent as DBNull, which matches no row in an equality test.
    ''' Other keys are sent trimmed.
    ''' </summary>
    Private Function PreparaParam(ByVal strValor As String) As Object
        If strValor.Trim = "" Then
            Return DBNull.Value
        End If
        Return strValor.Trim
    End Function

    ''' <summary>
    ''' intMensaje selects the message. For case 1 the Yes/No answer is left in Respuesta for the
    ''' caller to check.
    ''' </summary>
    Private Sub Exhibe_mensaje()

        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Select
    End Sub
 
    Private Sub Carga_controles()
        ctrlMenu(1) = mnuAltIva
        ctrlMenu(2) = mnuAltAlm
        ctrlMenu(3) = mnuAltPrv
    End Sub

    ''' <summary>
    ''' intJ is both the ctrlMenu index and the selector of the position in modOpciones, held in
    ''' intAut. Position 32 gates the IVA menu, 3 the warehouse menu, and 33 the provider menu.
    ''' </summary>
    Private Sub Autoriza_Opciones()
        For intJ = 1 To intMaxOpc
            Select Case intJ
                Case 1 'iva
                    intAut = 28 + 4
                    Autoriza_opcion()
                Case 2 ' alm
                    intAut = 3
                    Autoriza_opcion()
                Case 3 ' proveedores
                    intAut = 28 + 5
                    Autoriza_opcion()
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Reads the shared intJ and intAut, so it is meaningful only when called from the
    ''' Autoriza_Opciones loop.
    ''' </summary>
    Private Sub Autoriza_opcion()
        ' Any character other than "1", including a string too short to reach the position,
        ' disables the menu.
        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Same selection path as double-clicking a row: publish the current key and close.
    ''' </summary>
    Private Sub InsertarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertarToolStripButton.Click
        If grdDoc.CurrentRowIndex <> -1 Then
            Asigna_campos()
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Passes the displayed program to frmPdp_ImpReportes through module-level variables: the
    ''' currency name, the IVA amount, the rate, and davCdxIns as the data. Report code 10 is
    ''' selected before the dialog opens. After printing, the action is recorded through
    ''' Registra_seguridad.
    ''' </summary>
    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        If radP.Checked = True Then
            modMoneda = "PESOS"
        Else
            modMoneda = "DOLARES"
        End If
        modDecIva = decTotIva
        ' A checked chkIva sends a rate of 0; otherwise the rate shown in lblIva is used, or 0 if
        ' it cannot be read.
        If chkIva.Checked = True Then
            modDecPorIva = 0
        Else
            Try
                modDecPorIva = CDec(lblIva.Text)
            Catch exc As Exception
                modDecPorIva = 0
            End Try
        End If
        modStaRei = "R"
        modClavePol = ""
        modClavePol = lblPol.Text
        modRep = 10 ' instruccion del cristal report
        modDataView = davCdxIns
        Dim ImprimeReporte As New frmPdp_ImpReportes
        ImprimeReporte.ShowDialog()
        Cursor.Current = Cursors.Default
        strTipo = "R"
        strActividad = "Reporte: Reimprime Programa de Producción " & txtFac.Text & ", " & dtpFec.Text & ", " & txtPrv.Text & ", " & lblPrv.Text.Trim
        Registra_seguridad()
    End Sub

    ''' <summary>
    ''' Prints every line of every program that passes the list filter. It reloads all of vwMpp
    ''' ordered by aFac and applies the same RowFilter as the list, which requires aNom, aFac and
    ''' aFec columns in that view. It then opens the report form with code 14.
    ''' </summary>
    Private Sub ImprimirTodosToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirTodosToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        strFec1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd").ToString
        strFec2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd").ToString
        modFiltros = "Del " & dtpFechaIni.Value.ToShortDateString & " al " & dtpFechaFin.Value.ToShortDateString
        If radP.Checked = True Then
            modMoneda = "PESOS"
        Else
            modMoneda = "DOLARES"
        End If
        modDecIva = decTotIva
        If chkIva.Checked = True Then
            modDecPorIva = 0
        Else
            Try
                modDecPorIva = CDec(lblIva.Text)
            Catch exc As Exception
                modDecPorIva = 0
            End Try
        End If
        modStaRei = "R"
        modClavePol = ""
        modClavePol = lblPol.Text
        modRep = 14 ' instruccion del cristal report
        ' Leer_ProgsProd executes whatever query is in strCdxDoc, so the query is placed there
        ' first.
        strCdxDoc = "SELECT * FROM vwMpp  ORDER BY aFac"
        Leer_ProgsProd()
        ' Rebuilding the filter here picks up the current control values even if the list has not
        ' been refiltered since they changed.
        Ejecuta_Filtro()
        davCdxDoc.RowFilter = strFiltro
        modStrFiltro = strFiltro
        modDataView = davCdxDoc
        Dim ImprimeReporte As New frmPdp_ImpReportes
        ImprimeReporte.ShowDialog()
        Cursor.Current = Cursors.Default
        strTipo = "R"
        strActividad = "Reporte: Reimprime Programa de Producción " & txtFac.Text & ", " & dtpFec.Text & ", " & txtPrv.Text & ", " & lblPrv.Text.Trim
        Registra_seguridad()
    End Sub
End Class
End Namespace
