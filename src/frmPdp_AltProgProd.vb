' Declares the field set of a Windows Forms form in namespace NormeZa: the controls it shows, a
' bank of SqlConnection objects, and ADO.NET working objects grouped by a shared name suffix. Each
' group gathers a SqlCommand, SqlDataReader, SqlDataAdapter and DataSet, and often a DataView,
' DataTable and SQL text string. This keeps a query's text, its execution and its results under
' one suffix such as Ref, Cve or Cdx. Decimal, Boolean, String and Integer scalars follow as
' working state that every member of the class can read and overwrite. Every field starts at its
' type's default until assigned: Nothing for objects, arrays and strings, zero for numbers and
' False for flags.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.Data
Imports System.Data.SqlClient
Imports ControlTextBoxString
Imports ControlTextBoxDecimal
Imports ControlTextBoxEntero
Namespace NormeZa
Partial Public Class frmPdp_AltProgProd
    Inherits System.Windows.Forms.Form

#Region " Declaraciones "

    ''' <summary>
    ''' Components added to this container are disposed when the container itself is disposed.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Friend WithEvents fields can bind handlers through Handles clauses. Assigning a new instance
    ''' to such a field detaches those handlers from the old object and attaches them to the new
    ''' one. An ErrorProvider keeps its icon and message beside a control until that control's error
    ''' text is cleared.
    ''' </summary>
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    ''' <summary>
    ''' Value is a full DateTime that includes the time of day; its Date property gives the day
    ''' alone.
    ''' </summary>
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
    Friend WithEvents btnGrabar As System.Windows.Forms.Button
    ''' <summary>
    ''' Declared with the clase_TextBoxString type from the imported ControlTextBoxString namespace
    ''' rather than with System.Windows.Forms.TextBox.
    ''' </summary>
    Friend WithEvents txtFac As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The legacy DataGrid takes its columns from the DataGridTableStyle whose MappingName matches
    ''' the bound table's name. If no style matches, the grid falls back to default columns.
    ''' </summary>
    Friend WithEvents grdCdx As System.Windows.Forms.DataGrid
    Friend WithEvents cmnuIns As System.Windows.Forms.ContextMenu
    Friend WithEvents btnLimpiar As System.Windows.Forms.Button
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents lblNomMes As System.Windows.Forms.Label
    Friend WithEvents lblImporteTexto As System.Windows.Forms.Label
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    ''' <summary>
    ''' Insumo through Iva form one set of seven column styles. Each style shows a field only when
    ''' its MappingName equals a column name of the bound table.
    ''' </summary>
    Friend WithEvents Insumo As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Desc As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Can As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Unid As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Unit As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Ext As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Iva As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents txtTca As System.Windows.Forms.TextBox
    ''' <summary>
    ''' A ToolBarButton raises no Click event of its own. Presses reach code through the owning
    ''' ToolBar's ButtonClick event, whose arguments identify the button.
    ''' </summary>
    Friend WithEvents ConProgProd As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' A second set of seven column styles mirrors the first, each name carrying an O suffix.
    ''' </summary>
    Friend WithEvents InsO As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DesO As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CanO As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents UniO As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents UnitO As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ExtO As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents IvaO As DataGridTextBoxColumnNoActiveCell
    ''' <summary>
    ''' Uses the clase_TextBoxEntero type from the imported ControlTextBoxEntero namespace rather
    ''' than a plain TextBox.
    ''' </summary>
    Friend WithEvents txtTabIva As ControlTextBoxEntero.clase_TextBoxEntero
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblIva As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents chkIva As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' RadioButtons that share a parent container clear each other automatically when one is
    ''' checked.
    ''' </summary>
    Friend WithEvents radD As System.Windows.Forms.RadioButton
    Friend WithEvents radP As System.Windows.Forms.RadioButton
    Friend WithEvents fraMon As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents mnuConAgr As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Controls that take images from an ImageList refer to them by index, so reordering the list's
    ''' images changes which picture each control shows.
    ''' </summary>
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Private claExhibeLogo As claseExhibeLogo

    ''' <summary>
    ''' Fifteen connections are declared in this block, plus one more further down. A SqlConnection
    ''' carries only one open SqlDataReader at a time unless multiple active result sets are
    ''' enabled. Readers that must stay open together therefore need distinct connections, and each
    ''' reader has to be closed before its connection runs another command.
    ''' </summary>
    Private cnnBDOpe As SqlConnection
    Private cnnBDOpeCve As SqlConnection
    Private cnnBDRef As SqlConnection
    Private cnnBDOpeMov As SqlConnection
    Private cnnBDOpeMpp As SqlConnection
    Private cnnBDOpeIni As SqlConnection
    Private cnnBDOpeCli As SqlConnection
    Private cnnBDOpeCiu As SqlConnection
    Private cnnBDOpeRec As SqlConnection
    Private cnnBDOpeDoc As SqlConnection
    Private cnnBDOpeCdx As SqlConnection
    Private cnnBDOpeCdx3 As SqlConnection
    Private cnnBDOpeCdxIns As SqlConnection
    Private cnnBDOpePorIva As SqlConnection
    Private cnnBDOpefolio As SqlConnection
    Private claImpTxt As claseImporteAtexto
    Private claCtoRec As claseCostoReceta
    Private claCtoBas As claseCostoBasico

    ''' <summary>
    ''' ExecuteReader on a command needs its connection already open. An adapter's Fill opens and
    ''' closes the connection itself when it finds it closed, and leaves it open when it was already
    ''' open.
    ''' </summary>
    Private dapConc As SqlDataAdapter
    Private cmdConc As SqlCommand
    Private darConc As SqlDataReader
    Private dasConc As DataSet
    Private strConc As String

    Private dapRef As SqlDataAdapter
    Private cmdRef As SqlCommand
    Private darRef As SqlDataReader
    Private dasRef As DataSet
    ''' <summary>
    ''' A DataView filters and sorts the rows of its DataTable without copying them. Edits made
    ''' through the view land in the table, and RowFilter uses DataTable expression syntax, not SQL.
    ''' </summary>
    Private davRef As DataView
    Private datRef As DataTable
    Private strRefX As String

    Private dapCve As SqlDataAdapter
    Private cmdCve As SqlCommand
    Private darCve As SqlDataReader
    Private dasCve As DataSet
    Private davCve As DataView
    Private datCve As DataTable
    Private strCve As String

    Private cmdMov As SqlCommand
    Private darMov As SqlDataReader
    Private dasMov As DataSet
    Private dapMov As SqlDataAdapter
    Private strMov As String
    Private davMov As DataView
    Private datMov As DataTable

    Private dapProveedores As SqlDataAdapter
    Private cmdProveedores As SqlCommand
    Private darProveedores As SqlDataReader
    Private dasProveedores As DataSet
    Private strProveedores As String

    Private dapCiudades As SqlDataAdapter
    Private darCiudades As SqlDataReader
    Private cmdCiudades As SqlCommand
    Private strCiudades As String

    Private cmdIni As SqlCommand
    Private darIni As SqlDataReader
    Private dasIni As DataSet
    Private dapIni As SqlDataAdapter
    Private strIni As String
    Private davIni As DataView
    Private datIni As DataTable

    Private dapIns As SqlDataAdapter
    Private cmdIns As SqlCommand
    Private darIns As SqlDataReader
    Private dasIns As DataSet
    Private strIns As String

    Private dapRec As SqlDataAdapter
    Private cmdRec As SqlCommand
    Private darRec As SqlDataReader
    Private dasRec As DataSet
    Private strRec As String

    ''' <summary>
    ''' The Cdx, Cdx2, Cdx3, Cdx4 and CdxIns groups each hold their own adapter, DataSet, view,
    ''' command and reader. Results kept in one group therefore survive while another group is
    ''' refilled.
    ''' </summary>
    Private davCdx As DataView
    Private dapCdx As SqlDataAdapter
    Private dasCdx As DataSet
    Private datCdx As DataTable
    Private strCdx As String
    Private cmdCdx As SqlCommand
    Private darCdx As SqlDataReader

    Private dapBas As SqlDataAdapter
    Private dasBas As DataSet
    Private cmdBas As SqlCommand
    Private darBas As SqlDataReader
    Private strBas As String
    Private davBas As DataView
    Private datBas As DataTable

    Private davMpp As DataView
    Private dapMpp As SqlDataAdapter
    Private dasMpp As DataSet
    Private datMpp As DataTable
    Private strMpp As String
    Private cmdMpp As SqlCommand
    Private darMpp As SqlDataReader

    Private davCdx2 As DataView
    Private dapCdx2 As SqlDataAdapter
    Private dasCdx2 As DataSet
    Private datCdx2 As DataTable
    Private strCdx2 As String
    Private cmdCdx2 As SqlCommand
    Private darCdx2 As SqlDataReader

    Private davCdx3 As DataView
    Private dapCdx3 As SqlDataAdapter
    Private dasCdx3 As DataSet
    Private datCdx3 As DataTable
    Private strCdx3 As String
    Private cmdCdx3 As SqlCommand
    Private darCdx3 As SqlDataReader

    Private davCdx4 As DataView
    Private dapCdx4 As SqlDataAdapter
    Private dasCdx4 As DataSet
    Private datCdx4 As DataTable
    Private strCdx4 As String
    Private cmdCdx4 As SqlCommand
    Private darCdx4 As SqlDataReader

    Private davCdxIns As DataView
    Private dapCdxIns As SqlDataAdapter
    Private dasCdxIns As DataSet
    Private datCdxIns As DataTable
    Private strCdxIns As String
    Private cmdCdxIns As SqlCommand
    Private darCdxIns As SqlDataReader


    Private dapOpe As SqlDataAdapter
    Private cmdOpe As SqlCommand
    Private darOpe As SqlDataReader
    Private dasOpe As DataSet
    Private strOpe As String

    Private dapDoc As SqlDataAdapter
    Private cmdDoc As SqlCommand
    Private darDoc As SqlDataReader
    Private dasDoc As DataSet
    Private strDoc As String

    Private dapCompras As SqlDataAdapter
    Private cmdCompras As SqlCommand
    Private darCompras As SqlDataReader
    Private dasCompras As DataSet
    Private strCompras As String

    Private strDatos As String
    Private cmdDatos As SqlCommand

    Private cmdIva As SqlCommand
    Private darIva As SqlDataReader
    Private dasIva As DataSet
    Private dapIva As SqlDataAdapter
    Private strIva As String

    Private cmdPorIva As SqlCommand
    Private darPorIva As SqlDataReader
    Private dasPorIva As DataSet
    Private dapPorIva As SqlDataAdapter
    Private strPorIva As String


    Private dapGpo As SqlDataAdapter
    Private cmdGpo As SqlCommand
    Private darGpo As SqlDataReader
    Private dasGpo As DataSet
    Private strGpo As String

    ''' <summary>
    ''' A DataRow stays tied to the table that created it. Adding it to another table throws an
    ''' ArgumentException, so copying a row means going through ImportRow or its ItemArray.
    ''' </summary>
    Private dr1 As System.Data.DataRow
    Private dr2 As System.Data.DataRow
    Private dr3 As System.Data.DataRow
    Private dr4 As System.Data.DataRow

    ''' <summary>
    ''' These flags start False, so any check that runs before a flag is set sees False.
    ''' </summary>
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

    Private intMensaje As Integer
    ''' <summary>
    ''' Declared As Object, so a stored value keeps its runtime type and needs a cast before typed
    ''' use.
    ''' </summary>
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
    Private strClaveRec As String
    Private strCtaCli As String
    Private strNomCli As String
    Private strNomCli2 As String
    Private strCtaCli2 As String
    Private lblRecAnt As String
    ''' <summary>
    ''' Declared without bounds, so the array is Nothing until ReDim or an assignment creates it.
    ''' Indexing it before then throws a NullReferenceException.
    ''' </summary>
    Private MsgErr() As String
    Private strZfac As String

    ''' <summary>
    ''' Like MsgErr, this array is Nothing until it is created. Creating it makes only the array
    ''' itself; each CheckBox slot stays Nothing until a control is assigned to it.
    ''' </summary>
    Private ctrlSel As CheckBox() ' Declaración del arreglo.

    Private intMax As Integer
    Private strMax As String
    ''' <summary>
    ''' Decimal keeps base-ten values exact, so sums and products held in these fields avoid binary
    ''' floating-point rounding. Dividing a Decimal by zero throws a DivideByZeroException instead
    ''' of returning infinity.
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
    Private strFechaG2 As String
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
    Private strPrm As String
    Private strCta As String
    Private strNom As String
    Private strRef As String
    Private strCon As String
    Private strAlmacen As String
    Private strDes As String
    Private strUni As String
    Private decDeb As Decimal
    Private decHab As Decimal
    Private decDebe As Decimal
    Private decHaber As Decimal
    Private decDif As Decimal
    Private decTipCam As Decimal
    Private strTxt As String
    Private intCon As Integer
    Private cnnBDCntCdx As SqlConnection
    Private strNomCta As String
    Private strCtaM123 As String
    Private strCtaContab As String
    Private strDesc As String
    Private strDescX As String
    Private strCtaContabAnt As String
    Private strCtaContabX As String
    Private strClavePol As String
    Private bolExisteNivInf As Boolean
    Private bolExisteCnt As Boolean
    Private bolExisteRegistro As Boolean
    Private strIncFolio As String
    Private cmdFolio As SqlCommand
    Private strFolio As String
    Private intFolio As Integer
    Private intFolioCheque As Integer
    Private strTipoMov As String
    Private intTipMov As Integer
    Private intAut As Integer
    Private intJ As Integer
    Private intK As Integer
    Private intA As Integer
    Private intMaxOpc As Integer

    ''' <summary>
    ''' Declared without bounds and Nothing until created. Each slot also stays Nothing until a
    ''' MenuItem is assigned to it.
    ''' </summary>
    Private ctrlMenu() As MenuItem ' Declaración del arreglo.

    Private decIni As Decimal
    Private decEnt As Decimal
    Private decSal As Decimal
    Private decCanInvFisicoInicial As Decimal
    Private decExi As Decimal
    Private strFiltro As String
    ''' <summary>
    ''' In VB.NET the trailing As clause applies to both names, so strFilTip and strFilAlm are both
    ''' String.
    ''' </summary>
    Private strFilTip, strFilAlm As String
    Private strFilIns As String
    Private decCtoRec As Decimal
    Private decPde As Decimal
    Private decCtoBas As Decimal
    Private decCtoMap As Decimal
    Private decCtoMao As Decimal
    Private decCtoEqu As Decimal
    Private decCtoDir As Decimal
    Private decManInt As Decimal
    Private decPmi As Decimal
    Private decUsoHer As Decimal
    Private decCtoInd As Decimal
    Private decCtoUni As Decimal
    Private decFr As Decimal
    Private strClaveBas As String

    ''' <summary>
    ''' OpenFile on this dialog returns a Stream that holds the chosen file open until the stream is
    ''' closed or disposed.
    ''' </summary>
    Private opfExplorador As OpenFileDialog
    Private stmRuta As System.IO.Stream
    ''' <summary>
    ''' The single trailing As String types all three names.
    ''' </summary>
    Private strPathDocs, strPathErr, strDirUti As String
    ''' <summary>
    ''' The declaration continues across the line break after the comma, and all eight names are
    ''' String.
    ''' </summary>
    Private strLinea, strPF, strMsg, strCveRef, strNomRef, strCveRefX, strCveRec,
            strCveAlm As String
    ''' <summary>
    ''' A Process object keeps its operating-system handle after the program it started exits.
    ''' HasExited and ExitCode stay readable until Close or Dispose releases that handle.
    ''' </summary>
    Private proLoc As Process
    Private intKont As Integer
    Private intAlt As Integer
    Private intCve As Integer
    Private bolExiste As Boolean
    Private claRegSeg As claseRegistraSeguridad
    Private decTot As Decimal
    Private proProc As Process
    Private strArch As String
#End Region

End Class
End Namespace
