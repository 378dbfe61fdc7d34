' Holds the declarations for a Windows Forms form: the designer controls it shows (grids, labels,
' context menus, date pickers, a progress bar) and a large set of class-level working fields.
' Because every field is declared at class level, any method of the class can read and write them
' and their values persist between calls and event handlers. The fields fall into SQL text and
' SqlDataReader pairs for queries, Boolean flags, counters, text keys, Decimal accumulators and
' DataRow slots used when filling grids.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared


Namespace NormeZa
Partial Public Class frmPdp_CuantificarProgProd
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Conventional designer container; in the standard Windows Forms pattern, components added to
    ''' it are disposed together with the form.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' An ErrorProvider shows an icon beside a control once SetError is given a non-empty message,
    ''' and clears it when given an empty one.
    ''' </summary>
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents lblMon As System.Windows.Forms.Label
    Friend WithEvents lblPrv As System.Windows.Forms.Label
    Friend WithEvents lblTot As System.Windows.Forms.Label
    Friend WithEvents lblSub As System.Windows.Forms.Label
    ''' <summary>
    ''' Legacy ContextMenu objects; each appears only after it is assigned to a control's
    ''' ContextMenu property, and its MenuItems raise Click events that WithEvents lets handlers
    ''' catch.
    ''' </summary>
    Friend WithEvents cmnuAlm As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConAlm As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuIva As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConIva As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltIva As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuPrv As System.Windows.Forms.ContextMenu
    Friend WithEvents mncPrv As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltPrv As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Grid column objects of type DataGridTextBoxColumnNoActiveCell, kept as fields so code can
    ''' reach each column by name.
    ''' </summary>
    Friend WithEvents Insumo As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nombre As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cantidad As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Unidad As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Unitario As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Extension As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents cmnuIns As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConIns As System.Windows.Forms.MenuItem
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents TablaIva As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents lblNomMes As System.Windows.Forms.Label
    Friend WithEvents cmnuCom As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConCom As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' txtPrv, dtpFec and txtIva are declared as Label despite their prefixes, so they display text
    ''' but accept no typing.
    ''' </summary>
    Friend WithEvents txtPrv As System.Windows.Forms.Label
    Friend WithEvents dtpFec As System.Windows.Forms.Label
    Friend WithEvents txtIva As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The only DataGrid declared here; its columns are defined through DataGridTableStyle objects
    ''' such as DataGridTableStyle2.
    ''' </summary>
    Friend WithEvents grdDoc As System.Windows.Forms.DataGrid
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    ''' <summary>
    ''' Two DateTimePicker controls; each one's Value property yields a Date, and nothing in these
    ''' declarations keeps the first earlier than the second.
    ''' </summary>
    Friend WithEvents dtpFechaIni As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFechaFin As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents DataGridTableStyle2 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Fecha As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Factura As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Numero As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NombreProveedor As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Subtotal As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Iva As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Total As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtFactura As System.Windows.Forms.TextBox
    ''' <summary>
    ''' A second set of columns whose names repeat the first set with an X suffix; each one is a
    ''' separate object, so changing a column in one set leaves its namesake untouched.
    ''' </summary>
    Friend WithEvents FechaX As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FacturaX As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NumeroX As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NombreClienteX As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents SubTotalX As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents IvaX As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents TotalX As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents InsumoX As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NombreX As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CantidadX As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents UnidadX As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents UnitarioX As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ExtensionX As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents TablaIvaX As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    ''' <summary>
    ''' Its Value must stay between Minimum and Maximum, otherwise setting it throws
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Friend WithEvents PBar1 As System.Windows.Forms.ProgressBar

    ''' <summary>
    ''' Dim at class level makes these fields Private; String fields start as Nothing, and VB
    ''' concatenation treats Nothing as an empty string.
    ''' </summary>
    Dim strSum As String

    Dim strFec As String

    ''' <summary>
    ''' Each SqlDataReader keeps its connection busy until it is closed; unless MARS is enabled, a
    ''' connection allows one open reader at a time, so a reader held in a field must be closed
    ''' before the same connection runs another command.
    ''' </summary>
    Dim darIns As SqlClient.SqlDataReader
    Dim strIns As String

    'Incrementar Folios
    Dim strFolio As String
    ''' <summary>
    ''' Integer fields start at 0 and keep whatever value the last method left in them.
    ''' </summary>
    Dim intFolio As Integer
    Dim intFolioCheque As Integer

    Dim strCdx As String
    Dim darCdx As SqlClient.SqlDataReader

    Dim strInsRec As String
    Dim darInsRec As SqlClient.SqlDataReader

    Dim strInsBas As String
    Dim darInsBas As SqlClient.SqlDataReader

    Dim strInsC As String
    Dim darInsC As SqlClient.SqlDataReader

    Dim strInsCua As String
    Dim darInsCua As SqlClient.SqlDataReader

    Dim strCdxDoc As String
    Dim darCdxDoc As SqlClient.SqlDataReader

    Dim strCdxIns As String
    Dim darCdxIns As SqlClient.SqlDataReader

    Dim darAlm As SqlClient.SqlDataReader
    Dim strAlm As String

    Dim strCdxN As String
    Dim darCdxN As SqlClient.SqlDataReader


    Dim strCdxR As String
    Dim darCdxR As SqlClient.SqlDataReader

    Dim strDoc As String
    Dim darDoc As SqlClient.SqlDataReader

    Dim strBas As String
    Dim darBas As SqlClient.SqlDataReader


    Dim darCompras As SqlClient.SqlDataReader
    Dim strCompras As String

    Dim strDatos As String
    Dim darIva As SqlClient.SqlDataReader
    Dim strIva As String

    Dim darPorIva As SqlClient.SqlDataReader
    Dim strPorIva As String


    Dim darProveedores As SqlClient.SqlDataReader
    Dim strProveedores As String

    Dim darSel As SqlClient.SqlDataReader
    Dim strSel As String


    Dim darGpo As SqlClient.SqlDataReader
    Dim strGpo As String

    ''' <summary>
    ''' Boolean flags start as False and are not reset between calls, so each check must set them
    ''' again before testing them.
    ''' </summary>
    Dim bolExisteDoc As Boolean
    Dim bolNuevoCdx As Boolean
    Dim bolError As Boolean
    Dim bolExisteAlm As Boolean
    Dim bolExisteIva As Boolean
    Dim bolExistePrv As Boolean
    Dim bolExisteIns As Boolean
    Dim bolExisteCiu As Boolean

    Dim intMensaje As Integer
    ''' <summary>
    ''' Typed As Object, so it can take any value, such as a MsgBox result, and comparisons on it
    ''' are late-bound.
    ''' </summary>
    Dim Respuesta As Object
    ''' <summary>
    ''' Shared loop and position counters; two nested loops that used the same field would overwrite
    ''' each other's counter.
    ''' </summary>
    Dim intI As Integer
    Dim intK As Integer
    Dim intKB As Integer
    Dim intR As Integer
    Dim intReg As Integer
    Dim intDoc As Integer

    Dim strGrupo As String
    Dim strTemporal As String
    Dim strCiu As String
    Dim strTip As String
    Dim strMon As String
    Dim strClavePdp As String
    Dim strClaveIns As String
    Dim strClaveBas As String
    Dim strFec1 As String
    Dim strFec2 As String

    'Aquí estan las variables para hacer los calculos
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
    ''' <summary>
    ''' Kept as String rather than Decimal, so any arithmetic on these values needs a conversion
    ''' first.
    ''' </summary>
    Dim strTabIva As String
    Dim strTiv As String
    Dim decPorIva As Decimal
    Dim decTem As Decimal
    Dim decSub As Decimal


    Dim DecTipCam As Decimal
    Dim decTotal As Decimal
    Dim decCanRec As Decimal
    Dim decUniRec As Decimal


    'Screadas para llenar datagrids
    Dim dr1 As DataRow
    Dim dr2 As DataRow
    Dim dr3 As DataRow
    Dim dr4 As DataRow
    Dim dr5 As DataRow

    ''' <summary>
    ''' String filter parts; RowFilter expressions built from them must quote text values, and an
    ''' apostrophe inside a value ends the quoted text.
    ''' </summary>
    Dim strFilNombre As String
    Dim strFilTipo As String
    Dim strFilFecha As String
    Dim strFilFac As String
    Dim strFiltro As String

    'para filtrar DGrid1
    Dim strFechaIni As String
    Dim strFechaFin As String
    Dim strTipoMov As String
    Dim strClavePol As String
    Dim strClaveRec As String
    ''' <summary>
    ''' Date fields default to Date.MinValue until assigned, so a range built before a picker is
    ''' read starts at that minimum.
    ''' </summary>
    Dim datFecha1 As Date
    Dim datFecha2 As Date
    Dim strNomRec As String
    Dim strUnidRec As String

    Dim strNomIns As String
    Dim strUnidIns As String
    Dim strCveInsC As String
    Dim strFecha1 As String
    Dim strFecha2 As String
    Dim strCveAlm As String
    Dim decCanIns As Decimal
    Dim decUnitIns As Decimal
    Dim decCanBas As Decimal
    Dim decUnitBas As Decimal
    Dim decUnitRec As Decimal
    Dim decCanA As Decimal
    Dim decPorDsp As Decimal
    Dim decFar As Decimal


    ''' <summary>
    ''' Text keys and messages that start as Nothing, so passing one unassigned into a query string
    ''' inserts nothing at that spot.
    ''' </summary>
    Dim strNumAlm As String
    Dim strStaReg As String
    Dim strCtaAlm As String
    Dim strMsg As String
    Dim strNomAlm As String
    Dim strAlo As String
    Dim strAld As String
    Dim strClave As String
    Dim strNomCliente As String
    Dim strFechag As String

    Dim strCveN As String
    Dim strDesN As String
    Dim strUniN As String
    Dim strClaveN As String
    ''' <summary>
    ''' More class-level counters that start at 0, like the ones above.
    ''' </summary>
    Dim intTip As Integer
    Dim intAlm As Integer
    Dim intMaxAlm As Integer

    ''' <summary>
    ''' Decimal working values that start at 0D; a product such as decCanN times decUniN also gives
    ''' 0 until both are set.
    ''' </summary>
    Dim decCanN As Decimal
    Dim decUniN As Decimal
    Dim decExtN As Decimal
    Dim intAut As Integer
    Dim intJ As Integer

End Class
End Namespace
