' Declares the controls and the per-instance state of a Windows Forms form. The controls are group
' boxes, labels, text boxes, a date picker, buttons, context menus and a DataGrid with two sets of
' seven column styles. The state is pairs of a SQL command string and a SqlDataReader, Boolean
' flags, Decimal amounts, and account and name strings. None of these fields is Shared, so each
' open form instance keeps its own copy between event calls. No field has an initialiser, so each
' starts at its type default: Nothing for references, strings and Object, False for Booleans and 0
' for numbers.
Option Explicit On
Imports System.Windows.Forms
Imports System.Management
Imports Crystaldecisions.ReportSource
Imports Crystaldecisions.CrystalReports.Engine
Namespace NormeZa
Partial Public Class frmPdp_ManModProgProd
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Container for non-visual components; disposing an IContainer also disposes every component
    ''' that was added to it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' An ErrorProvider draws an error icon beside whichever control it is given an error string
    ''' for, and clears it when that string is set to empty.
    ''' </summary>
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' With WithEvents, any handler declared with a Handles clause for one of these fields follows
    ''' the field, so assigning a new control to it rebinds those handlers. Friend lets any code in
    ''' the same assembly reach the controls directly.
    ''' </summary>
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents dtpFec As System.Windows.Forms.DateTimePicker
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents btnBorrar As System.Windows.Forms.Button
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents lblUni As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents lblMon As System.Windows.Forms.Label
    Friend WithEvents txtCan As System.Windows.Forms.TextBox
    Friend WithEvents txtUni As System.Windows.Forms.TextBox
    Friend WithEvents lblTot As System.Windows.Forms.Label
    Friend WithEvents lblSub As System.Windows.Forms.Label
    Friend WithEvents lblPorIva As System.Windows.Forms.Label
    Friend WithEvents txtIva As System.Windows.Forms.TextBox
    ''' <summary>
    ''' ContextMenu and MenuItem are the older Windows Forms menu classes; a ContextMenu appears on
    ''' right-click only once it is assigned to a control's ContextMenu property.
    ''' </summary>
    Friend WithEvents cmnuAlm As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConAlm As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltAlm As System.Windows.Forms.MenuItem
    Friend WithEvents btnGrabar As System.Windows.Forms.Button
    Friend WithEvents cmnuIva As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConIva As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltIva As System.Windows.Forms.MenuItem
    Friend WithEvents txtFac As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents cmnuPrv As System.Windows.Forms.ContextMenu
    Friend WithEvents mncPrv As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltPrv As System.Windows.Forms.MenuItem
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' A DataGrid applies a DataGridTableStyle only when the style's MappingName matches the name
    ''' of the bound table; otherwise it falls back to default columns.
    ''' </summary>
    Friend WithEvents grdCdx As System.Windows.Forms.DataGrid
    Friend WithEvents cmnuIns As System.Windows.Forms.ContextMenu
    Friend WithEvents btnLimpiar As System.Windows.Forms.Button
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents lblNomMes As System.Windows.Forms.Label
    Friend WithEvents cmnuCom As System.Windows.Forms.ContextMenu
    Friend WithEvents lblImporteTexto As System.Windows.Forms.Label
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    ''' <summary>
    ''' First set of seven column styles, running from Insumo to Iva, all of the same custom column
    ''' type.
    ''' </summary>
    Friend WithEvents Insumo As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Desc As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Can As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Unid As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Unit As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Ext As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Iva As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents txtTca As System.Windows.Forms.TextBox
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuConOrdCom As System.Windows.Forms.MenuItem
    Friend WithEvents mnuModOrdCom As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Second set of seven column styles whose names parallel the first set with an O suffix, in
    ''' the same order.
    ''' </summary>
    Friend WithEvents InsO As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DesO As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CanO As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents UniO As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents UnitO As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ExtO As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents IvaO As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents txtTabIva As ControlTextBoxEntero.clase_TextBoxEntero

    ''' <summary>
    ''' Each query below uses a String for the command text and a SqlDataReader for its results. A
    ''' SqlDataReader is forward-only and keeps its connection busy until it is closed. Without
    ''' Multiple Active Result Sets, a connection allows only one open reader at a time.
    ''' </summary>
    Private darConc As SqlClient.SqlDataReader    'Para llenar el data reader
    Private strConc As String                     'Para escribir el store-procedure
    ''para el catalogo de insumos
    Private strInsC As String                           'String para comando sql (insumos)
    Private darInsC As SqlClient.SqlDataReader   ' para datareader 
    ''
    ' para el analisis de movimientos
    Private darMov As SqlClient.SqlDataReader   ' para datareader 
    Private strMov As String
    ''
    Private darProveedores As SqlClient.SqlDataReader   ' para datareader 
    Private strProveedores As String
    Private darCiudades As SqlClient.SqlDataReader    'Para llenar el data reader
    Private strCiudades As String
    'Para inicializacion de inventarios
    Private darIni As SqlClient.SqlDataReader   ' para datareader 
    Private strIni As String
    ''
    Private darIns As SqlClient.SqlDataReader    'Para llenar el data reader
    Private strIns As String                     'Para escribir el store-procedure
    Private darRec As SqlClient.SqlDataReader    'Para llenar el data reader
    Private strRec As String                     'Para escribir el store-procedure
    Private darPdp As SqlClient.SqlDataReader    'Para llenar el data reader
    Private strPdp As String                     'Para escribir el store-procedure
    Private strCdx As String
    Private darCdx As SqlClient.SqlDataReader
    'para el GRID 2 PARA INSUMOS
    Private strCdx2 As String
    Private darCdx2 As SqlClient.SqlDataReader
    'PARA EL GRID 3
    Private strCdx3 As String
    Private darCdx3 As SqlClient.SqlDataReader
    'para carrousel de insumos
    Private strCdxIns As String
    Private darCdxIns As SqlClient.SqlDataReader
    ''para busqueda de orden compra destino
    Private darOpe As SqlClient.SqlDataReader
    Private strOpe As String
    Private darDoc As SqlClient.SqlDataReader    'Para llenar el data reader
    Private strDoc As String                     'Para escribir el store-procedure
    ''para la orden de compra destino
    Private darCompras As SqlClient.SqlDataReader
    Private strCompras As String
    Private strDatos As String
    Private darIva As SqlClient.SqlDataReader
    Private strIva As String
    Private darPorIva As SqlClient.SqlDataReader
    Private strPorIva As String
    ''PARA VERIFICAR EXISTENCIA DE GRUPOS
    Private darGpo As SqlClient.SqlDataReader
    Private strGpo As String
    'Variables para guardar informacion para los movimientos
    Private dr1, dr2, dr3, dr4 As DataRow
    'Variables globales------------------------
    Private bolExisteDoc As Boolean
    Private bolNuevoCdx As Boolean
    Private bolExisteGpo As Boolean
    Private bolExisteConc As Boolean
    Private bolExisteRec As Boolean
    Private bolExisteCli As Boolean
    Private bolError As Boolean
    Private bolExisteAlm As Boolean
    Private bolExisteIva As Boolean
    Private bolExistePrv As Boolean
    Private bolExisteIns As Boolean
    Private bolExisteCiu As Boolean
    Private bolExistePdp As Boolean

    ''' <summary>
    ''' Integer is 32-bit, so values range from -2,147,483,648 to 2,147,483,647. VB checks integer
    ''' overflow by default, so exceeding that range throws OverflowException.
    ''' </summary>
    Private intMensaje As Integer
    ''' <summary>
    ''' Typed as Object, so it can hold a value of any type; it starts as Nothing.
    ''' </summary>
    Private Respuesta As Object
    Private intI As Integer
    Private intReg As Integer
    Private intDoc As Integer

    Private strGrupo As String
    Private strTemporal As String
    '
    Private strCiu As String
    Private strTip As String
    Private strMon As String
    Private strClave As String
    Private strClaveIns As String
    Private strClaveRec As String
    Private strClavePdp As String

    Private strCtaCli As String
    Private strNomCli As String
    Private strNomCli2 As String
    Private strCtaCli2 As String
    ''' <summary>
    ''' A String, not a Label control, despite the lbl prefix.
    ''' </summary>
    Private lblRecAnt As String

    ''' <summary>
    ''' Decimal stores base-10 digits, so amounts such as 0.1 + 0.2 add to exactly 0.3, whereas
    ''' Double gives 0.30000000000000004. This keeps sums of money-like values free of binary
    ''' rounding drift.
    ''' </summary>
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
    Private strFechaG As String
    Private strClaveConc As String
    Private decPorIva As Decimal
    Private decTem As Decimal
    Private decIvaIns As Decimal

    Private strCtaAlm As String
    Private strCtaIva As String
    Private strCtaPrv As String
    Private strCtaPrv2 As String
    Private strNomAlm As String
    Private strNomIva As String
    Private strNomPrv As String
    Private strNomPrv2 As String

    Private strPrm, strCta, strNom, strRef, strCon As String
    Private strAlmacen, strDes, strUni As String
    ''' <summary>
    ''' decDeb, decHab, decDebe and decHaber share the first As Decimal, and decDif has its own; all
    ''' five are Decimal and start at 0.
    ''' </summary>
    Private decDeb, decHab, decDebe, decHaber As Decimal, decDif As Decimal
    Private decTipCam As Decimal
    'Variables globales para la contabilidad---------
    Private strNomCta As String
    Private strCtaM123 As String
    Private strCtaContab As String
    Private strDesc As String
    Private strDescX As String
    ''' <summary>
    ''' The single As String covers all three names.
    ''' </summary>
    Private strCtaContabAnt, strCtaContabX, strClavePol As String
    Private bolExisteNivInf, bolExisteCnt As Boolean
    Private bolExisteRegistro As Boolean
    'variables para foleo automático
    Private strFolio As String
    ''' <summary>
    ''' Integer counters, so a value past 2,147,483,647 raises OverflowException instead of
    ''' wrapping.
    ''' </summary>
    Private intFolio As Integer
    Private intFolioCheque As Integer
    'para mov. bancarios
    ''para menu de opciones
    Private intAut As Integer
    Private intJ As Integer
    'para reporte de movimientos
    Private decIni, decEnt, decSal, decCanInvFisicoInicial, decExi As Decimal
    'para analisis de movimientos
    Private strFiltro As String, strFilTip As String, strFilAlm As String, strFilIns As String
End Class
End Namespace
