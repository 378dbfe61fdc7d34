' Declares the on-screen controls and the working state of a Windows Forms form in the NormeZa
' namespace. Because the class is Partial, these declarations merge at compile time with the
' class's other parts. Controls are declared WithEvents, so handlers with Handles clauses can
' attach to them. Below the controls sit form-level fields that every member of the form can see:
' SqlDataReader fields, each paired by name with a String field, plus Boolean flags, integer
' counters and Decimal accumulators. Each field starts at its type's default value.
Imports System.Data.SqlClient


Namespace NormeZa
Partial Public Class frmPdp_ManRegCdx
    Inherits System.Windows.Forms.Form
#Region " Código generado por el Diseñador de Windows Forms "
    ''' <summary>
    ''' Holds Nothing until something assigns it, so any code that disposes it must check for
    ''' Nothing first.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Shows an icon and message beside whichever control SetError is called on; one provider
    ''' serves every control on the form.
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
    ''' A classic ContextMenu appears only after it is assigned to a control's ContextMenu property,
    ''' and its MenuItem entries raise Click through the WithEvents fields below.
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
    ''' Each DataGrid column style binds through its MappingName to a column of the grid's data
    ''' source, so renaming a source column needs the matching MappingName changed too.
    ''' </summary>
    Friend WithEvents Insumo As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nombre As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cantidad As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Unidad As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Unitario As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Extension As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents cmnuIns As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConIns As System.Windows.Forms.MenuItem
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents TablaIva As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents lblNomMes As System.Windows.Forms.Label
    Friend WithEvents cmnuCom As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConCom As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' These three are declared as Label, so they display text and accept no typed input despite
    ''' their prefixes.
    ''' </summary>
    Friend WithEvents txtPrv As System.Windows.Forms.Label
    Friend WithEvents dtpFec As System.Windows.Forms.Label
    Friend WithEvents txtIva As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents grdDoc As System.Windows.Forms.DataGrid
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    ''' <summary>
    ''' The Value of each DateTimePicker is a Date that includes a time part, so comparing two
    ''' pickers compares time as well as day.
    ''' </summary>
    Friend WithEvents dtpFechaIni As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFechaFin As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label17 As System.Windows.Forms.Label
    ''' <summary>
    ''' A table style takes effect only when its MappingName equals the name of the table the grid
    ''' is bound to; otherwise the grid shows default columns.
    ''' </summary>
    Friend WithEvents DataGridTableStyle2 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Fecha As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Factura As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Numero As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NombreProveedor As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Subtotal As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Iva As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Total As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtFactura As System.Windows.Forms.TextBox
    ''' <summary>
    ''' A second column set repeats each name of the first set with an X suffix, except that
    ''' NombreClienteX stands where the first set has NombreProveedor. The twins are separate
    ''' objects, so a width or format change on one column does not carry over to its twin.
    ''' </summary>
    Friend WithEvents FechaX As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FacturaX As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NumeroX As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NombreClienteX As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents SubTotalX As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents IvaX As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents TotalX As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents InsumoX As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NombreX As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CantidadX As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents UnidadX As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents UnitarioX As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ExtensionX As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents TablaIvaX As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    ''' <summary>
    ''' Setting Value outside the range from Minimum to Maximum throws ArgumentOutOfRangeException,
    ''' so any count used to drive the bar must be clamped or must match Maximum.
    ''' </summary>
    Friend WithEvents PBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents grdInsC As System.Windows.Forms.DataGrid
    Friend WithEvents Fec As NormeZa.DataGridTextBoxColumnNoActiveCell

    ' Conexiones a BDs
    Private strSum As String

    Private strFec As String
    ''' <summary>
    ''' A SqlDataReader reads forward only and keeps its connection busy until it is closed. Unless
    ''' multiple active result sets are enabled, each reader here must be closed before another
    ''' command runs on the same connection.
    ''' </summary>
    Private darIns As SqlDataReader
    Private strIns As String
    Private strCdx As String
    Private darCdx As SqlDataReader

    Private strCdxN As String
    Private darCdxN As SqlDataReader

    Private strInsRec As String
    Private darInsRec As SqlDataReader

    Private strInsBas As String
    Private darInsBas As SqlDataReader

    Private strInsC As String
    Private darInsC As SqlDataReader

    Private strInsCua As String
    Private darInsCua As SqlDataReader

    Private strCdxDoc As String
    Private darCdxDoc As SqlDataReader
    Private strCdxIns As String
    Private darCdxIns As SqlDataReader
    Private darAlm As SqlDataReader
    Private strAlm As String

    Private strDoc As String
    Private darDoc As SqlDataReader

    Private strCdxR As String
    Private darCdxR As SqlDataReader

    Private strBas As String
    Private darBas As SqlDataReader
    Private darCompras As SqlDataReader
    Private strCompras As String

    Private strDatos As String
    Private darIva As SqlDataReader
    Private strIva As String

    Private darPorIva As SqlDataReader
    Private strPorIva As String

    Private darProveedores As SqlDataReader
    Private strProveedores As String

    Private darSel As SqlDataReader
    Private strSel As String

    Private darGpo As SqlDataReader
    Private strGpo As String


    ''' <summary>
    ''' All flags start False, so any test on them before assignment takes the False branch.
    ''' </summary>
    Private bolExisteDoc As Boolean, bolNuevoCdx As Boolean, bolError As Boolean
    Private bolExisteAlm As Boolean, bolExisteIva As Boolean, bolExistePrv As Boolean, bolExisteIns As Boolean, bolExisteCiu As Boolean
    ''' <summary>
    ''' Respuesta is typed Object, so whatever is stored in it is late-bound. The integer counters
    ''' start at 0.
    ''' </summary>
    Private intMensaje As Integer, Respuesta As Object, intI As Integer, intK As Integer, intKB As Integer, intR As Integer, intReg As Integer, intDoc As Integer
    Private strGrupo As String, strTemporal As String, strCiu As String, strTip As String, strMon As String, strClavePdp As String, strClaveIns As String, strClaveBas As String, strFec1 As String, strFec2 As String
    Private strFolio As String
    Private intFolio As Integer
    Private intFolioCheque As Integer
    ''' <summary>
    ''' Decimal keeps exact base-10 arithmetic, so sums such as decTotSub plus decTotIva carry no
    ''' binary rounding. For example, 0.1 added ten times gives exactly 1.0.
    ''' </summary>
    Private decIva As Decimal
    Private decPiv As Decimal
    Private decTca As Decimal
    Private decCan As Decimal
    Private decUni As Decimal
    Private decExt As Decimal
    ''' <summary>
    ''' These running totals are form fields rather than locals, so they keep their values between
    ''' calls and need resetting to 0 before a new accumulation.
    ''' </summary>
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
    Private decCanRec As Decimal, decUniRec As Decimal
    ''' <summary>
    ''' In VB.NET a single As clause applies to every name before it, so all five of dr1 to dr5 are
    ''' DataRow and start as Nothing.
    ''' </summary>
    Private dr1, dr2, dr3, dr4, dr5 As DataRow
    Private strFilNombre As String, strFilTipo As String, strFilFecha As String, strFilFac As String, strFiltro As String
    ''' <summary>
    ''' The Date fields datFecha1 and datFecha2 default to Date.MinValue, midnight on 1 January of
    ''' year 1, until assigned; the String fields alongside them start as Nothing.
    ''' </summary>
    Private strNumAlm As String, strNomAlm As String, strFechaIni As String, strFechaFin As String, strTipoMov As String, strClavePol As String, strClaveRec As String, strFecha1 As String, strFecha2 As String, datFecha1 As Date, datFecha2 As Date
    Private strNomRec As String, strUnidRec As String, strNomIns As String, strUnidIns As String, strCveInsC As String
    Private strMsg As String, strCtaAlm As String, decCanIns As Decimal, decUnitIns As Decimal, decCanBas As Decimal, decUnitBas As Decimal, decUnitRec As Decimal, decCanA As Decimal, decPorDsp As Decimal, decFar As Decimal
    Private intAut As Integer
    Private intJ As Integer
    Private strAlo As String
    Private strAld As String
    Private strClave As String
    Private strNomCliente As String
    ''' <summary>
    ''' The R-suffixed fields mix String and Decimal values on one declaration line; each name
    ''' carries its own As clause, so the types do not spread the way they do for dr1 to dr5.
    ''' </summary>
    Private strInsR As String, strDesR As String, strUcoR As String, strTivR As String, strFechaG As String, decCanR As Decimal, decUniR As Decimal, decExtR As Decimal, decIvaR As Decimal
    ''' <summary>
    ''' Like the R group above, the N-suffixed fields hold one record's values between steps and
    ''' keep them after use, so stale values remain visible until overwritten.
    ''' </summary>
    Private strCveN As String, strDesN As String, strUniN As String, strClaveN As String, strStaReg As String, decCanN As Decimal, decUniN As Decimal, decExtN As Decimal
    ''' <summary>
    ''' intTip starts at 0 like every Integer field here.
    ''' </summary>
    Private intTip As Integer
#End Region

End Class
End Namespace
