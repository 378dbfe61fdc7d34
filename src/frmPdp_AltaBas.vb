' Holds the state of a Windows Forms form with designer-style construction and disposal, several
' SqlConnection objects, and per-entity sets of data access objects, flags and controls. Every
' field is form-level, so any member of this partial class reads and changes the same connections,
' datasets, flags and controls. The SQL objects come in matching groups of adapter, command,
' reader, dataset and query string, one group for each suffix such as Ins, Bas, Gpo, Iva, Sel and
' Cdx. The controls are declared WithEvents, so handlers with Handles clauses attach as each
' control field is assigned.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine

Namespace NormeZa
Partial Public Class frmPdp_AltaBas
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "
    ''' <summary>
    ''' The base form is built first, then InitializeComponent creates the controls. Logic that
    ''' touches the WithEvents control fields has to run after that call, because those fields are
    ''' Nothing until then.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Container for the designer components that need disposal. It can be Nothing when none were
    ''' added, which is why Dispose checks it first.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Managed components are released only when disposing is True. On the finalizer path, where
    ''' disposing is False, only the base form's Dispose runs, and the base Dispose is called last
    ''' in both cases.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

#End Region

#Region "VARIABLES"

    Dim claExhibeLogo As New claseExhibeLogo

    'variables de conexion
    Dim cnnBDOpe, cnnBDOpeBas, cnnBDOpeCdx, cnnBDOpeGpo, cnnBDOpeSel, cnnBDOpeIva As New SqlConnection

    ''' <summary>
    ''' Each query group follows the same layout. The reader is declared without New and stays
    ''' Nothing until a command executes. A SqlConnection allows only one open DataReader at a time
    ''' by default, so a reader must be closed before its connection runs another command.
    ''' </summary>
    Dim dapIns As New SqlDataAdapter
    Dim cmdIns As New SqlCommand
    Dim darIns As SqlDataReader
    Dim dasIns As New DataSet
    Dim strIns As String

    Dim dapBas As New SqlDataAdapter
    Dim cmdBas As New SqlCommand
    Dim darBas As SqlDataReader
    Dim dasBas As New DataSet
    Dim strBas As String

    Dim dapOpeBas As New SqlDataAdapter
    Dim cmdOpeBas As New SqlCommand
    Dim darOpeBas As SqlDataReader
    Dim dasOpeBas As New DataSet
    Dim strOpeBas As String

    Dim dapGpo As New SqlDataAdapter
    Dim cmdGpo As New SqlCommand
    Dim darGpo As SqlDataReader
    Dim dasGpo As New DataSet
    Dim strGpo As String

    Dim dapIva As New SqlDataAdapter
    Dim cmdIva As New SqlCommand
    Dim darIva As SqlDataReader
    Dim dasIva As New DataSet
    Dim strIva As String

    ''' <summary>
    ''' The Sel group adds a DataTable and a DataView. The view can filter and sort the table's rows
    ''' for display without building a second table.
    ''' </summary>
    Dim dapSel As New SqlDataAdapter
    Dim cmdSel As New SqlCommand
    Dim darSel As SqlDataReader
    Dim dasSel As New DataSet
    Dim datSel As New DataTable
    Dim davSel As New DataView
    Dim strSel As String

    ''' <summary>
    ''' The Cdx group has the same shape as Sel, with its own view, table and dataset, so the two
    ''' result sets never share rows.
    ''' </summary>
    Dim davCdx As New DataView
    Dim dapCdx As New SqlDataAdapter
    Dim dasCdx As New DataSet
    Dim datCdx As New DataTable
    Dim strCdx As String
    Dim cmdCdx As New SqlCommand
    Dim darCdx As SqlDataReader

    Dim strDatos As String
    Dim cmdDatos As New SqlCommand
    ''' <summary>
    ''' dr1 and dr2 have no New, so each stays Nothing until a row is assigned to it.
    ''' </summary>
    Dim dr1, dr2 As DataRow

    Dim imgImagen As Image
    Dim byteImagen As Byte

    ''' <summary>
    ''' These existence flags start as False because they have no initializer. Each stays False
    ''' until code sets it for its entity.
    ''' </summary>
    Dim bolExisteIns As Boolean
    Dim bolExisteBas As Boolean
    Dim bolExisteGpo As Boolean
    Dim bolExisteIva As Boolean

    Dim bolNuevoCdx As Boolean
    Dim intMensaje As Integer
    Dim Respuesta As Object
    Dim bolError As Boolean
    Dim strTemporal As String
    Dim strFechaG As String
    Dim strClaveBas As String
    Dim strClaveIns As String
    ''' <summary>
    ''' In VB a bound of 10 gives 11 elements, indices 0 through 10.
    ''' </summary>
    Dim MsgErr(10) As String
    ''' <summary>
    ''' All three names are typed Integer and start at 0, because a single As clause applies to
    ''' every name in the list.
    ''' </summary>
    Dim intI, intJ, intReg As Integer
    Dim strPF, strImg, strPoe As String
    ''' <summary>
    ''' All six are Decimal and start at 0D. Decimal keeps exact fractional values such as 0.1,
    ''' which Double cannot.
    ''' </summary>
    Dim decPco, decPan, decFco, decTot, decExt, decFr As Decimal

    ''' <summary>
    ''' With a bound of 10 this array has slots 0 to 10, eleven in all, while the form declares ten
    ''' CheckBox fields, CheckBox1 to CheckBox10. intMax holds the same 10 as an Integer, and strMax
    ''' holds it zero-padded to three characters as "010".
    ''' </summary>
    Dim ctrlSel(10) As CheckBox
    Dim intMax As Integer = 10
    Dim strMax As String = "010"
    Dim proProc As New Process
    Dim strInsA As String
    Dim strBasA As String
    Dim intAut As Integer

    ''' <summary>
    ''' ctrlMenu(5) has slots 0 to 5, six in all, against intMaxOpc = 5.
    ''' </summary>
    Private intMaxOpc As Integer = 5
    Private ctrlMenu(5) As MenuItem

    Dim claRegSeg As New claseRegistraSeguridad
    Dim strTip2 As String = "Tip.Dat"
    Dim strTipDat As String = "01"

    ''' <summary>
    ''' Mid(CurDir(), 1, 2) takes the first two characters of the current directory. For example,
    ''' "C:\App\Bin" gives "C:", so the path becomes "C:\SierraDocs". The field initializer runs
    ''' when the form instance is created, so later changes to the current directory do not affect
    ''' it.
    ''' </summary>
    Dim strPathDocs As String = Mid(CurDir(), 1, 2) + "\SierraDocs"
    Dim RegCarpeta As CARPETA

    Dim intSel As Integer
    Dim strLinea As String

#End Region
    ''' <summary>
    ''' Assigning any of these WithEvents fields attaches the handlers declared with Handles for
    ''' that control. Replacing the field moves those handlers to the new control.
    ''' </summary>
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents txtDes As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents txtGpo As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox10 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox9 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox8 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox7 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents fraSel As System.Windows.Forms.GroupBox
    Friend WithEvents lblGpo As System.Windows.Forms.Label
    ''' <summary>
    ''' grdSel and grdCdx are classic DataGrid controls, whose columns come from DataGridTableStyle
    ''' objects rather than from the grid itself.
    ''' </summary>
    Friend WithEvents grdSel As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Cve As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Desc As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents cmnuConGpo As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuGpo As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuIns As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConIns As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltGpo As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSel As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuAltSel As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuIva As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConIva As System.Windows.Forms.MenuItem
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtUni As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents txtPrep As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents grdCdx As System.Windows.Forms.DataGrid
    Friend WithEvents txtTipIns As System.Windows.Forms.TextBox
    Friend WithEvents lblIns As System.Windows.Forms.Label
    Friend WithEvents lblUni As System.Windows.Forms.Label
    Friend WithEvents txtIns As System.Windows.Forms.TextBox
    Friend WithEvents txtBas As System.Windows.Forms.TextBox
    Friend WithEvents txtTipBas As System.Windows.Forms.TextBox
    Friend WithEvents cmbBas As System.Windows.Forms.ComboBox
    Friend WithEvents picBas As System.Windows.Forms.PictureBox
    Friend WithEvents DataGridTableStyle2 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents btnBorrar As System.Windows.Forms.Button
    Friend WithEvents btnGrabar As System.Windows.Forms.Button
    Friend WithEvents Insumo As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Descripcion As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Volumen As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Unidad As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents txtVol As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblTot As System.Windows.Forms.Label
    Friend WithEvents PrecioAnalisis As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents cmnuBas As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConBas As System.Windows.Forms.MenuItem
    Friend WithEvents btnLimpiar As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblPan As System.Windows.Forms.Label
    Friend WithEvents Extension As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltInsMp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltInsMo As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltInsEq As System.Windows.Forms.MenuItem
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtFr As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lblFr As System.Windows.Forms.Label
    Friend WithEvents mnuAsigBas As System.Windows.Forms.MenuItem
    Friend WithEvents lblTotTot As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' The ToolStrip buttons are WithEvents fields like the other controls, so their Click handlers
    ''' bind by Handles clauses.
    ''' </summary>
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents GuardarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents CortarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ConsulotarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents SelecciónSkusToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ImagenToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents FotoStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
End Class
End Namespace
