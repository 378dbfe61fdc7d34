' Lets the user browse production programs, filter them by name, invoice prefix and date range,
' and see each program's lines with sales subtotal, production cost and margin. From there the
' user can pick one program to return to the caller, print it, or print the whole list. On load
' the form reads every program from vwPdp into davDoc, then Carga_Subtotal walks each one, loading
' its lines from vwMpp, summing their sales amount and costing each recipe from its vwCdx
' components plus percentage overheads, and writes aSub, aCto, aDif and aPor back into the same
' rows. Filtering is done in memory through davDoc's RowFilter, while clicking a row reloads its
' header and lines from the database. Almost all working state lives in shared form fields
' (strClave, decCtoPdp, the cost accumulators, the DataSets and views), so helper routines must
' run in the order their callers use, and results leave the form through module-level variables
' such as modClave, modDataView and modRep.
Imports System.Data.SqlClient

Namespace NormeZa
Public Class frmPdp_ConsultarAnalProgProd
    Inherits System.Windows.Forms.Form

    Dim claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' Each query family has its own connection field because several readers are opened while
    ''' another reader is still open on a different connection, e.g. Leer_Factura calls Leer_Prv,
    ''' which calls Leer_Ciudad; every routine sets the connection string again before opening its
    ''' connection.
    ''' </summary>
    Private cnnBDOpe As New SqlConnection
    Private cnnBDOpeFr As New SqlConnection
    Private cnnBDOpePrv As New SqlConnection
    Private cnnBDOpeCom As New SqlConnection
    Private cnnBDOpeDoc As New SqlConnection
    Private cnnBDOpeCdx As New SqlConnection
    Private cnnBDOpeCdxDoc As New SqlConnection
    Private cnnBDOpeCdxIns As New SqlConnection
    Private cnnBDOpePorIva As New SqlConnection
    Private cnnBDOpeIva As New SqlConnection
    Private cnnBDOpeAlm As New SqlConnection
    Private cnnBDOpeCiu As New SqlConnection
    Private cnnBDOpeFec As New SqlConnection
    Dim claImpTxt As New claseImporteAtexto
    Private cmdSum As New SqlCommand
    Dim strSum As String
    Private dapFec As New SqlDataAdapter
    Private dasFec As New DataSet
    Private cmdFec As New SqlCommand
    Dim strFec As String
    Private davFec As New DataView
    Private datFec As New DataTable
    Private dapIns As New SqlDataAdapter
    Private cmdIns As New SqlCommand
    Private darIns As SqlDataReader
    Private dasIns As New DataSet
    Dim strIns As String
    Private davCdx As New DataView
    Private dapCdx As New SqlDataAdapter
    Private dasCdx As New DataSet
    Private datCdx As New DataTable
    Dim strCdx As String
    Private cmdCdx As New SqlCommand
    Private darCdx As SqlDataReader
    Private dapRec As New SqlDataAdapter
    Private cmdRec As New SqlCommand
    Private darRec As SqlDataReader
    Private dasRec As New DataSet
    Dim strRec As String
    Private dapBas As New SqlDataAdapter
    Private dasBas As New DataSet
    Private cmdBas As New SqlCommand
    Private darBas As SqlDataReader
    Dim strBas As String
    Private davBas As New DataView
    Private datBas As New DataTable
    Private davCdxDoc As New DataView
    Private dapCdxDoc As New SqlDataAdapter
    Private dasCdxDoc As New DataSet
    Private datCdxDoc As New DataTable
    Dim strCdxDoc As String
    Private cmdCdxDoc As New SqlCommand
    Private darCdxDoc As SqlDataReader
    Private davCdxIns As New DataView
    Private dapCdxIns As New SqlDataAdapter
    Private dasCdxIns As New DataSet
    Private datCdxIns As New DataTable
    Dim strCdxIns As String
    Private cmdCdxIns As New SqlCommand
    Private darCdxIns As SqlDataReader
    Private dapAlm As New SqlDataAdapter
    Private cmdAlm As New SqlCommand
    Private darAlm As SqlDataReader
    Private dasAlm As New DataSet
    Dim strAlm As String
    Private davDoc As New DataView
    Private dapDoc As New SqlDataAdapter
    Private dasDoc As New DataSet
    Private datDoc As New DataTable
    Dim strDoc As String
    Private cmdDoc As New SqlCommand
    Private darDoc As SqlDataReader
    Private dapCompras As New SqlDataAdapter
    Private cmdCompras As New SqlCommand
    Private darCompras As SqlDataReader
    Private dasCompras As New DataSet
    Dim strCompras As String
    Private dapCiudades As New SqlDataAdapter
    Private darCiudades As SqlDataReader
    Private cmdCiudades As New SqlCommand
    Dim strCiudades As String
    Dim strDatos As String
    Private cmdDatos As New SqlCommand
    Private cmdIva As New SqlCommand
    Private darIva As SqlDataReader
    Private dasIva As New DataSet
    Private dapIva As New SqlDataAdapter
    Dim strIva As String
    Private cmdPorIva As New SqlCommand
    Private darPorIva As SqlDataReader
    Private dasPorIva As New DataSet
    Private dapPorIva As New SqlDataAdapter
    Dim strPorIva As String
    Private dapProveedores As New SqlDataAdapter
    Private cmdProveedores As New SqlCommand
    Private darProveedores As SqlDataReader
    Private dasProveedores As New DataSet
    Dim strProveedores As String
    Private dapSel As New SqlDataAdapter
    Private cmdSel As New SqlCommand
    Private darSel As SqlDataReader
    Private dasSel As New DataSet
    Private datSel As New DataTable
    Private davSel As New DataView
    Dim strSel As String
    Private dapGpo As New SqlDataAdapter
    Private cmdGpo As New SqlCommand
    Private darGpo As SqlDataReader
    Private dasGpo As New DataSet
    Dim strGpo As String
    Dim bolExisteDoc As Boolean
    Dim bolNuevoCdx As Boolean
    Dim bolError As Boolean
    Dim bolExisteAlm As Boolean
    Dim bolExisteIva As Boolean
    Dim bolExistePrv As Boolean
    Dim bolExisteIns As Boolean
    Dim bolExisteCiu As Boolean
    Dim bolExisteRec As Boolean
    Dim intMensaje As Integer
    Dim Respuesta As Object
    Dim intI As Integer
    Dim intK As Integer
    Dim intReg As Integer
    Dim intDoc As Integer
    Dim strGrupo As String
    Dim strTemporal As String
    Dim strCiu As String
    Dim strTip As String
    Dim strMon As String
    Dim strClave As String
    Dim strClaveIns As String
    Dim strFec1 As String
    Dim strFec2 As String
    ''' <summary>
    ''' Validation message texts filled by Msg_Error at load; only indexes 0 to 7 are set.
    ''' </summary>
    Dim MsgErr(10) As String
    Dim strZfac As String = "ZFACTURA"
    Dim ctrlSel(10) As CheckBox
    Dim intMax As Integer = 10
    Dim strMax As String = "010"
    Dim decIva As Decimal
    Dim decPiv As Decimal
    Dim decTca As Decimal
    Dim decCan As Decimal
    Dim decUni As Decimal
    Dim decExt As Decimal
    Dim decTotSub As Decimal
    Dim decTotIva As Decimal
    Dim decTotTot As Decimal
    Dim decCto As Decimal
    Dim strTabIva As String
    Dim strTiv As String
    Dim decPorIva As Decimal
    Dim decTem As Decimal
    Dim decSub As Decimal
    Dim DecTipCam As Decimal
    Dim decTotal As Decimal
    Dim decDif As Decimal
    Dim decPor As Decimal
    Dim dr1 As DataRow
    Dim dr2 As DataRow
    Dim dr3 As DataRow
    Dim strFilNombre As String
    Dim strFilTipo As String
    Dim strFilFecha As String
    Dim strFilFac As String
    Dim strFiltro As String
    Dim strFechaIni As String
    Dim strFechaFin As String
    Dim strTipoMov As String
    Dim strClavePol As String
    Dim datFecha1 As Date
    Dim datFecha2 As Date
    Dim intAut As Integer
    Dim intJ As Integer
    Dim intMaxOpc As Integer = 3
    ''' <summary>
    ''' Menu items whose Enabled state comes from user permissions; Carga_controles fills indexes 1
    ''' to intMaxOpc and index 0 stays empty.
    ''' </summary>
    Dim ctrlMenu(3) As MenuItem
    Dim strClaveRec As String
    Dim strClaveBas As String
    Dim strFecha1 As String
    Dim strFecha2 As String
    Dim decPmi As Decimal
    Dim decPreVta As Decimal
    Dim decPorCto1 As Decimal
    Dim decPorCto2 As Decimal
    Dim decCtoMap As Decimal
    Dim decCtoMao As Decimal
    Dim decCtoEqu As Decimal
    Dim decCtoDir As Decimal
    Dim decManInt As Decimal
    Dim decUsoHer As Decimal
    Dim decCtoInd As Decimal
    Dim decCtoUni As Decimal
    Dim decCtoRec As Decimal
    Dim decPde As Decimal
    Dim decCToBas As Decimal
    Dim decFr As Decimal
    ''' <summary>
    ''' Production cost of the program being handled: Carga_Subtotal accumulates it per program, and
    ''' Exhibe_Factura reloads it from the row's aCto column before display.
    ''' </summary>
    Dim decCtoPdp As Decimal
    ''' <summary>
    ''' Supplies the cost of a basic from ClaveBasico; used for components whose key starts with
    ''' "4".
    ''' </summary>
    Dim claCtoBas As New claseCostoBasico
    Dim claCtoRec As New claseCostoReceta
    Dim claRegSeg As New claseRegistraSeguridad


Private Sub frmCom_Compras_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Clears keys that other forms may have left in module-level variables before this form
        ' starts working.
        modClaveAlm = ""
        modClaveIva = ""
        modClavePrv = ""
        modClaveIns = ""
'
        lblNomMes.Text = modNomMes
        '
        Msg_Error()
        ' modLoad stays 0 while fields are initialised, so the date-picker changes made by
        ' Limite_Fechas do not trigger filtering before any data is loaded.
        modLoad = 0
        '
        Inicializar_Campos()
        '
        modLoad = 1
        '
        Exhibe_Docs()
        ' Order matters: Carga_Subtotal reads table rows by position up to davDoc.Count, which
        ' equals the table's row count only before Procesa_grid applies the RowFilter.
        Carga_Subtotal()
        Procesa_grid()
        ' Shows the first visible program; with an empty grid the row lookup inside Exhibe_Factura
        ' throws, is caught there, and the detail panel stays blank.
        Exhibe_Factura()
        '
        If davDoc.Count <= 0 Then
            ' Nothing to print when no program exists.
            ImprimirToolStripButton.Enabled = False
        End If
        ' modRep 15 is how the caller asks for this title; any other value keeps the current
        ' title.
        Select Case modRep
            Case 15
                Me.Text = "Programación de Producción - Consultar facturas"
        End Select
        ' When the caller sets modStaRep to 1, the Insert button, which returns the selected
        ' program, is disabled.
        If modStaRep = 1 Then
            InsertarToolStripButton.Enabled = False
        End If
        '
        Carga_controles()
        ' Carga_controles must run first, because Autoriza_Opciones reads ctrlMenu(1) to
        ' ctrlMenu(3).
        Autoriza_Opciones()
        '
        If Microsoft.VisualBasic.Mid(modVecFac, 27, 1) <> "1" Then
            fraPrm.Visible = False  ' muestra costo promedio x almacen
            fraMon.Visible = False  ' muestra selector de moneda x almacen
        End If
        '
        ' Redimensionar controles del formulario.
        '
        Dim claResizeForm As New claseResizeForm
        '
        claResizeForm.ResizeForm(Me, mWidht, mHeight)
        '
        mGrd = grdDoc
        ' ResizeGrid works on the module-level mGrd, so each grid is assigned to mGrd right before
        ' its own call.
        claResizeForm.ResizeGrid()
        '
        mGrd = grdCdx
        claResizeForm.ResizeGrid()
        '
        CenterToScreen()
        '
        Dim claLogoSierra As New claseLogoSierra
        '
        claLogoSierra.clase_ExhibeLogo()
        '
        Try
            ' A missing logo or icon is ignored and the form still opens.
            PicLogo.Image = claLogoSierra.clase_picLogo1c
        Catch ex As Exception
        End Try
        '
        Try
            Me.Icon = claLogoSierra.clase_icon
        Catch ex As Exception
        End Try
        '
        txtNombre.Focus()
    End Sub
'
Private Sub frmCom_Compras_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
    End Sub
'
'   Procesos para manejar detalle de documento
'
Private Sub Leer_ProgsProd()
    ' Runs the query held in strCdxDoc and exposes its rows as davCdxDoc; disposing the adapter
    ' and DataSet in Finally leaves the filled table in place, which is what lets the view be used
    ' afterwards.
    Try
        cnnBDOpeCdxDoc.ConnectionString = modstrcnnBDOpe    ' conexión a la BD
        cnnBDOpeCdxDoc.Open()                               ' se abre la BD      
        dapCdxDoc.SelectCommand = New SqlCommand(strCdxDoc, cnnBDOpeCdxDoc)
        dasCdxDoc = New DataSet
        dapCdxDoc.Fill(dasCdxDoc, "tabCdxDoc")         ' se produce la tabla Temporal
        datCdxDoc = dasCdxDoc.Tables("tabCdxDoc")
        '
        If Not dasCdxDoc Is Nothing Then
            davCdxDoc = New DataView
            davCdxDoc = dasCdxDoc.Tables("tabCdxDoc").DefaultView
        End If
        '
    Catch exc As Exception
        MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
    Finally
        dapCdxDoc.Dispose()         ' libera espacio
        dasCdxDoc.Dispose()         ' libera espacio
        cnnBDOpeCdxDoc.Close()      ' cierra la conexión
        cnnBDOpeCdxDoc.Dispose()    ' elimina la conexión 
    End Try
End Sub
'
Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
    ' Any filter input refreshes the list and the detail panel, but only after loading has
    ' finished (modLoad = 1); the same guard is used by the other filter handlers.
    If modLoad = 1 Then
        Procesa_grid()
        Exhibe_Factura()
    End If
End Sub
'
Private Sub txtFactura_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFactura.TextChanged
    If modLoad = 1 Then
        Procesa_grid()
        Exhibe_Factura()
    End If
End Sub
'
Private Sub cmbTipo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    If modLoad = 1 Then
        Procesa_grid()
        Exhibe_Factura()
    End If
End Sub
'
Private Sub dtpFechaIni_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFechaIni.ValueChanged
    If modLoad = 1 Then
        Procesa_grid()
        Exhibe_Factura()
    End If
End Sub
'
Private Sub dtpFechaFin_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFechaFin.ValueChanged
    If modLoad = 1 Then
        Procesa_grid()
        Exhibe_Factura()
    End If
End Sub
'
Private Sub grdDoc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDoc.Click
    ' CurrentRowIndex is -1 when the grid has no rows, so clicks on an empty grid do nothing.
    If grdDoc.CurrentRowIndex <> -1 Then
        Exhibe_Factura()
        grdDoc.Select(grdDoc.CurrentRowIndex)
    End If
End Sub
'
Private Sub grdDoc_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDoc.DoubleClick
    ' Double-click picks the program: its key goes to modClave and the form closes, the same as
    ' the Insert button.
    If grdDoc.CurrentRowIndex <> -1 Then
        Asigna_campos()
        Me.Close()
    End If
End Sub
'
Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.Click, grdCdx.DoubleClick
    ' The lines grid only highlights the clicked row; nothing is reloaded.
    If grdCdx.CurrentRowIndex <> -1 Then
        grdCdx.Select(grdCdx.CurrentRowIndex)
    End If
End Sub
'
Private Sub Asigna_campos()
    ' grdDoc is bound to davDoc, so the grid's row index addresses the same row in the filtered
    ' view.
    modClave = davDoc(grdDoc.CurrentRowIndex)("aCve").ToString.Trim
End Sub
'
Private Sub Exhibe_Factura()
    '
    ' Exhibe factura, costo y recetas relacionadas
    '
    Try
        ' The whole routine sits in a Try with an empty Catch, so with no current row (index -1)
        ' the detail panel is simply left as it was.
        strClave = davDoc(grdDoc.CurrentRowIndex)("aCve").ToString.Trim
        '
        Try
            ' aCto was written into the row by Carga_Subtotal; a missing or DBNull value counts as
            ' 0.
            decCtoPdp = CType(davDoc(grdDoc.CurrentRowIndex)("aCto"), Decimal)
        Catch ex As Exception
            decCtoPdp = 0
        End Try
        '
        Leer_Factura()
        ' Leer_Factura must come first: it sets radP or radD from the program's currency and sets
        ' decTca, and both are used just below.
        Leer_Cdx()
        '
        If radD.Checked Then        ' En dolares
            Convierte_a_Dolares()
            ' Lines are converted each with their own aTca, while the total cost is divided by the
            ' header rate; e.g. a cost of 2000 with decTca 20 shows as 100.
            decCtoPdp = decCtoPdp / decTca
        End If
        '
        Calcula_total()
    Catch ex As Exception
    End Try
End Sub
'
Private Sub Carga_Costo()
    ' Walks the rows of tblCdx by position, looks up each component's current cost with
    ' Leer_Costo_PorIva and writes it into aCto; a component not found in OpeIns gets the cost
    ' left by the previous lookup.
    If davCdx.Count > 0 Then
        For intI = 0 To davCdx.Count - 1
            Try
                dr1 = dasCdx.Tables("tblCdx").Rows(intI)
                '
                Try
                    strClaveIns = dr1("aIns")
                    Leer_Costo_PorIva()
                    dr1("aCto") = decCto
                Catch ex As Exception
                End Try
            Catch exc As Exception
                MessageBox.Show(exc.Message.ToString)
            End Try
        Next
    End If
End Sub
'
Private Sub Convierte_a_Pesos()
    ' Multiplies each line's unit price by the header rate decTca, the reverse of a dollar
    ' display; e.g. 10 at rate 20 becomes 200.
    If davCdx.Count > 0 Then
        For intI = 0 To davCdx.Count - 1
            Try
                dr1 = dasCdx.Tables("tblCdx").Rows(intI)
                '
                Try
                    strClaveIns = dr1("aIns")
                    '
                    dr1("aUni") = dr1("aUni") * decTca
                Catch ex As Exception
                End Try
            Catch exc As Exception
                MessageBox.Show(exc.Message.ToString)
            End Try
        Next
    End If
End Sub
'
Private Sub Actualiza_datos()
    ' Executes the statement prepared in strDatos as a non-query; errors are reported through the
    ' Err object rather than the caught exception.
    Try
        cnnBDOpe.ConnectionString = modstrcnnBDOpe      ' conexión a la BD
        cnnBDOpe.Open()                                 ' se abre la BD
        cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
        cmdDatos.ExecuteNonQuery()
    Catch exc As Exception
        MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
    Finally
        cmdDatos.Dispose()      ' libera memoria
        cnnBDOpe.Close()        ' cierra la conexión
        cnnBDOpe.Dispose()      ' elimina la conexión 
    End Try
End Sub
'
Private Sub Exhibe_Doc() ' Para limpiar grid de detalle de documento
    ' Sets the shared strClave to eighteen zeros and loads the vwMpp lines for that key into
    ' davCdx bound to grdCdx; later routines see this key until strClave is reassigned.
    strClave = StrDup(18, "0")
    '
    Try
        cnnBDOpe.ConnectionString = modStrCNNBDOpe
        cnnBDOpe.Open()
        '
        strCdx = "SELECT * FROM vwMpp WHERE aCve = " & PreparaStr(strClave)
        dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDOpe)
        dasCdx = New DataSet
        dapCdx.Fill(dasCdx, "tblCdx")
        datCdx = dasCdx.Tables("tblCdx")
        If Not dasCdx Is Nothing Then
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
'
Private Sub Leer_Doc()  ' Para revisar si existe documento
    ' bolExisteDoc ends True only when an OpePdp row with key strClave can be read; a failed query
    ' leaves it False.
    Try
        bolExisteDoc = False    ' no existe
        cnnBDOpeDoc.ConnectionString = modstrcnnBDOpe
        cnnBDOpeDoc.Open()
        strDoc = "SELECT * FROM OpePdp WHERE OpePdp_Cve = " & PreparaStr(strClave)
        cmdDoc = New SqlCommand(strDoc, cnnBDOpeDoc)
        dapDoc.SelectCommand = New SqlCommand(strDoc, cnnBDOpeDoc)
        darDoc = cmdDoc.ExecuteReader
        If darDoc.HasRows Then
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
'
Private Sub Leer_Costo_PorIva()  ' Obtiene el costo y su porcentaje de iva
    ' Reads component strClaveIns from OpeIns: column 4 gives decCto and column 14 the IVA table
    ' key, which Leer_PorIva turns into decPorIva. When no row is found, both keep the values from
    ' the previous call.
    Try
        cnnBDOpePorIva.ConnectionString = modstrcnnBDOpe
        cnnBDOpePorIva.Open()
        strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = " & PreparaStr(strClaveIns)
        cmdIns = New SqlCommand(strIns, cnnBDOpePorIva)
        dapIns.SelectCommand = New SqlCommand(strIns, cnnBDOpePorIva)
        darIns = cmdIns.ExecuteReader
        If darIns.HasRows Then
            If darIns.Read Then
                Try
                    decCto = darIns.GetDecimal(4)
                Catch ex As Exception
                    decCto = 0
                End Try
                Try
                    strTabIva = darIns.GetString(14)
                    ' Leer_PorIva opens cnnBDOpeIva while darIns is still open on cnnBDOpePorIva,
                    ' which is why the two need separate connections.
                    Leer_PorIva()
                Catch ex As Exception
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
'
Private Sub Leer_Iva()  ' Para leer las tablas de iva
    ' Looks up the IVA table named in txtTabIva; column 1 is the rate, shown with four decimals
    ' (16 becomes "16.0000"), and bolExisteIva reports whether the table exists.
    Try
        bolExisteIva = False    ' no existe
        cnnBDOpeIva.ConnectionString = modstrcnnBDOpe
        cnnBDOpeIva.Open()
        strIva = "SELECT * FROM OpeIva WHERE OpeIva_Clave = " & PreparaStr(txtTabIva.Text)
        cmdIva = New SqlCommand(strIva, cnnBDOpeIva)
        dapIva.SelectCommand = New SqlCommand(strIva, cnnBDOpeIva)
        darIva = cmdIva.ExecuteReader
        If darIva.HasRows Then
            If darIva.Read Then
                Try
                    decPiv = darIva.GetDecimal(1)
                    lblIva.Text = Format(decPiv, "###0.0000")
                Catch ex As Exception
                End Try
                bolExisteIva = True  ' si existe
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
'
Private Sub Leer_PorIva()  ' Para leer las tablas de iva
    '
    Try
        ' Same lookup as Leer_Iva, but keyed by strTabIva and writing only decPorIva, with no
        ' effect on the screen; a missing row leaves decPorIva unchanged.
        cnnBDOpeIva.ConnectionString = modstrcnnBDOpe
        cnnBDOpeIva.Open()
        strPorIva = "SELECT * FROM OpeIva WHERE OpeIva_Clave = " & PreparaStr(strTabIva)
        cmdPorIva = New SqlCommand(strPorIva, cnnBDOpeIva)
        dapPorIva.SelectCommand = New SqlCommand(strPorIva, cnnBDOpeIva)
        darPorIva = cmdPorIva.ExecuteReader
        If darPorIva.HasRows Then
            If darPorIva.Read Then
                Try
                    decPorIva = darPorIva.GetDecimal(1)
                Catch ex As Exception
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
        cnnBDOpeIva.Close()
        cnnBDOpeIva.Dispose()
    End Try
End Sub
'
Private Sub Leer_Prv()  ' Para leer Proveedores
    ' Looks up the key in txtPrv in OpeCli: columns 2, 3 and 5 give name, address and city key,
    ' and Leer_Ciudad then fills the city label. If no row is found, the labels keep their
    ' previous text.
    Try
        bolExistePrv = False    ' no existe
        cnnBDOpePrv.ConnectionString = modstrcnnBDOpe
        cnnBDOpePrv.Open()
        strProveedores = "SELECT * FROM OpeCli WHERE OpeCli_Cve = " & PreparaStr(txtPrv.Text.ToString)
        cmdProveedores = New SqlCommand(strProveedores, cnnBDOpePrv)
        dapProveedores.SelectCommand = New SqlCommand(strProveedores, cnnBDOpePrv)
        darProveedores = cmdProveedores.ExecuteReader
        If darProveedores.HasRows Then
            If darProveedores.Read Then
                Try
                    lblPrv.Text = darProveedores.GetString(2).Trim
                Catch ex As Exception
                    lblPrv.Text = ""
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
                ' Called while darProveedores is still open, so Leer_Ciudad uses its own
                ' connection.
                Leer_Ciudad()
                bolExistePrv = True  ' si existe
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
'
Private Sub Leer_Ciudad()  ' Para leer Claves de ciudad
    ' Column 1 of the OpeCiu row is the city name shown in lblCiu; bolExisteCiu reports whether
    ' the key was found.
    Try
        bolExisteCiu = False    ' no existe
        cnnBDOpeCiu.ConnectionString = modstrcnnBDOpe
        cnnBDOpeCiu.Open()
        strCiudades = "SELECT * FROM OpeCiu WHERE OpeCiu_Cve = " & PreparaStr(strCiu)
        cmdCiudades = New SqlCommand(strCiudades, cnnBDOpeCiu)
        dapCiudades.SelectCommand = New SqlCommand(strCiudades, cnnBDOpeCiu)
        darCiudades = cmdCiudades.ExecuteReader
        If darCiudades.HasRows Then
            If darCiudades.Read Then
                Try
                    lblCiu.Text = darCiudades.GetString(1).Trim
                Catch ex As Exception
                    lblCiu.Text = ""
                End Try
                bolExisteCiu = True  ' si existe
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
'
Private Sub Leer_Factura()
    ' Loads the header of program strClave from OpePdp into the detail controls. Each column has
    ' its own fallback, so one bad value does not stop the rest. When the key is not found, every
    ' control keeps the previous program's values.
    Try
        cnnBDOpe.ConnectionString = modstrcnnBDOpe      ' conexión a la BD
        cnnBDOpe.Open()   ' se abre la BD      
        strDoc = "SELECT * FROM OpePdp WHERE OpePdp_Cve = " & PreparaStr(strClave)
        cmdDoc = New SqlCommand(strDoc, cnnBDOpe)
        dapDoc.SelectCommand = New SqlCommand(strDoc, cnnBDOpe)
        darDoc = cmdDoc.ExecuteReader
        If darDoc.HasRows Then
            If darDoc.Read Then
                Try
                    ' If column 2 cannot be read, Leer_Prv is skipped and the customer labels are
                    ' not refreshed.
                    txtPrv.Text = darDoc.GetString(2).Trim
                    Leer_Prv()
                Catch ex As Exception
                    txtPrv.Text = ""
                End Try
                Try
                    ' Shows characters 5 to 10 of the trimmed column 1; e.g. "ABCDEFGHIJKL" gives
                    ' "EFGHIJ".
                    txtFac.Text = Mid(darDoc.GetString(1).Trim, 5, 6)
                Catch ex As Exception
                    txtFac.Text = ""
                End Try
                Try
                    dtpFec.Text = darDoc.GetDateTime(3).ToShortDateString
                Catch ex As Exception
                    dtpFec.Text = Today.ToShortDateString
                End Try
                Try
                    txtTca.Text = CType(darDoc.GetDecimal(4), String)
                Catch ex As Exception
                    txtTca.Text = "1"
                End Try
                decTca = CType(txtTca.Text, Decimal)
                ' Rates below 1, including 0, are forced to 1 so later divisions by decTca stay
                ' defined; e.g. 0.5 becomes 1, while 17.25 is shown as "17.2500".
                If decTca < 1 Then
                    decTca = 1
                End If
                txtTca.Text = Format(decTca, "###0.0000")
                '
                Try
                    ' Column 5 holds the IVA rate, reformatted to four decimals below.
                    lblIva.Text = CType(darDoc.GetDecimal(5), String)
                Catch ex As Exception
                    lblIva.Text = "0"
                End Try
                lblIva.Text = Format(CType(lblIva.Text, Decimal), "###0.0000")
                '
                fraMon.Enabled = True   ' habilita para revision
                Try
                    strMon = darDoc.GetString(7)
                    If strMon = "0" Then
                        radP.Checked = True
                    Else
                        radD.Checked = True
                    End If
                    '
                Catch ex As Exception
                    radP.Checked = True
                End Try
                fraMon.Enabled = False  ' deshabilita para operar
                '
                Try
                    ' Column 8 is the IVA table key; chkIva stays locked while a stored program is
                    ' shown.
                    txtTabIva.Text = darDoc.GetString(8)
                Catch ex As Exception
                    txtTabIva.Text = ""
                End Try
                '
                chkIva.Enabled = False
                '
                bolExisteCiu = True  ' si existe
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
'
Private Sub Leer_Cdx()
    '
    Try
        ' Loads the lines of program strClave from vwMpp into davCdxIns and binds them to grdCdx.
        ' The table is created as "tblcdxIns" and read back as "tblCdxIns", which works because
        ' the table lookup ignores case when only one name matches. Convierte_a_Dolares uses this
        ' same name, whereas Carga_RecetasEnPdp uses "tabCdxIns".
        cnnBDOpeCdxIns.ConnectionString = modstrcnnBDOpe      ' conexión a la BD
        cnnBDOpeCdxIns.Open()                               ' se abre la BD      
        strCdxIns = "SELECT * FROM vwMpp WHERE aCve = " & PreparaStr(strClave)
        dapCdxIns.SelectCommand = New SqlCommand(strCdxIns, cnnBDOpeCdxIns)
        dasCdxIns = New DataSet
        dapCdxIns.Fill(dasCdxIns, "tblcdxIns")
        '
        If Not dasCdxIns Is Nothing Then
            davCdxIns = New DataView
            davCdxIns = dasCdxIns.Tables("tblCdxIns").DefaultView
            grdCdx.DataSource = davCdxIns
        End If
        '
    Catch exc As Exception
        MessageBox.Show(exc.Message.ToString)
    Finally
        dapCdxIns.Dispose()     ' libera espacio
        dasCdxIns.Dispose()     ' libera espacio
        cnnBDOpeCdxIns.Close()      ' cierra la conexión
        cnnBDOpeCdxIns.Dispose()    ' elimina la conexión 
    End Try
End Sub
'
Private Sub Exhibe_Docs()
    '
    '   Cargar los programas de producción
    '
    Try
        ' Reads every program from vwPdp, ordered by key, into dasDoc; the default view davDoc is
        ' bound to grdDoc, and Carga_Subtotal later writes computed columns into these same rows,
        ' so the grid shows them without reloading.
        cnnBDOpeDoc.ConnectionString = modstrcnnBDOpe       ' conexión a la BD
        cnnBDOpeDoc.Open()                                  ' se abre la BD
        strDoc = "SELECT * FROM vwPdp "
        strDoc &= " ORDER BY aCve"
         '
        dapDoc.SelectCommand = New SqlCommand(strDoc, cnnBDOpeDoc)
        dasDoc = New DataSet
        dapDoc.Fill(dasDoc, "tabDoc")
        datDoc = dasDoc.Tables("tabDoc")
        '
        If Not dasDoc Is Nothing Then
            davDoc = New DataView
            davDoc = dasDoc.Tables("tabDoc").DefaultView
            grdDoc.DataSource = davDoc
        End If
        '
    Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
    Finally
            dapDoc.Dispose()        ' libera espacio
            dasDoc.Dispose()        ' libera espacio
            cnnBDOpeDoc.Close()     ' cierra la conexión
            cnnBDOpeDoc.Dispose()   ' elimina la conexión 
    End Try
End Sub
'
Private Sub Carga_Subtotal()
    '
    '   Calcula el importe de las recetas por programa de producción y coloca importe en DataView general.
    '
    If davDoc.Count > 0 Then
        '
        '   Cargar base de datos.
        '
        cnnBDOpeCdxIns.ConnectionString = modstrcnnBDOpe  ' conexión a la BD
        ' These four connections stay open for the whole loop and serve Carga_RecetasEnPdp and the
        ' sum (CdxIns), Calcular_CostoUnitarioReceta (Cdx), Leer_Rec (cnnBDOpe) and Leer_decFr
        ' (Fr). They are opened outside any Try, so a failure here reaches the Load handler.
        cnnBDOpeCdxIns.Open()
        '
        cnnBDOpeCdx.ConnectionString = modstrcnnBDOpe  ' conexión a la BD
        cnnBDOpeCdx.Open()
        '
        cnnBDOpe.ConnectionString = modstrcnnBDOpe  ' conexión a la BD
        cnnBDOpe.Open()
        '
        cnnBDOpeFr.ConnectionString = modstrcnnBDOpe  ' conexión a la BD
        cnnBDOpeFr.Open()
        '
        '   Pasar por el DataView todos los PDP.
        '
        For intI = 0 To davDoc.Count - 1
            '
            Try
                ' Rows are taken from the table by position, which matches davDoc only while no
                ' filter or sort is applied.
                dr1 = dasDoc.Tables("tabDoc").Rows(intI)
                '
                Try
                    strClave = dr1("aCve")  ' Clave del Programa de Producción
                    '
                    Carga_RecetasEnPdp()    ' Carga las recetas del Programa de Producción procesado.
                    '
                    '   Suma el importe de las recetas ligadas al Programa de Producción en proceso.
                    '
                    strSum = "SELECT SUM(aExt) FROM vwMpp WHERE aCve = " & PreparaStr(strClave)
                    ' SUM over a program with no lines returns DBNull, which fails the conversion
                    ' and is taken as 0.
                    cmdSum = New SqlCommand(strSum, cnnBDOpeCdxIns)
                    Try
                        decSub = cmdSum.ExecuteScalar()
                    Catch ex As Exception
                        decSub = 0
                    End Try
                    '
                    decCtoPdp = 0  ' Limpia el costo del Programa de Producción procesado.
                    ' decCtoPdp is reset just before this call and then accumulated by
                    ' Calcular_CostoDeRecetas from the lines Carga_RecetasEnPdp loaded into
                    ' davCdxIns.
                    Calcular_CostoDeRecetas()   ' Obtiene costo de las recetas.
                    '
                    dr1("aSub") = decSub
                    dr1("aCto") = decCtoPdp
                    ' Stores the difference and the cost as a percentage of sales; e.g. sales 1000
                    ' and cost 600 give aDif 400 and aPor 60. A zero subtotal gives aPor 0 instead
                    ' of dividing by zero.
                    dr1("aDif") = dr1("aSub") - dr1("aCto")
                    If decSub = 0 Then
                        dr1("aPor") = 0
                    Else
                        dr1("aPor") = (decCtoPdp / decSub) * 100
                    End If
                Catch ex As Exception
                End Try
            Catch exc As Exception
                MessageBox.Show(exc.Message.ToString)
            End Try
        Next
        '
        cnnBDOpeCdxIns.Close()      ' cierra la conexión
        cnnBDOpeCdxIns.Dispose()    ' elimina la conexión 
        '
        cnnBDOpeCdx.Close()      ' cierra la conexión
        cnnBDOpeCdx.Dispose()    ' elimina la conexión 
        '
        cnnBDOpe.Close()      ' cierra la conexión
        cnnBDOpe.Dispose()    ' elimina la conexión
        '
        cnnBDOpeFr.Close()    ' cierra la conexión
        cnnBDOpeFr.Dispose()  ' elimina la conexión
    End If
End Sub
'
Private Sub Calcular_CostoDeRecetas()
    '
    For intK = 0 To davCdxIns.Count - 1
        ' Each program line is a recipe: aIns is its key and aCan the quantity produced. Rows come
        ' by position from "tabCdxIns", the table name Carga_RecetasEnPdp creates.
        Try
            dr3 = dasCdxIns.Tables("tabCdxIns").Rows(intK)
            '
            Try
                strClaveRec = dr3("aIns")
                decCan = dr3("aCan")
                ' Leer_Rec fetches the recipe's decPmi; if the recipe is not in OpeRec, the value
                ' from the previous recipe stays in use.
                Leer_Rec()
                decCtoMap = 0
                decCtoMao = 0
                decCtoEqu = 0
                decCtoDir = 0
                decManInt = 0
                decUsoHer = 0
                decCtoInd = 0
                decCtoUni = 0
                ' The accumulators above are zeroed because this call adds into them; unit cost
                ' times quantity then goes into decCtoPdp, e.g. 12.50 for 4 units adds 50.
                Calcular_CostoUnitarioReceta()
                decCtoPdp += decCtoUni * decCan
            Catch ex As Exception
            End Try
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        End Try
    Next
End Sub
'
Private Sub Leer_Rec()
    ' Reads OpeRec columns 10 to 13 for recipe strClaveRec on cnnBDOpe, which the caller must
    ' already have open; only the reader is closed here.
    Try
        bolExisteRec = False    ' no existe
        strRec = "SELECT * FROM OpeRec WHERE OpeRec_Cve = " & PreparaStr(strClaveRec)
        cmdRec = New SqlCommand(strRec, cnnBDOpe)
        dapRec.SelectCommand = New SqlCommand(strRec, cnnBDOpe)
        darRec = cmdRec.ExecuteReader
        If darRec.HasRows Then
            If darRec.Read Then
                '
                Try
                    decPmi = darRec.GetDecimal(10)
                Catch ex As Exception
                    decPmi = 0
                End Try
                '
                Try
                    decPreVta = darRec.GetDecimal(11)
                Catch ex As Exception
                    decPreVta = 0
                End Try
                '
                Try
                    decPorCto1 = darRec.GetDecimal(12)
                Catch ex As Exception
                    decPorCto1 = 0
                End Try
                '
                Try
                    decPorCto2 = darRec.GetDecimal(13)
                Catch ex As Exception
                    decPorCto2 = 0
                End Try
                '
                bolExisteRec = True  ' si existe
            End If
        End If
    Catch exc As Exception
        MessageBox.Show(exc.Message.ToString)
    Finally
        cmdRec.Dispose()
        dapRec.Dispose()
        darRec.Close()
    End Try
End Sub
'
Private Sub Calcular_CostoUnitarioReceta()
    '
    Try
        ' Loads the components of recipe strClaveRec from vwCdx on the already open cnnBDOpeCdx,
        ' replacing the shared dasCdx and davCdx. Each component's cost is then added to
        ' decCtoMap, decCtoMao or decCtoEqu according to the first character of its key.
        strCdx = "SELECT * FROM vwCdx WHERE aCve = " & PreparaStr(strClaveRec)
        dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDOpeCdx)
        dasCdx = New DataSet
        dapCdx.Fill(dasCdx, "tblCdx")
        datCdx = dasCdx.Tables("tblCdx")
        If Not dasCdx Is Nothing Then
            davCdx = New DataView
            davCdx = dasCdx.Tables("tblCdx").DefaultView
            decCtoRec = 0
            For intJ = 0 To davCdx.Count - 1
                Try
                    dr2 = dasCdx.Tables("tblCdx").Rows(intJ)
                    Try
                        ' aPde is a percentage added to the quantity; a missing value means none.
                        decPde = dr2("aPde")
                    Catch ex As Exception
                        decPde = 0
                    End Try
                    '
                    '   Revisar si el insumo es un básico.
                    '
                    If Microsoft.VisualBasic.Mid(dr2("aIns"), 1, 1) = "4" Then
                        strClaveBas = dr2("aIns")                   ' Clave del básico
                        claCtoBas.ClaveBasico = strClaveBas
                        claCtoBas.Calcular_CostoBasico()            ' Obtiene el costo del básico.
                        decCToBas = claCtoBas.CostoBasico
                        Leer_decFr()                                ' Factor de rendimiento del básico.
                        decCto = dr2("aVol") * (1 + (decPde / 100)) * (decCToBas / decFr)
                        '
                        '   Sumariza los costos de acuerdo a las tres clasificaciones
                        '   Mano de obra y uso de equipo (P,D,M).
                        '   Mano de obra (Directa). 
                        '   Uso de equipo (Indirecta).
                        '
                        Select Case Val(Microsoft.VisualBasic.Mid(dr2("aIns"), 1, 1))
                            Case 1, 4
                                decCtoMap += decCto
                            Case 2
                                decCtoMao += decCto
                            Case 3
                                decCtoEqu += decCto
                        End Select
                    Else
                        Try
                            ' Other components use their own price aPan, e.g. aVol 3, aPde 0 and
                            ' aPan 10 give 30. A leading 1 adds the cost to decCtoMap, 2 to
                            ' decCtoMao and 3 to decCtoEqu; any other first character adds
                            ' nothing. A line that throws here is skipped without a message,
                            ' unlike a basic.
                            decCto = dr2("aVol") * (1 + (decPde / 100)) * dr2("aPan")
                            '
                            '   Sumariza los costos de acuerdo a las tres clasificaciones
                            '   Mano de obra y uso de equipo (P,D,M).
                            '   Mano de obra (Directa). 
                            '   Uso de equipo (Indirecta).
                            '
                            Select Case Val(Microsoft.VisualBasic.Mid(dr2("aIns"), 1, 1))
                                Case 1, 4
                                    decCtoMap += decCto
                                Case 2
                                    decCtoMao += decCto
                                Case 3
                                    decCtoEqu += decCto
                            End Select
                        Catch ex As Exception
                        End Try
                    End If
                Catch exc As Exception
                    MessageBox.Show(exc.Message.ToString)
                End Try
            Next
            ' Overheads are percentages of the accumulated parts: decPmi and modDecUsoHer apply to
            ' decCtoMao, and modDecInd applies to decCtoMap. E.g. Map 100, Mao 50, Equ 20 with
            ' decPmi 10, modDecUsoHer 5 and modDecInd 8 give 5, 2.5 and 8, so decCtoUni is 185.5.
            decCtoDir = decCtoMap + decCtoMao + decCtoEqu
            decManInt = decCtoMao * (decPmi / 100)
            decUsoHer = decCtoMao * (modDecUsoHer / 100)
            decCtoInd = decCtoMap * (modDecInd / 100)
            decCtoUni = decCtoMap + decCtoMao + decCtoEqu + decManInt + decUsoHer + decCtoInd
        End If
    Catch exc As Exception
        MessageBox.Show(exc.Message.ToString)
    Finally
        dapCdx.Dispose()
        dasCdx.Dispose()
    End Try
End Sub
'
Private Sub Leer_decFr()
    ' decFr starts at 1 and stays 1 when the basic is not in OpeBas or column 9 cannot be read, so
    ' in that case the caller's division leaves the basic's cost unchanged. Uses cnnBDOpeFr, which
    ' Carga_Subtotal keeps open.
    Try
        decFr = 1
        strBas = "SELECT * FROM OpeBas WHERE OpeBas_Cve = " & PreparaStr(strClaveBas)
        cmdBas = New SqlCommand(strBas, cnnBDOpeFr)
        dapBas.SelectCommand = New SqlCommand(strBas, cnnBDOpeFr)
        darBas = cmdBas.ExecuteReader
        If darBas.HasRows Then
            If darBas.Read Then
                '
                Try
                    decFr = darBas.GetDecimal(9)
                Catch ex As Exception
                    decFr = 1
                End Try
            End If
        End If
    Catch exc As Exception
        MessageBox.Show(exc.Message.ToString)
    Finally
        cmdBas.Dispose()
        dapBas.Dispose()
        darBas.Close()
    End Try
End Sub
'
Private Sub Carga_RecetasEnPdp()
    '
    '   Carga de las tablas de "recetas" ligadas a cada Programa de Producción para calcular el costo de cada moneda,
    '   el importe se coloca en el DataView "davCdxIns".
    '
    Try
        ' Runs on cnnBDOpeCdxIns, which Carga_Subtotal has already opened; the table name
        ' "tabCdxIns" is the one Calcular_CostoDeRecetas reads rows from.
        strCdxIns = "SELECT * FROM vwMpp WHERE aCve = " & PreparaStr(strClave)
        dapCdxIns.SelectCommand = New SqlCommand(strCdxIns, cnnBDOpeCdxIns)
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
        dapCdxIns.Dispose()         ' libera espacio
        dasCdxIns.Dispose()         ' libera espacio
    End Try
End Sub
'
Private Sub Procesa_grid()
    '
    ' Procesa el filtro en el DataView para los encabezados
    '
    Ejecuta_Filtro()    ' obtiene el filtro
    ' Filtering happens in memory on davDoc, and no query is sent.
    davDoc.RowFilter = strFiltro
    ' With no matching rows the grid is left unbound instead of showing an empty view.
    grdDoc.DataSource = Nothing : If davDoc.Count > 0 Then grdDoc.DataSource = davDoc
    modStrFiltro = strFiltro        ' se usa en reportes
End Sub
'
Private Sub Ejecuta_Filtro() ' Procesa filtro
    ' Builds a RowFilter expression. The name clause matches text anywhere in aNom and is included
    ' only when txtNombre has text, the invoice clause matches aFac by prefix, and the date clause
    ' bounds aFec by both pickers. Since the invoice clause is always set, the result has the
    ' shape [name AND] invoice AND date.
    strFilNombre = "(aNom LIKE '*" & Replace(EscapaLike(txtNombre.Text), "'", "''") & "*')"
    ' PreparaStr doubles quotes and wraps the pattern, so typing 12 yields (aFac LIKE '12*') when
    ' EscapaLike leaves it unchanged.
    strFilFac = "(aFac LIKE " & PreparaStr(EscapaLike(txtFactura.Text) & "*") & ")"
    strFecha1 = (Format(dtpFechaIni.Value.Date, "yyyyMMdd"))
    strFecha2 = (Format(dtpFechaFin.Value.Date, "yyyyMMdd"))
    ' The bounds are the pickers' dates as short-date strings in the current culture, which the
    ' DataView compares against aFec.
    strFilFecha = "(aFec >= " & PreparaStr(dtpFechaIni.Value.ToShortDateString) & _
        " AND aFec <= " & PreparaStr(dtpFechaFin.Value.ToShortDateString) & ")"
    strFiltro = ""
    If txtNombre.Text <> "" Then
        strFiltro = strFilNombre
    End If
    If strFiltro = "" Then
        strFiltro = strFilFac
    Else
        strFiltro &= " AND " & strFilFac
    End If
    If strFiltro = "" Then
        strFiltro = strFilFecha
    Else
        strFiltro &= " AND " & strFilFecha
    End If
End Sub
'
Private Sub Limite_Fechas()     ' Define fechas minimas y maximas
    ' Sets both pickers' allowed range to the earliest and latest OpePdp_Fec and selects that
    ' whole range, so the first filter includes every program. A query that fails or returns
    ' DBNull (an empty table) falls back to today.
    Try
        cnnBDOpeFec.ConnectionString = modstrcnnBDOpe      ' conexión a la BD
        cnnBDOpeFec.Open()   ' se abre la BD
        strFec = "SELECT MIN(OpePdp_Fec) FROM OpePdp"
        cmdFec = New SqlCommand(strFec, cnnBDOpeFec)
        Try
            datFecha1 = cmdFec.ExecuteScalar
        Catch ex As Exception
            datFecha1 = Today
        End Try
        strFec = "SELECT MAX(OpePdp_Fec) FROM OpePdp"
        cmdFec = New SqlCommand(strFec, cnnBDOpeFec)
        Try
            datFecha2 = cmdFec.ExecuteScalar
        Catch ex As Exception
            datFecha2 = Today
        End Try
        dtpFechaIni.MinDate = datFecha1
        dtpFechaIni.MaxDate = datFecha2
        dtpFechaFin.MinDate = datFecha1
        dtpFechaFin.MaxDate = datFecha2
        dtpFechaIni.Text = datFecha1.ToShortDateString
        dtpFechaFin.Text = datFecha2.ToShortDateString
        ' Return still runs Finally, which closes the connection; any other error is swallowed and
        ' the pickers keep their current settings.
        Return
    Catch exc As Exception
    Finally
        cnnBDOpeFec.Close()     ' cierra la conexión
        cnnBDOpeFec.Dispose()   ' elimina la conexión 
    End Try
End Sub
'
Private Sub Convierte_a_Dolares()
    '
    If davCdxIns.Count > 0 Then
        ' Divides each line's unit price by that line's own rate aTca (forced to at least 1) and
        ' recomputes aExt; e.g. aUni 200 at aTca 20 becomes 10, and with aCan 3, aExt becomes 30.
        ' The rows belong to the table bound to grdCdx, so the grid shows the converted values.
        For intI = 0 To davCdxIns.Count - 1
            Try
                dr1 = dasCdxIns.Tables("tblCdxIns").Rows(intI)
                strClaveIns = dr1("aIns")
                DecTipCam = dr1("aTca")     ' Tipo de cambio del componente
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
'
Private Sub Calcula_total()
    '
    intReg = CInt(davCdxIns.Count.ToString)
    ' Walks the lines by moving grdCdx.CurrentRowIndex and reading davCdxIns at that index,
    ' summing aCan × aUni; the grid is bound to davCdxIns, so both indexes address the same row.
    grdCdx.CurrentRowIndex = 0
    decTotSub = 0
    For intI = 1 To intReg
        strClaveIns = davCdxIns(grdCdx.CurrentRowIndex)("aIns")  ' Clave del componente
        decTem = davCdxIns(grdCdx.CurrentRowIndex)("aCan") * davCdxIns(grdCdx.CurrentRowIndex)("aUni")
        decTotSub = decTotSub + decTem
        grdCdx.CurrentRowIndex = intI
    Next
    lblReg.Text = (davCdxIns.Count.ToString)
    If davCdxIns.Count > 0 Then
        lblSub.Text = Format(decTotSub, "#,##0.00").ToString        ' Subtotal del PdP
        lblCto.Text = Format(decCtoPdp, "#,##0.00").ToString        ' Costo del PdP
        ' Here the percentage is margin over sales: sales 1000 and cost 600 give a difference of
        ' 400 and 40.0, whereas aPor in Carga_Subtotal is cost over sales.
        decTotTot = (decTotSub - decCtoPdp)                         ' Total del PdP
        lblDif.Text = Format(decTotTot, "#,##0.00").ToString        ' Diferencia (venta - costo)
        If decTotSub = 0 Then
            decPor = 0
        Else
            decPor = (decTotTot / decTotSub) * 100                  ' Porcentaje de utilidad sobre la venta
        End If
        lblPor.Text = Format(decPor, "##0.0").ToString              ' Se despliega el porcentaje de utilidad sobre la venta
        grdCdx.CurrentRowIndex = intReg - 1
    End If
    ' Turns the difference into words in pesos ("P") or dollars ("D") through claImpTxt and leaves
    ' the text in modImptxt for the report.
    With claImpTxt
        .Clase_DblImporte = Convert.ToDouble(decTotTot)
        .Clase_StrImporte = ""
        If radP.Checked Then
            .Clase_StrMoneda = "P"
        Else
            .Clase_StrMoneda = "D"
        End If
        .Clase_ConvierteImporteAtexto()
        modImptxt = .Clase_StrImporte
    End With
End Sub
'
Private Sub Inicializar_Campos()
    ' Blanks the detail panel and then sets the date range; the Load handler runs this while
    ' modLoad is 0.
    txtTabIva.Text = ""
    lblIva.Text = ""
    txtTca.Text = ""
    txtFac.Text = ""
    txtPrv.Text = ""
    lblPrv.Text = ""
    lblDom.Text = ""
    lblCiu.Text = ""
    lblPor.Text = ""
    lblSub.Text = ""
    lblCto.Text = ""
    lblDif.Text = ""
    lblReg.Text = ""
    dtpFec.Text = ""
    Limite_Fechas()
End Sub
'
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
'
Private Function PreparaStr(ByVal strValor As String) As String
    ' Builds a string literal for SQL or RowFilter text. A blank value becomes the bare word NULL;
    ' otherwise single quotes are doubled and the trimmed text is quoted, e.g. " d'Or " gives
    ' 'd''Or'.
    If strValor.Trim = "" Then
        Return "NULL"
    End If
    strValor = Replace(strValor, "'", "''")
    Return "'" & strValor.Trim & "'"
End Function
'
Private Sub Exhibe_mensaje()
    '
    Select Case intMensaje
        ' intMensaje picks the message; for 1 the Yes/No answer is left in Respuesta for the
        ' caller to check.
        Case 1
            Respuesta = MessageBox.Show( _
                "Desea borrar el registro?", _
                "Aviso!", _
                MessageBoxButtons.YesNo, _
                MessageBoxIcon.Exclamation _
                )
        Case 2
            MessageBox.Show( _
                "El registro está relacionado", _
                "Opción no permitida!", _
                MessageBoxButtons.OK, _
                MessageBoxIcon.Exclamation _
                )
    End Select
End Sub
'
Private Sub Carga_controles()
    ' Index i here must match case i in Autoriza_Opciones, which maps each menu item to a
    ' permission position.
    ctrlMenu(1) = mnuAltIva
    ctrlMenu(2) = mnuAltAlm
    ctrlMenu(3) = mnuAltPrv
End Sub
'
Private Sub Autoriza_Opciones()
    '
    For intJ = 1 To intMaxOpc
        ' Position 32 of modOpciones governs mnuAltIva, position 3 governs mnuAltAlm and position
        ' 33 governs mnuAltPrv.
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
        End Select
    Next
End Sub
'
Private Sub Autoriza_opcion()
    ' Relies on the shared intJ set by the loop in Autoriza_Opciones to pick the menu item; "1" at
    ' position intAut enables it, and anything else disables it.
    If Microsoft.VisualBasic.Mid(modOpciones, intAut, 1) = "1" Then
        ctrlMenu(intJ).Enabled = True
    Else
        ctrlMenu(intJ).Enabled = False
    End If
End Sub
'
Private Sub InsertarToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles InsertarToolStripButton.Click
    ' Same effect as double-clicking a program in the list.
    If grdDoc.CurrentRowIndex <> -1 Then
        '
        '   Asigna campos a las variables.
        '
        Asigna_campos()
        '
        '   Pone fin al programa.
        '
        Me.Close()
    End If
End Sub
'
Private Sub ImprimirToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles ImprimirToolStripButton.Click
    '
    Cursor.Current = Cursors.WaitCursor
    ' Passes the displayed program to frmPdp_ImpReportes through module-level variables: currency
    ' name, IVA, reprint flag, the cost and percentage read back from the labels, report 8 and the
    ' line view davCdxIns.
    If radP.Checked Then
        modMoneda = "PESOS"
    Else
        modMoneda = "DOLARES"
    End If
    modDecIva = decTotIva
    If chkIva.Checked Then
        ' With chkIva checked the report gets an IVA rate of 0; otherwise it gets the rate shown
        ' in lblIva, or 0 if that text cannot be parsed.
        modDecPorIva = 0
    Else
        Try
            modDecPorIva = CType(lblIva.Text, Decimal)
        Catch ex As Exception
            modDecPorIva = 0
        End Try
    End If
    modStaRei = "R"        ' indica que esta reimpresión
    modClavePol = ""
    modClavePol = lblPol.Text
    Try
        ' Values come from the formatted labels; text that cannot be parsed, such as an empty
        ' label when no lines were loaded, becomes 0.
        modCto = CType(lblCto.Text, Decimal)
    Catch ex As Exception
        modCto = 0
    End Try
    Try
        modPor = CType(lblPor.Text, Decimal)
    Catch ex As Exception
        modPor = 0
    End Try
    modRep = 8
    modDataView = davCdxIns
    Dim objForm As New frmPdp_ImpReportes
    objForm.ShowDialog()
    Cursor.Current = Cursors.Default
    ' After the report closes, the reprint is logged through Registra_seguridad using strTipo and
    ' strActividad.
    strTipo = "R"           ' Reimpresion
    strActividad = "Reporte: Reimprime Programa de Producción " & txtFac.Text & ", " & dtpFec.Text & ", " & txtPrv.Text & ", " & lblPrv.Text.Trim
    Registra_seguridad()
    '
End Sub
'
Private Sub ImprimirTodosToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles ImprimirTodosToolStripButton.Click
    '
    Cursor.Current = Cursors.WaitCursor
    strFec1 = Format((dtpFechaIni.Value.Date), "yyyyMMdd").ToString
    strFec2 = Format((dtpFechaFin.Value.Date), "yyyyMMdd").ToString
    ' The date range text reaches the report header through modFiltros.
    modFiltros = "Del " & dtpFechaIni.Value.ToShortDateString & " al " & _
        dtpFechaFin.Value.ToShortDateString
    If radP.Checked Then
        modMoneda = "PESOS"
    Else
        modMoneda = "DOLARES"
    End If
    modDecIva = decTotIva
    If chkIva.Checked Then
        modDecPorIva = 0
    Else
        Try
            modDecPorIva = CType(lblIva.Text, Decimal)
        Catch ex As Exception
            modDecPorIva = 0
        End Try
    End If
    modStaRei = "R"        ' indica que esta reimpresión
    modClavePol = ""
    modClavePol = lblPol.Text
    ' Report 16 prints the whole list: modDataView is davDoc as currently filtered, including the
    ' computed aSub, aCto, aDif and aPor columns.
    modRep = 16
    modDataView = davDoc
    Dim objForm As New frmPdp_ImpReportes
    Call objForm.ShowDialog()
    Cursor.Current = Cursors.Default
    strTipo = "R"           ' Reimpresion
    strActividad = "Reporte: Reimprime Análisis Programa de Producción " & txtFac.Text & ", " & dtpFec.Text & ", " & txtPrv.Text & ", " & lblPrv.Text.Trim
    Registra_seguridad()
    '
End Sub
 
End Class
End Namespace
