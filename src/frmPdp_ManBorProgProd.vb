' Lists production schedules in an upper grid, filtered by name, folio prefix and date range, and
' shows the selected schedule's header and lines in a lower grid with subtotal, total and the
' amount in words. Selecting a row runs Exhibe_Factura, which reads the header from OpePdp and the
' lines from vwMpp, converts the lines when the schedule is in dollars, and recomputes totals.
' Deleting removes the header, its lines and, when enabled, the linked OpeDoc and OpeMov records,
' then reloads the whole screen through Proceso_Inicial. Double-clicking returns the selected key
' in modClave and closes. Methods pass values through form fields such as strClave, strDoc,
' strDatos, strFolio, decTca and decTotIva rather than parameters, so the order of calls matters.
Namespace NormeZa
Public Class frmPdp_ManBorProgProd
#Region " Código generado por el Diseñador de Windows Forms "
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
#End Region

#Region " Secccion de declaraciones "
    ''' <summary>
    ''' Used by Load to show the logo; the form itself loads the logo through claseLogoSierra.
    ''' </summary>
    Private claExhibeLogo As New claseExhibeLogo ' Objeto de la clase Exhibe logo
    ''' <summary>
    ''' Several connections are kept so nested reads can hold their readers open at once:
    ''' Leer_Factura keeps a reader on cnnBDOpe while Leer_Prv reads on cnnBDOpePrv and Leer_Ciudad
    ''' on cnnBDOpeCiu. Every method disposes its connection in Finally and assigns ConnectionString
    ''' again before the next Open.
    ''' </summary>
    Private cnnBDOpe As New SqlClient.SqlConnection
    Private cnnBDOpePrv As New SqlClient.SqlConnection
    Private cnnBDOpeCom As New SqlClient.SqlConnection
    Private cnnBDOpeDoc As New SqlClient.SqlConnection
    Private cnnBDOpeCdx As New SqlClient.SqlConnection
    Private cnnBDOpeCdxDoc As New SqlClient.SqlConnection
    Private cnnBDOpeCdxIns As New SqlClient.SqlConnection
    Private cnnBDOpePorIva As New SqlClient.SqlConnection
    Private cnnBDOpeIva As New SqlClient.SqlConnection
    Private cnnBDOpeAlm As New SqlClient.SqlConnection
    Private cnnBDOpeCiu As New SqlClient.SqlConnection
    Private cnnBDOpeFec As New SqlClient.SqlConnection
    ''' <summary>
    ''' Calcula_total passes it the rounded total and the currency letter and reads back the amount
    ''' in words.
    ''' </summary>
    Private claImpTxt As New claseImporteAtexto ' Objeto de la clase importe a texto
    Private cmdSum As New SqlClient.SqlCommand
    Private strSum As String
    '
    Private dapFec As New SqlClient.SqlDataAdapter
    Private dasFec As New DataSet
    Private cmdFec As New SqlClient.SqlCommand
    Private strFec As String
    Private davFec As New DataView
    Private datFec As New DataTable
    '
    Private dapIns As New SqlClient.SqlDataAdapter
    Private cmdIns As New SqlClient.SqlCommand
    Private darIns As SqlClient.SqlDataReader
    Private dasIns As New DataSet
    Private strIns As String
    ' Usar dasCdx para el programa de producción
    Private davCdx As New DataView
    Private dapCdx As New SqlClient.SqlDataAdapter
    Private dasCdx As New DataSet
    Private datCdx As New DataTable
    Private strCdx As String
    Private cmdCdx As New SqlClient.SqlCommand
    Private darCdx As SqlClient.SqlDataReader
    '
    Private davCdxDoc As New DataView
    Private dapCdxDoc As New SqlClient.SqlDataAdapter
    Private dasCdxDoc As New DataSet
    Private datCdxDoc As New DataTable
    Private strCdxDoc As String
    Private cmdCdxDoc As New SqlClient.SqlCommand
    Private darCdxDoc As SqlClient.SqlDataReader
    '
    Private davCdxIns As New DataView
    Private dapCdxIns As New SqlClient.SqlDataAdapter
    Private dasCdxIns As New DataSet
    Private datCdxIns As New DataTable
    Private strCdxIns As String
    Private cmdCdxIns As New SqlClient.SqlCommand
    Private darCdxIns As SqlClient.SqlDataReader
    '
    Private dapAlm As New SqlClient.SqlDataAdapter
    Private cmdAlm As New SqlClient.SqlCommand
    Private darAlm As SqlClient.SqlDataReader
    Private dasAlm As New DataSet
    Private strAlm As String
    '
    Private davDoc As New DataView
    Private dapDoc As New SqlClient.SqlDataAdapter
    Private dasDoc As New DataSet
    Private datDoc As New DataTable
    Private strDoc As String
    Private cmdDoc As New SqlClient.SqlCommand
    Private darDoc As SqlClient.SqlDataReader
    '
    Private dapCompras As New SqlClient.SqlDataAdapter
    Private cmdCompras As New SqlClient.SqlCommand
    Private darCompras As SqlClient.SqlDataReader
    Private dasCompras As New DataSet
    Private strCompras As String
    '
    Private dapCiudades As New SqlClient.SqlDataAdapter
    Private darCiudades As SqlClient.SqlDataReader
    Private cmdCiudades As New SqlClient.SqlCommand
    Private strCiudades As String
    '
    Private strDatos As String
    Private cmdDatos As New SqlClient.SqlCommand
    Private cmdIva As New SqlClient.SqlCommand
    Private darIva As SqlClient.SqlDataReader
    Private dasIva As New DataSet
    Private dapIva As New SqlClient.SqlDataAdapter
    Private strIva As String
    '
    Private cmdPorIva As New SqlClient.SqlCommand
    Private darPorIva As SqlClient.SqlDataReader
    Private dasPorIva As New DataSet
    Private dapPorIva As New SqlClient.SqlDataAdapter
    Private strPorIva As String
    ' Declaraciones de proveedores
    Private dapProveedores As New SqlClient.SqlDataAdapter
    Private cmdProveedores As New SqlClient.SqlCommand
    Private darProveedores As SqlClient.SqlDataReader
    Private dasProveedores As New DataSet
    Private strProveedores As String
    '
    Private dapSel As New SqlClient.SqlDataAdapter
    Private cmdSel As New SqlClient.SqlCommand
    Private darSel As SqlClient.SqlDataReader
    Private dasSel As New DataSet
    Private datSel As New DataTable
    Private davSel As New DataView
    Private strSel As String
    '
    Private dapGpo As New SqlClient.SqlDataAdapter
    Private cmdGpo As New SqlClient.SqlCommand
    Private darGpo As SqlClient.SqlDataReader
    Private dasGpo As New DataSet
    Private strGpo As String
    ' variables
    Private bolExisteDoc As Boolean
    Private bolNuevoCdx As Boolean
    Private bolError As Boolean
    Private bolExisteAlm As Boolean
    Private bolExisteIva As Boolean
    Private bolExistePrv As Boolean
    Private bolExisteIns As Boolean
    Private bolExisteCiu As Boolean
    Private intMensaje As Integer
    Private Respuesta As Object
    Private intI As Integer
    Private intReg As Integer
    Private intDoc As Integer
    Private strGrupo As String
    Private strTemporal As String
    Private strCiu As String
    Private strTip As String
    Private strMon As String
    Private strClave As String
    Private strClaveIns As String
    Private strFec1 As String
    Private strFec2 As String
    ''' <summary>
    ''' Indices 0 to 10 are available; Msg_Error fills only 0 to 7.
    ''' </summary>
    Private MsgErr(10) As String
    Private strZfac As String = "ZFACTURA"
    Private ctrlSel(10) As CheckBox
    Private intMax As Integer = 10 ' Indica el total de errores (la primer posición tiene 0)
    Private strMax As String = "010"
    Private decIva As Decimal
    Private decPiv As Decimal
    Private decTca As Decimal
    Private decCan As Decimal
    Private decUni As Decimal
    Private decExt As Decimal
    Private decTotSub As Decimal
    Private decTotIva As Decimal
    Private decTotTot As Decimal
    Private decCto As Decimal
    Private strTabIva As String
    Private strTiv As String
    Private decPorIva As Decimal
    Private decTem As Decimal
    Private decSub As Decimal
    Private DecTipCam As Decimal
    Private decTotal As Decimal
    Private dr1 As DataRow
    Private dr2 As DataRow
    Private strFilNombre As String
    Private strFilTipo As String
    Private strFilFecha As String
    Private strFilFac As String
    Private strFiltro As String
    ' Varibles nuevas para borrar
    Private strCve As String
    Private strCveP As String
    Private strCveG As String
    Private strFechaIni As String
    Private strFechaFin As String
    Private strTipoMov As String
    Private strClavePol As String
    Private strFecha1 As String
    Private strFecha2 As String
    Private strFolio As String
    Private datFecha1 As Date
    Private datFecha2 As Date
    ' Variables para la bitácora
    Private intAut As Integer
    Private intJ As Integer
    Private intMaxOpc As Integer = 3
    ''' <summary>
    ''' Only slots 1 to 3 are filled, by Carga_controles; slot 0 stays Nothing and Autoriza_Opciones
    ''' never reads it.
    ''' </summary>
    Private ctrlMenu(3) As MenuItem
    ' Objeto para registrar en bitácora de seguridad
    Private claRegSeg As New claseRegistraSeguridad
#End Region

    ''' <summary>
    ''' Sets up the screen in a fixed order: first the messages, then cleared fields and the date
    ''' limits, then the schedule list, then an empty line grid, the per-schedule totals and the
    ''' filter, and last the display of the current row. Later steps read what earlier ones bound,
    ''' such as davDoc and grdDoc.CurrentRowIndex.
    ''' </summary>
    Private Sub frmCom_Compras_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        modClaveAlm = ""
        modClaveIva = ""
        modClavePrv = ""
        modClaveIns = ""
        lblNomMes.Text = modNomMes
        Msg_Error()
        modLoad = 0 'Para evitar que los eventos de los controles realicen acciones antes de terminar de cargar el código del load
        ' Inicializar_Campos ends in Limite_Fechas, which changes the date pickers; with modLoad
        ' still 0 their ValueChanged handlers skip filtering against a davDoc that has not been
        ' loaded yet.
        Inicializar_Campos()
        modLoad = 1
        Exhibe_Docs() ' Muestra los registros de documentos
        ' Exhibe_Doc replaces this key with eighteen zeros before its query, and Exhibe_Factura
        ' later sets strClave from the selected row.
        strClave = "000000"
        Exhibe_Doc() ' Muestra el esqueleto del documento para evitar errores despues
        ' Fills aSub and aTot only in the in-memory tabDoc rows; nothing is written back to the
        ' database.
        Carga_Subtotal() ' Carga el subtotal y total
        Procesa_grid() ' Aplica el filtro del grid
        ' When the filtered view has no rows, reading the current row fails inside
        ' Exhibe_Factura's empty Catch, and the header fields stay as Inicializar_Campos left
        ' them.
        Exhibe_Factura() ' Exhibe registros de factura en grid inferior
        ' Counts the rows left after Procesa_grid applied the filter, so printing is disabled when
        ' the initial filter shows nothing.
        If davDoc.Count <= 0 Then
            ImprimirToolStripButton.Enabled = False
        End If
        Select Case modRep
            Case 15 ' Consulta de facturas
                Me.Text = "Programación de Producción - Consultar facturas"
        End Select
        ' Only disables the toolbar button. Proceso_Inicial may disable it again after a deletion
        ' but never enables it.
        If modStaRep = 1 Then
            BorrarToolStripButton.Enabled = False
        End If
        Carga_controles() ' Carga ctrlMenu
        Autoriza_Opciones() ' Autoriza opciones
        ' Mid is 1-based, so this reads the 27th character of modVecFac.
        If Mid(modVecFac, 27, 1) <> "1" Then ' Si maneja precios no visibles
            fraPrm.Visible = False
            fraMon.Visible = False
        End If
        ' ResizeGrid works on whatever grid mGrd holds, so mGrd is assigned before each of the two
        ' calls.
        Dim objResizeForm As New claseResizeForm()
        objResizeForm.ResizeForm(Me, mWidht, mHeight)
        mGrd = grdDoc
        objResizeForm.ResizeGrid()
        mGrd = grdCdx
        objResizeForm.ResizeGrid()
        Me.CenterToScreen()
        Dim objLogoS As New claseLogoSierra()
        objLogoS.clase_ExhibeLogo()
        ' Errors from the logo and the icon are ignored so a missing image does not stop the form
        ' from opening.
        Try
            PicLogo.Image = objLogoS.clase_picLogo1c
        Catch excepcion As Exception
        End Try
        Try
            Me.Icon = objLogoS.clase_icon
        Catch excepcion As Exception
        End Try
        txtNombre.Focus() ' Definir el foco en el primer control
    End Sub
    Private Sub frmCom_Compras_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
    End Sub
    ''' <summary>
    ''' Deletion runs as separate statements with no transaction: header, then security log, then
    ''' lines, then the linked inventory documents. Each statement goes through Actualiza_datos on
    ''' its own connection. Actualiza_datos reports its own SQL errors, does not rethrow them and
    ''' sets bolError. A failed header deletion stops the later steps; a failure in a later step
    ''' does not. The Catch here only sees errors raised outside it.
    ''' </summary>
    Private Sub Proceso_borrar()
        ' Exhibe_mensaje with message 1 shows a Yes/No box and stores the answer in Respuesta. The
        ' comparison with MsgBoxResult.Yes works because DialogResult.Yes has the same numeric
        ' value.
        intMensaje = 1
        Exhibe_mensaje()
        If Respuesta = MsgBoxResult.Yes Then
            Try
                ' The key comes from the filtered view at the grid's current index. Exhibe_Factura
                ' is then called again so the header labels and strFolio belong to this same row
                ' before anything is deleted.
                strClave = davDoc.Item(grdDoc.CurrentRowIndex).Item("aCve").ToString.Trim
                Exhibe_Factura()
                strDoc = "DELETE OpePdp " & _
                         "WHERE OpePdp_Cve = " & PreparaStr(strClave)
                ' The adapter only holds the command; the statement actually runs through strDatos
                ' in Actualiza_datos.
                dapDoc.DeleteCommand = New SqlClient.SqlCommand(strDoc, cnnBDOpe)
                strDatos = strDoc
                Actualiza_datos()
                If bolError Then
                    Exit Sub
                End If
                dapDoc.Dispose()
                ' "B" goes with the "Baja:" text below, just as the print path pairs "R" with
                ' "Reporte:".
                strTipo = "B"
                ' The log text comes from the header labels. These show the schedule loaded by the
                ' Exhibe_Factura call above, the selected row.
                strActividad = "Baja: Programa de Producción , " & txtFac.Text & ", " & dtpFec.Text & ", " & txtPrv.Text & "  " & lblPrv.Text.Trim
                Registra_seguridad()
                Beep()
                Borrar_Cdx()
                ' Character 108 of modVecFac must be "1" for the inventory documents to be removed
                ' as well. They are found through strFolio, which Leer_Factura set above for the
                ' selected row. An empty folio becomes NULL in PreparaStr, and under default
                ' ANSI_NULLS "= NULL" matches no row.
                If Mid(modVecFac, 108, 1) = "1" Then
                    Borrar_Inventario()
                End If
                ' Reloads the list, totals and filter, and resets strClave, so no later code may
                ' rely on the deleted key.
                Proceso_Inicial()
            Catch excepcion As Exception
                MessageBox.Show(excepcion.Message.ToString)
            Finally
                dapDoc.Dispose()
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Removes the two OpeDoc records of type P and type G whose OpeDoc_Fac equals strFolio, then
    ''' the OpeMov rows keyed by those two documents' keys. Both keys are captured before any OpeMov
    ''' deletion because Leer_Documento overwrites strCve on every read. When no document is found,
    ''' strCve is empty, and PreparaStr turns it into NULL in the DELETE.
    ''' </summary>
    Private Sub Borrar_Inventario()
        strDoc = "SELECT * FROM OpeDoc WHERE OpeDoc_Fac = " & PreparaStr(strFolio) & " AND OpeDoc_Tip = " & PreparaStr("P")
        Leer_Documento()
        ' Copied at once because the next Leer_Documento call resets strCve before it reads.
        strCveP = strCve
        'Borrar
        strDoc = "DELETE OpeDoc " & _
                 "WHERE OpeDoc_Cve = " & PreparaStr(strCveP)
        dapDoc.DeleteCommand = New SqlClient.SqlCommand(strDoc, cnnBDOpe)
        strDatos = strDoc
        Actualiza_datos()
        dapDoc.Dispose()
        'Leer
        strDoc = "SELECT * FROM OpeDoc WHERE OpeDoc_Fac = " & PreparaStr(strFolio) & " AND OpeDoc_Tip = " & PreparaStr("G")
        Leer_Documento()
        strCveG = strCve
        'Borrar
        strDoc = "DELETE OpeDoc " & _
                 "WHERE OpeDoc_Cve = " & PreparaStr(strCveG)
        dapDoc.DeleteCommand = New SqlClient.SqlCommand(strDoc, cnnBDOpe)
        strDatos = strDoc
        Actualiza_datos()
        dapDoc.Dispose()
        'Borrar OpeMov
        strDoc = "DELETE OpeMov WHERE OpeMov_Cve = " & PreparaStr(strCveP)
        dapDoc.DeleteCommand = New SqlClient.SqlCommand(strDoc, cnnBDOpe)
        strDatos = strDoc
        Actualiza_datos()
        dapDoc.Dispose()
        strDoc = "DELETE OpeMov WHERE OpeMov_Cve = " & PreparaStr(strCveG)
        dapDoc.DeleteCommand = New SqlClient.SqlCommand(strDoc, cnnBDOpe)
        strDatos = strDoc
        Actualiza_datos()
        dapDoc.Dispose()
    End Sub
    ''' <summary>
    ''' Deletes every OpeMpp line whose OpeMpp_Cve equals strClave. It depends on Proceso_borrar
    ''' having set strClave to the selected schedule, and it must run before Proceso_Inicial resets
    ''' that field.
    ''' </summary>
    Private Sub Borrar_Cdx()
        Try
            strCdx = "DELETE OpeMpp " & _
                     "WHERE OpeMpp_Cve = " & PreparaStr(strClave)
            dapCdx.DeleteCommand = New SqlClient.SqlCommand(strCdx, cnnBDOpe)
            strDatos = strCdx
            Actualiza_datos()
            dapCdx.Dispose()
        Catch excepcion As Exception
            MessageBox.Show(excepcion.Message.ToString)
        Finally
            dapCdx.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Runs whatever SELECT the caller left in strDoc and keeps only the first row. strCve receives
    ''' that row's second column by position, or an empty string when the value is NULL;
    ''' bolExisteDoc shows whether any row was read.
    ''' </summary>
    Private Sub Leer_Documento()
        Try
            strCve = ""
            bolExisteDoc = False
            cnnBDOpeDoc.ConnectionString = modstrcnnBDOpe
            cnnBDOpeDoc.Open()
            cmdDoc = New SqlClient.SqlCommand(strDoc, cnnBDOpeDoc)
            dapDoc.SelectCommand = New SqlClient.SqlCommand(strDoc, cnnBDOpeDoc)
            darDoc = cmdDoc.ExecuteReader()
            If darDoc.HasRows Then
                If darDoc.Read Then
                    Try
                        ' GetString(1) is the second column of SELECT *, so the OpeDoc column
                        ' order decides which value becomes the key.
                        strCve = darDoc.GetString(1)
                    Catch excepcion As Exception
                        strCve = ""
                    End Try
                    bolExisteDoc = True
                End If
            End If
        Catch excepcion As Exception
            MessageBox.Show(excepcion.Message.ToString)
        Finally
            cmdDoc.Dispose()
            dapDoc.Dispose()
            darDoc.Close()
            cnnBDOpeDoc.Close()
            cnnBDOpeDoc.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Repeats the load sequence after a deletion. modLoad is already 1 here, so the date changes
    ''' made by Limite_Fechas fire the picker handlers, which filter and display against the old
    ''' davDoc before Exhibe_Docs replaces it.
    ''' </summary>
    Private Sub Proceso_Inicial()
        Inicializar_Campos()
        Exhibe_Docs() ' Muestra los registros de documentos
        strClave = "000000"
        Exhibe_Doc() ' Muestra el esqueleto del documento para evitar errores despues
        Carga_Subtotal() ' Carga el subtotal y total
        Procesa_grid() ' Aplica el filtro del grid
        Exhibe_Factura() ' Exhibe registros de factura en grid inferior
        ' Checks the unfiltered table, unlike Load, which checks the filtered view.
        If datDoc.Rows.Count <= 0 Then
            BorrarToolStripButton.Enabled = False
        End If
    End Sub
    Private Sub Leer_ProgsProd()
        Try
            cnnBDOpeCdxDoc.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdxDoc.Open()
            dapCdxDoc.SelectCommand = New SqlClient.SqlCommand(strCdxDoc, cnnBDOpeCdxDoc)
            dasCdxDoc = New DataSet
            dapCdxDoc.Fill(dasCdxDoc, "tabCdxDoc")
            datCdxDoc = dasCdxDoc.Tables("tabCdxDoc")
            If dasCdxDoc IsNot Nothing Then
                davCdxDoc = New DataView
                davCdxDoc = dasCdxDoc.Tables("tabCdxDoc").DefaultView
            End If
        Catch excepcion As Exception
            MessageBox.Show(excepcion.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdxDoc.Dispose()
            dasCdxDoc.Dispose()
            cnnBDOpeCdxDoc.Close()
            cnnBDOpeCdxDoc.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Every filter control re-applies the row filter and then refreshes the lower grid from the
    ''' new current row. The modLoad check keeps these handlers idle while Load is still preparing
    ''' the controls.
    ''' </summary>
    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        If modLoad = 1 Then
            Procesa_grid() ' Aplica el filtro del grid
            Exhibe_Factura() ' Exhibe registros de factura en grid inferior
        End If
    End Sub
    Private Sub txtFactura_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFactura.TextChanged
        If modLoad = 1 Then
            Procesa_grid() ' Aplica el filtro del grid
            Exhibe_Factura() ' Exhibe registros de factura en grid inferior
        End If
    End Sub
    Private Sub cmbTipo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If modLoad = 1 Then
            Procesa_grid() ' Aplica el filtro del grid
            Exhibe_Factura() ' Exhibe registros de factura en grid inferior
        End If
    End Sub
    Private Sub dtpFechaIni_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaIni.ValueChanged
        If modLoad = 1 Then
            Procesa_grid() ' Aplica el filtro del grid
            Exhibe_Factura() ' Exhibe registros de factura en grid inferior
        End If
    End Sub
    Private Sub dtpFechaFin_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaFin.ValueChanged
        If modLoad = 1 Then
            Procesa_grid() ' Aplica el filtro del grid
            Exhibe_Factura() ' Exhibe registros de factura en grid inferior
        End If
    End Sub
    ''' <summary>
    ''' CurrentRowIndex is -1 when the grid has no current row; Select then highlights the whole row
    ''' that was clicked.
    ''' </summary>
    Private Sub grdDoc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDoc.Click
        If grdDoc.CurrentRowIndex <> -1 Then
            Exhibe_Factura() ' Exhibe registros de factura en grid inferior
            grdDoc.Select(grdDoc.CurrentRowIndex)
        End If
    End Sub
    ''' <summary>
    ''' Hands the key of the double-clicked schedule to the calling code through modClave before
    ''' closing.
    ''' </summary>
    Private Sub grdDoc_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDoc.DoubleClick
        If grdDoc.CurrentRowIndex <> -1 Then
            Asigna_campos()
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' One handler serves both click and double-click on the lines grid and only highlights the
    ''' row.
    ''' </summary>
    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.Click, grdCdx.DoubleClick
        If grdCdx.CurrentRowIndex <> -1 Then
            grdCdx.Select(grdCdx.CurrentRowIndex)
        End If
    End Sub
    Private Sub Asigna_campos()
        modClave = davDoc.Item(grdDoc.CurrentRowIndex).Item("aCve").ToString.Trim
    End Sub
    ''' <summary>
    ''' The header is read before the lines because Leer_Factura sets radD, decTca and decTotIva,
    ''' which the conversion and Calcula_total use. Any failure, such as having no current row, is
    ''' swallowed, and the previous display stays.
    ''' </summary>
    Private Sub Exhibe_Factura()
        Try
            strClave = davDoc.Item(grdDoc.CurrentRowIndex).Item("aCve").ToString.Trim
            Leer_Factura() ' Encabezado
            Leer_Cdx() ' Cuerpo
            If radD.Checked Then
                Convierte_a_Dolares()
            End If
            Calcula_total()
        Catch excepcion As Exception
        End Try
    End Sub
    Private Sub Carga_Costo()
        If davCdx.Count > 0 Then
            For intI = 0 To davCdx.Count - 1
                Try
                    dr1 = dasCdx.Tables("tblCdx").Rows(intI)
                    Try
                        strClaveIns = dr1("aIns")  ' Clave del insumo
                        Leer_Costo_PorIva() ' Encuentra el costo del insumo 
                        dr1("aCto") = decCto
                    Catch excepcion As Exception
                    End Try
                Catch excepcion As Exception
                    MessageBox.Show(excepcion.Message.ToString)
                End Try
            Next intI
        End If
    End Sub
    Private Sub Convierte_a_Pesos()
        If davCdx.Count > 0 Then
            For intI = 0 To davCdx.Count - 1
                Try
                    dr1 = dasCdx.Tables("tblCdx").Rows(intI)
                    Try
                        strClaveIns = dr1("aIns")  ' Clave del insumo
                        dr1("aUni") = dr1("aUni") * decTca
                    Catch excepcion As Exception
                    End Try
                Catch excepcion As Exception
                    MessageBox.Show(excepcion.Message.ToString)
                End Try
            Next intI
        End If
    End Sub
    ''' <summary>
    ''' Runs any single SQL statement held in strDatos; callers set strDatos just before the call.
    ''' </summary>
    Private Sub Actualiza_datos()
        ' ************************************************************************************************************
        ' Descripción: Graba, modifica y/o elimina un registro de la tabla. Contiene las siguientes acciones:
        '              1. Elimina
        ' Parámetros : strDatos. Las sentencia sql para ejecutar la actualización.
        ' Devuelve   : Nada
        ' ************************************************************************************************************
        bolError = False
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
        Catch excepcion As Exception
            bolError = True
            ' Inside the Catch, Err.Number and Err.Description describe the exception that was
            ' just caught.
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Binds grdCdx to what vwMpp returns for a fixed key so the grid has the view's columns before
    ''' any schedule is shown. It also sets datCdx and davCdx, and it leaves strClave holding that
    ''' fixed key.
    ''' </summary>
    Private Sub Exhibe_Doc()
        strClave = StrDup(18, "0")
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strCdx = "SELECT * FROM vwMpp " & _
                     "WHERE aCve = " & PreparaStr(strClave)
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDOpe)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tblCdx")
            datCdx = dasCdx.Tables("tblCdx")
            If dasCdx IsNot Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tblCdx").DefaultView
                grdCdx.DataSource = davCdx
            End If
        Catch excepcion As Exception
            MessageBox.Show(excepcion.Message.ToString)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    Private Sub Leer_Doc()
        Try
            bolExisteDoc = False
            cnnBDOpeDoc.ConnectionString = modstrcnnBDOpe
            cnnBDOpeDoc.Open()
            strDoc = "SELECT * FROM OpePdp " & _
                     "WHERE OpePdp_Cve = " & PreparaStr(strClave)
            cmdDoc = New SqlClient.SqlCommand(strDoc, cnnBDOpeDoc)
            dapDoc.SelectCommand = New SqlClient.SqlCommand(strDoc, cnnBDOpeDoc)
            darDoc = cmdDoc.ExecuteReader()
            If darDoc.HasRows Then
                If darDoc.Read Then
                    bolExisteDoc = True
                End If
            End If
        Catch excepcion As Exception
            MessageBox.Show(excepcion.Message.ToString)
        Finally
            cmdDoc.Dispose()
            dapDoc.Dispose()
            darDoc.Close()
            cnnBDOpeDoc.Close()
            cnnBDOpeDoc.Dispose()
        End Try
    End Sub
    Private Sub Leer_Costo_PorIva()
        Try
            cnnBDOpePorIva.ConnectionString = modstrcnnBDOpe
            cnnBDOpePorIva.Open()
            strIns = "SELECT * FROM OpeIns " & _
                     "WHERE OpeIns_Cve = " & PreparaStr(strClaveIns)
            cmdIns = New SqlClient.SqlCommand(strIns, cnnBDOpePorIva)
            dapIns.SelectCommand = New SqlClient.SqlCommand(strIns, cnnBDOpePorIva)
            darIns = cmdIns.ExecuteReader()
            If darIns.HasRows Then
                If darIns.Read Then
                    Try
                        decCto = darIns.GetDecimal(4)
                    Catch excepcion As Exception
                        decCto = Nothing
                    End Try
                    ' Tabla de iva
                    Try
                        strTabIva = darIns.GetString(14)
                        Leer_PorIva()
                    Catch excepcion As Exception
                        decPorIva = Nothing
                    End Try
                End If
            End If
        Catch excepcion As Exception
            MessageBox.Show(excepcion.Message.ToString)
        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            darIns.Close()
            cnnBDOpePorIva.Close()
            cnnBDOpePorIva.Dispose()
        End Try
    End Sub
    Private Sub Leer_Iva()
        Try
            bolExisteIva = False
            cnnBDOpeIva.ConnectionString = modstrcnnBDOpe
            cnnBDOpeIva.Open()
            strIva = "SELECT * FROM OpeIva " & _
                      "WHERE OpeIva_Clave = " & PreparaStr(txtTabIva.Text)
            cmdIva = New SqlClient.SqlCommand(strIva, cnnBDOpeIva)
            dapIva.SelectCommand = New SqlClient.SqlCommand(strIva, cnnBDOpeIva)
            darIva = cmdIva.ExecuteReader()
            If darIva.HasRows Then
                If darIva.Read Then
                    Try
                        decPiv = darIva.GetDecimal(1)
                        lblIva.Text = Format(decPiv, "###0.0000")
                    Catch excepcion As Exception
                    End Try
                    bolExisteIva = True
                End If
            End If
        Catch excepcion As Exception
            MessageBox.Show(excepcion.Message.ToString)
        Finally
            cmdIva.Dispose()
            dapIva.Dispose()
            darIva.Close()
            cnnBDOpeIva.Close()
            cnnBDOpeIva.Dispose()
        End Try
    End Sub
    Private Sub Leer_PorIva()
        Try
            cnnBDOpePorIva.ConnectionString = modstrcnnBDOpe
            cnnBDOpePorIva.Open()
            strPorIva = "SELECT * FROM OpeIva " & _
                      "WHERE OpeIva_Clave = " & PreparaStr(strTabIva)
            cmdPorIva = New SqlClient.SqlCommand(strPorIva, cnnBDOpePorIva)
            dapPorIva.SelectCommand = New SqlClient.SqlCommand(strPorIva, cnnBDOpePorIva)
            darPorIva = cmdPorIva.ExecuteReader()
            If darPorIva.HasRows Then
                If darPorIva.Read Then
                    Try
                        decPorIva = darPorIva.GetDecimal(1)
                    Catch excepcion As Exception
                        decPorIva = Nothing
                    End Try
                End If
            End If
        Catch excepcion As Exception
            MessageBox.Show(excepcion.Message.ToString)
        Finally
            cmdPorIva.Dispose()
            dapPorIva.Dispose()
            darPorIva.Close()
            cnnBDOpePorIva.Close()
            cnnBDOpePorIva.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Looks up the OpeCli row whose key is in txtPrv and fills the name from column 2 and the
    ''' address from column 3. It takes the city key from column 5 and calls Leer_Ciudad while its
    ''' own reader is still open. Each column is read in its own Try, so a NULL value, which makes
    ''' GetString throw, blanks only that label.
    ''' </summary>
    Private Sub Leer_Prv()
        Try
            bolExistePrv = False
            cnnBDOpePrv.ConnectionString = modstrcnnBDOpe
            cnnBDOpePrv.Open()
            strProveedores = "SELECT * FROM OpeCli " & _
                             "WHERE OpeCli_Cve = " & PreparaStr(txtPrv.Text.ToString)
            cmdProveedores = New SqlClient.SqlCommand(strProveedores, cnnBDOpePrv)
            dapProveedores.SelectCommand = New SqlClient.SqlCommand(strProveedores, cnnBDOpePrv)
            darProveedores = cmdProveedores.ExecuteReader()
            If darProveedores.HasRows Then
                If darProveedores.Read Then
                    Try
                        lblPrv.Text = darProveedores.GetString(2).Trim
                    Catch excepcion As Exception
                        lblPrv.Text = ""
                    End Try
                    Try
                        lblDom.Text = darProveedores.GetString(3).Trim
                    Catch excepcion As Exception
                        lblDom.Text = ""
                    End Try
                    ' Ciudad
                    Try
                        strCiu = darProveedores.GetString(5).Trim
                    Catch excepcion As Exception
                        strCiu = ""
                    End Try
                    Leer_Ciudad()
                    bolExistePrv = True
                End If
            End If
        Catch excepcion As Exception
            MessageBox.Show(excepcion.Message.ToString)
        Finally
            cmdProveedores.Dispose()
            dapProveedores.Dispose()
            darProveedores.Close()
            cnnBDOpePrv.Close()
            cnnBDOpePrv.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Puts the second column of the OpeCiu row for strCiu into lblCiu; the label keeps its
    ''' previous text when no row is found.
    ''' </summary>
    Private Sub Leer_Ciudad()
        Try
            bolExisteCiu = False
            cnnBDOpeCiu.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCiu.Open()
            strCiudades = "SELECT * FROM OpeCiu " & _
                          "WHERE OpeCiu_Cve = " & PreparaStr(strCiu)
            cmdCiudades = New SqlClient.SqlCommand(strCiudades, cnnBDOpeCiu)
            dapCiudades.SelectCommand = New SqlClient.SqlCommand(strCiudades, cnnBDOpeCiu)
            darCiudades = cmdCiudades.ExecuteReader()
            If darCiudades.HasRows Then
                If darCiudades.Read Then
                    Try
                        lblCiu.Text = darCiudades.GetString(1).Trim
                    Catch excepcion As Exception
                        lblCiu.Text = ""
                    End Try
                    bolExisteCiu = True
                End If
            End If
        Catch excepcion As Exception
            MessageBox.Show(excepcion.Message.ToString)
        Finally
            cmdCiudades.Dispose()
            dapCiudades.Dispose()
            darCiudades.Close()
            cnnBDOpeCiu.Close()
            cnnBDOpeCiu.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Reads the OpePdp header for strClave by column position. strFolio is cleared first so that a
    ''' missing header leaves no folio from an earlier row for Borrar_Inventario to use.
    ''' </summary>
    Private Sub Leer_Factura()
        Try
            strFolio = ""
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strDoc = "SELECT * FROM OpePdp " & _
                     "WHERE OpePdp_Cve = " & PreparaStr(strClave)
            cmdDoc = New SqlClient.SqlCommand(strDoc, cnnBDOpe)
            dapDoc.SelectCommand = New SqlClient.SqlCommand(strDoc, cnnBDOpe)
            darDoc = cmdDoc.ExecuteReader()
            If darDoc.HasRows Then
                If darDoc.Read Then
                    ' Prv
                    Try
                        txtPrv.Text = darDoc.GetString(2).Trim
                        Leer_Prv()
                    Catch excepcion As Exception
                        txtPrv.Text = ""
                    End Try
                    ' Factura
                    Try
                        ' Shows six characters starting at position 5 of the trimmed key; for a
                        ' key "ABCD123456XY" the label shows "123456".
                        txtFac.Text = Mid(darDoc.GetString(1).Trim, 5, 6)
                    Catch excepcion As Exception
                        txtFac.Text = ""
                    End Try
                    ' Fecha
                    Try
                        dtpFec.Text = darDoc.GetDateTime(3).ToShortDateString
                    Catch excepcion As Exception
                        dtpFec.Text = Today.ToShortDateString
                    End Try
                    ' Tca
                    Try
                        txtTca.Text = darDoc.GetDecimal(4)
                    Catch excepcion As Exception
                        txtTca.Text = "1"
                    End Try
                    ' A rate below 1, including the "1" fallback for NULL, becomes 1. For example,
                    ' 0.5 is shown as 1.0000, which keeps the division by decTca below from
                    ' enlarging the amount.
                    decTca = txtTca.Text
                    If decTca < 1 Then
                        decTca = 1
                    End If
                    txtTca.Text = Format(decTca, "###0.0000")
                    ' Iva
                    Try
                        lblIva.Text = darDoc.GetDecimal(5)
                    Catch excepcion As Exception
                        lblIva.Text = "0"
                    End Try
                    lblIva.Text = Format(CDec(lblIva.Text), "###0.0000")
                    ' Moneda
                    fraMon.Enabled = True
                    ' fraMon is enabled only while the radio buttons are set from column 7 ("0"
                    ' means pesos, anything else dollars). Their CheckedChanged handlers recolor
                    ' the labels; the frame is then locked again so the user cannot switch
                    ' currency.
                    Try
                        strMon = darDoc.GetString(7)
                        If strMon = "0" Then
                            radP.Checked = True
                        Else
                            radD.Checked = True
                        End If
                    Catch excepcion As Exception
                        radP.Checked = True
                    End Try
                    fraMon.Enabled = False
                    ' Total iva
                    Try
                        txtIva.Text = darDoc.GetDecimal(6)
                    Catch excepcion As Exception
                        txtIva.Text = "0"
                    End Try
                    ' The stored IVA total is divided by the header rate when the schedule is in
                    ' dollars; for example, 1,600 at rate 16.0000 is shown as 100.00.
                    decTotIva = txtIva.Text
                    If radD.Checked = True Then
                        decTotIva = decTotIva / decTca
                    End If
                    txtIva.Text = Format(decTotIva, "#,##0.00")
                    ' Tabla de iva
                    Try
                        txtTabIva.Text = darDoc.GetString(8)
                    Catch excepcion As Exception
                        txtTabIva.Text = ""
                    End Try
                    chkIva.Enabled = False
                    ' Folio
                    Try
                        ' Column 15 becomes strFolio, the value Borrar_Inventario uses to find the
                        ' linked OpeDoc records.
                        strFolio = darDoc.GetString(15).Trim
                    Catch excepcion As Exception
                        strFolio = ""
                    End Try
                    bolExisteCiu = True
                End If
            End If
        Catch excepcion As Exception
            MessageBox.Show(excepcion.Message.ToString)
        Finally
            cmdDoc.Dispose()
            dapDoc.Dispose()
            darDoc.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Loads the lines of strClave from vwMpp and binds grdCdx to them. The table is filled as
    ''' "tblcdxIns" and read back as "tblCdxIns", which works because a DataSet matches table names
    ''' without regard to case when only one name matches. The view stays usable after Finally
    ''' disposes the DataSet, since DataSet.Dispose does not remove its data.
    ''' </summary>
    Private Sub Leer_Cdx()
        Try
            cnnBDOpeCdxIns.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdxIns.Open()
            strCdxIns = "SELECT * FROM vwMpp WHERE aCve = " & PreparaStr(strClave)
            dapCdxIns.SelectCommand = New SqlClient.SqlCommand(strCdxIns, cnnBDOpeCdxIns)
            dasCdxIns = New DataSet
            dapCdxIns.Fill(dasCdxIns, "tblcdxIns")
            If dasCdxIns IsNot Nothing Then
                davCdxIns = New DataView
                davCdxIns = dasCdxIns.Tables("tblCdxIns").DefaultView
                grdCdx.DataSource = davCdxIns
            End If
        Catch excepcion As Exception
            MessageBox.Show(excepcion.Message.ToString)
        Finally
            dapCdxIns.Dispose()
            dasCdxIns.Dispose()
            cnnBDOpeCdxIns.Close()
            cnnBDOpeCdxIns.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Loads every vwPdp row ordered by aCve into tabDoc and binds grdDoc to its default view;
    ''' Procesa_grid later applies the filter to this same view.
    ''' </summary>
    Private Sub Exhibe_Docs()
        Try
            cnnBDOpeDoc.ConnectionString = modstrcnnBDOpe
            cnnBDOpeDoc.Open()
            strDoc = "SELECT * FROM vwPdp " & _
                     " ORDER BY aCve"
            dapDoc.SelectCommand = New SqlClient.SqlCommand(strDoc, cnnBDOpeDoc)
            dasDoc = New DataSet
            dapDoc.Fill(dasDoc, "tabDoc")
            datDoc = dasDoc.Tables("tabDoc")
            If dasDoc IsNot Nothing Then
                davDoc = New DataView
                davDoc = dasDoc.Tables("tabDoc").DefaultView
                grdDoc.DataSource = davDoc
            End If
        Catch excepcion As Exception
            MessageBox.Show(excepcion.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapDoc.Dispose()
            dasDoc.Dispose()
            cnnBDOpeDoc.Close()
            cnnBDOpeDoc.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' For each schedule row, it sums aExt of its vwMpp lines over one shared open connection and
    ''' stores the sum in aSub and the sum plus aIva in aTot. For example, lines of 100 and 250 with
    ''' an aIva of 56 give an aSub of 350 and an aTot of 406. The loop runs over a freshly built,
    ''' unfiltered view, so its count matches the table rows.
    ''' </summary>
    Private Sub Carga_Subtotal()
        If davDoc.Count > 0 Then
            cnnBDOpeCdxIns.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdxIns.Open()
            For intI = 0 To davDoc.Count - 1
                Try
                    dr1 = dasDoc.Tables("tabDoc").Rows(intI)
                    Try
                        ' strClave is left holding the last row's key; Exhibe_Factura later sets
                        ' it again from the selected row.
                        strClave = dr1("aCve") ' Clave del doc
                        strSum = "SELECT SUM(aExt) FROM" & _
                                 " vwMpp" & _
                                 " WHERE aCve = " & PreparaStr(strClave)
                        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDOpeCdxIns)
                        Try
                            ' A schedule with no lines returns DBNull, which cannot be converted
                            ' to Decimal; the Catch then sets decSub to 0.
                            decSub = cmdSum.ExecuteScalar
                        Catch excepcion As Exception
                            decSub = Nothing
                        End Try
                        dr1("aSub") = decSub
                        dr1("aTot") = decSub + dr1("aIva")
                    Catch excepcion As Exception
                    End Try
                Catch excepcion As Exception
                    MessageBox.Show(excepcion.Message.ToString)
                End Try
            Next intI
            cnnBDOpeCdxIns.Close()
            cnnBDOpeCdxIns.Dispose()
        End If
    End Sub
    Private Sub Carga_RegsFactura()
        Try
            strCdxIns = "SELECT * FROM vwMpp " & _
                        "WHERE aCve = " & PreparaStr(strClave)
            dapCdxIns.SelectCommand = New SqlClient.SqlCommand(strCdxIns, cnnBDOpeCdxIns)
            dasCdxIns = New DataSet
            dapCdxIns.Fill(dasCdxIns, "tabCdxIns")
            datCdxIns = dasCdxIns.Tables("tabCdxIns")
            If dasCdxIns IsNot Nothing Then
                davCdxIns = New DataView
                davCdxIns = dasCdxIns.Tables("tabCdxIns").DefaultView
            End If
        Catch excepcion As Exception
            MessageBox.Show(excepcion.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdxIns.Dispose()
            dasCdxIns.Dispose()
        End Try
    End Sub
    Private Sub Procesa_grid()
        '#################################################################################################
        ' Descripción: Prepara las condiciones para exhibir los registros 
        '#################################################################################################
        Ejecuta_Filtro() ' Prepara el filtro
        davDoc.RowFilter = strFiltro
        ' The grid is detached and rebound only when the filter leaves rows, so an empty result
        ' leaves grdDoc with no data source.
        grdDoc.DataSource = Nothing : If davDoc.Count > 0 Then grdDoc.DataSource = davDoc
        modStrFiltro = strFiltro
    End Sub
    ''' <summary>
    ''' Builds the DataView row filter: the name contains the text, the folio starts with the text,
    ''' and aFec lies between the two picker dates, both ends included. The name clause is added
    ''' only when txtNombre has text. The folio clause is always added, so the date clause is always
    ''' joined with AND. Typing "ACME" and "12" gives "(aNom LIKE '*ACME*') AND (aFac LIKE '12*')
    ''' AND (aFec &gt;= … AND aFec &lt;= …)".
    ''' </summary>
    Private Sub Ejecuta_Filtro()
        strFilNombre = "(aNom LIKE " & "'*" & Replace(EscapaLike(txtNombre.Text), "'", "''") & "*'" & ")"
        strFilFac = "(aFac LIKE " & PreparaStr(EscapaLike(txtFactura.Text) & "*") & ")"
        strFecha1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
        strFecha2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")
        strFilFecha = "(aFec >= " & PreparaStr(dtpFechaIni.Value.ToShortDateString) & _
                                " AND " & _
                      "aFec <= " & PreparaStr(dtpFechaFin.Value.ToShortDateString) & ")"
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
    ''' Sets both date pickers to span the oldest and newest OpePdp_Fec, then sets them to those two
    ''' ends so the default filter covers every schedule. On an empty table, MIN and MAX return
    ''' DBNull, the conversion fails, and both dates fall back to Today.
    ''' </summary>
    Private Sub Limite_Fechas()
        Try
            cnnBDOpeFec.ConnectionString = modstrcnnBDOpe
            cnnBDOpeFec.Open()
            strFec = "SELECT MIN(OpePdp_Fec) FROM OpePdp"
            cmdFec = New SqlClient.SqlCommand(strFec, cnnBDOpeFec)
            Try
                datFecha1 = cmdFec.ExecuteScalar
            Catch excepcion As Exception
                datFecha1 = Today
            End Try
            strFec = "SELECT MAX(OpePdp_Fec) FROM OpePdp"
            cmdFec = New SqlClient.SqlCommand(strFec, cnnBDOpeFec)
            Try
                datFecha2 = cmdFec.ExecuteScalar
            Catch excepcion As Exception
                datFecha2 = Today
            End Try
            dtpFechaIni.MinDate = datFecha1
            dtpFechaIni.MaxDate = datFecha2
            dtpFechaFin.MinDate = datFecha1
            dtpFechaFin.MaxDate = datFecha2
            dtpFechaIni.Text = datFecha1.ToShortDateString
            dtpFechaFin.Text = datFecha2.ToShortDateString
        Catch excepcion As Exception
        Finally
            cnnBDOpeFec.Close()
            cnnBDOpeFec.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Switching currency raises both this handler and radD's, and each one applies the same
    ''' recoloring for the new state.
    ''' </summary>
    Private Sub radP_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radP.CheckedChanged
        If radP.Checked Then
            Exhibe_Pesos()
        Else
            Exhibe_Dolares()
        End If
    End Sub
    Private Sub radD_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radD.CheckedChanged
        If radD.Checked Then
            Exhibe_Dolares()
        Else
            Exhibe_Pesos()
        End If
    End Sub
    ''' <summary>
    ''' Only changes captions and colors; the amounts themselves are converted in
    ''' Convierte_a_Dolares.
    ''' </summary>
    Private Sub Exhibe_Dolares()
        lblMon.Text = "Dólares"
        lblMon.ForeColor = Color.Green
        lblImporteTexto.ForeColor = Color.Green
        grdCdx.CaptionText = "Programa de Producción  en  Dólares"
        grdCdx.CaptionBackColor = Color.Green
    End Sub
    Private Sub Exhibe_Pesos()
        lblMon.Text = "Pesos"
        lblMon.ForeColor = Color.Blue
        lblImporteTexto.ForeColor = Color.Blue
        grdCdx.CaptionText = "Programa de Producción  en  Pesos"
        grdCdx.CaptionBackColor = Color.Blue
    End Sub
    ''' <summary>
    ''' Converts each line of the loaded table from its own aTca rate, not the header's, treating a
    ''' rate below 1 as 1, and recomputes aExt. For example, aUni 200, aTca 20 and aCan 3 become
    ''' aUni 10 and aExt 30. Only the in-memory copy changes, so the next Leer_Cdx call brings back
    ''' the stored values.
    ''' </summary>
    Private Sub Convierte_a_Dolares()
        If davCdxIns.Count > 0 Then
            intI = 0
            Do While intI <= davCdxIns.Count - 1
                Try
                    dr1 = dasCdxIns.Tables("tblCdxIns").Rows(intI)
                    strClaveIns = dr1("aIns")  ' Clave del insumo
                    DecTipCam = dr1("aTca")
                    If DecTipCam < 1 Then
                        DecTipCam = 1
                    End If
                    dr1("aUni") = dr1("aUni") / DecTipCam ' Tipo de cambio
                    dr1("aExt") = dr1("aUni") * dr1("aCan") ' Extensión
                Catch excepcion As Exception
                    MessageBox.Show(excepcion.Message.ToString)
                End Try
                intI += 1
            Loop
        End If
    End Sub
    Private Sub Calcula_total()
        ' The count is turned into text and back into an Integer by implicit conversion; the value
        ' does not change.
        intReg = davCdxIns.Count.ToString
        grdCdx.CurrentRowIndex = 0
        decTotSub = 0
        For intI = 1 To intReg
            strClaveIns = davCdxIns.Item(grdCdx.CurrentRowIndex).Item("aIns")  ' Clave del insumo
            ' Suma subtotal
            decTem = CDec(davCdxIns.Item(grdCdx.CurrentRowIndex).Item("aCan")) * _
                     CDec(davCdxIns.Item(grdCdx.CurrentRowIndex).Item("aUni"))
            decTotSub = decTotSub + decTem
            grdCdx.CurrentRowIndex = intI
        Next intI
        lblReg.Text = davCdxIns.Count.ToString
        If davCdxIns.Count > 0 Then
            ' Coloca total de columnas
            lblSub.Text = Format(decTotSub, "#,##0.00").ToString
            decTotTot = decTotSub + decTotIva
            decTotTot = Math.Round(decTotTot, 2)
            lblTot.Text = Format(decTotTot, "#,##0.00").ToString
            grdCdx.CurrentRowIndex = intReg - 1
        Else
            decTotTot = 0
            lblSub.Text = ""
            lblTot.Text = ""
        End If
        ' *********************************************************************************************
        ' Define importe en texto
        ' *********************************************************************************************
        claImpTxt.Clase_DblImporte = decTotTot
        claImpTxt.Clase_StrImporte = ""
        If radP.Checked = True Then
            claImpTxt.Clase_StrMoneda = "P"
        Else
            claImpTxt.Clase_StrMoneda = "D"
        End If
        claImpTxt.Clase_ConvierteImporteAtexto()
        modImptxt = claImpTxt.Clase_StrImporte
        'Exhibe importe en texto convertido
        lblImporteTexto.Text = modImptxt
    End Sub
    ''' <summary>
    ''' Blanks the header labels, sets the currency colors from the current radio button, and ends
    ''' by resetting the date range, which also resets the filter pickers.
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
        If radP.Checked Then
            Exhibe_Pesos()
        Else
            Exhibe_Dolares()
        End If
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
    ''' Builds an SQL or row-filter literal. Blank or whitespace input becomes the unquoted word
    ''' NULL; otherwise single quotes are doubled, the text is trimmed and wrapped in quotes, so "
    ''' O'Hara " becomes 'O''Hara'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        '*************************************************************************************
        ' Propósito  : Acondicionar datos para su almacenamiento o ejecución del SQL
        ' Parámetros : strValor: Cadena a procesar
        ' Devuelve   : String procesado
        ' Creación   : 22-Sep-2006
        '*************************************************************************************
        Dim strSalida As String
        If strValor.Trim = "" Then ' Cuando tiene una cadena vacia 
            strSalida = "NULL"
            Return strSalida
        End If
        strValor = Replace(strValor, "'", "''")
        strSalida = "'" & strValor.Trim & "'"
        Return strSalida
    End Function
    ''' <summary>
    ''' Only message 1 stores an answer in Respuesta; message 2 just informs, and any other value
    ''' shows nothing and leaves Respuesta unchanged.
    ''' </summary>
    Private Sub Exhibe_mensaje()
        ' ***********************************************************************************
        ' Propósito  : Establece el mensaje a mostrar en pantalla.
        ' Parámetros : intMensaje
        ' Devuelve   : nada
        ' ***********************************************************************************
        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Select
    End Sub
    ''' <summary>
    ''' Slot numbers must match the cases in Autoriza_Opciones, which enables or disables these menu
    ''' items by index.
    ''' </summary>
    Private Sub Carga_controles()
        ctrlMenu(1) = mnuAltIva
        ctrlMenu(2) = mnuAltAlm
        ctrlMenu(3) = mnuAltPrv
    End Sub
    ''' <summary>
    ''' Slot 1 checks character 32 of modOpciones, slot 2 character 3 and slot 3 character 33; for
    ''' example, a "1" at position 3 enables mnuAltAlm. Carga_controles must run first, or ctrlMenu
    ''' holds Nothing.
    ''' </summary>
    Private Sub Autoriza_Opciones()
        '#######################################################################################
        ' Descripción: Selecciona los items del menu de registros a los que se puede tener acceso.
        ' Parámetros : Modulo con menu de acciones a efectuar (modMenu1)
        '#######################################################################################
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
            End Select
        Next intJ
    End Sub
    ''' <summary>
    ''' Reads the form fields intAut and intJ set by the loop in Autoriza_Opciones rather than
    ''' taking parameters.
    ''' </summary>
    Private Sub Autoriza_opcion()
        '#########################################################################################
        'Descripción: Indica si el registro esta permitido o no, de acuerdo al campo como parámetro
        '              intAut que existen en el string modMenu1 de la seguridad
        '#########################################################################################
        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If
    End Sub
    Private Sub BorrarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BorrarToolStripButton.Click
        Proceso_borrar()
    End Sub
    ''' <summary>
    ''' Passes the report settings through module variables and opens the report window modally.
    ''' modDataView is the current lines view, so the report shows the amounts as displayed,
    ''' converted or not. The log entry is written only after the report window closes.
    ''' </summary>
    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        ' Define moneda
        If radP.Checked Then
            modMoneda = "PESOS"
        Else
            modMoneda = "DOLARES"
        End If
        ' Define iva
        modDecIva = decTotIva ' Total
        ' With chkIva checked the rate sent is 0; otherwise the label text is converted, and text
        ' that is not a number sends 0.
        If chkIva.Checked Then
            modDecPorIva = 0
        Else
            Try
                modDecPorIva = lblIva.Text
            Catch excepcion As Exception
                modDecPorIva = Nothing
            End Try
        End If
        modStaRei = "R"
        modClavePol = ""
        modClavePol = lblPol.Text ' Póliza Pdp
        modRep = 10
        modDataView = davCdxIns 'Tabla de la cual se obtendrá la información a reportar
        Dim frm As New frmPdp_ImpReportes()
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
        strTipo = "R"
        strActividad = "Reporte: Reimprime Programa de Producción " & txtFac.Text & ", " & dtpFec.Text & ", " & txtPrv.Text & ", " & lblPrv.Text.Trim
        Registra_seguridad()
    End Sub
End Class
End Namespace
