' Defines a Windows Forms window whose class-level fields hold everything its data work shares:
' separate SqlConnection objects and, for each data set, a matching adapter, DataSet, DataTable,
' DataView and SQL string, plus decimal totals, counters and row references. Because these are
' fields rather than locals, every method of the form reads and overwrites the same objects, so a
' value left by one step is still there for the next. The constructor builds the designer
' controls, and Dispose releases the designer's component container before the base form's
' cleanup. Option Strict Off permits implicit narrowing conversions and late binding, as on the
' Object field Respuesta.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.Data
Imports CrystalDecisions.CrystalReports.Engine

Namespace NormeZa
Partial Public Class frmPdp_Recetario
	Inherits System.Windows.Forms.Form
	Dim claExhibeLogo As claseExhibeLogo = New claseExhibeLogo

	''' <summary>
	''' Each query group has its own connection object, so a SqlDataReader left open on one
	''' connection does not block commands on another; SqlClient allows one open reader per
	''' connection unless multiple active result sets are enabled.
	''' </summary>
	Dim cnnBDOpe As SqlConnection = New SqlConnection
	Dim cnnBDOpeCdx As SqlConnection = New SqlConnection
	Dim cnnBDOpeBas As SqlConnection = New SqlConnection
	Dim cnnBDOpeRec As SqlConnection = New SqlConnection
	Dim cnnBDOpeCdxBas As SqlConnection = New SqlConnection
	Dim cnnBDOpeCdxRec As SqlConnection = New SqlConnection
	Dim cnnBDOpeCdxRec2 As SqlConnection = New SqlConnection

	Dim cnnBDOpeInsBas As SqlConnection = New SqlConnection
	Dim cnnBDOpeInsRec As SqlConnection = New SqlConnection
	Dim cnnBDOpeInsPrd As SqlConnection = New SqlConnection

	''' <summary>
	''' The Tip group sets the shape repeated below: a SqlDataAdapter, a DataSet it can fill, a
	''' DataTable and DataView for the result, and a string for the SQL text.
	''' </summary>
	Dim dapTip As SqlDataAdapter = New SqlDataAdapter
	Dim dasTip As DataSet = New DataSet
	Dim cmdTip As SqlCommand = New SqlCommand
	Dim strTip As String
	Dim davTip As DataView = New DataView
	Dim datTip As DataTable = New DataTable


	Dim dapBas As SqlDataAdapter = New SqlDataAdapter
	Dim dasBas As DataSet = New DataSet
	Dim cmdBas As SqlCommand = New SqlCommand
	''' <summary>
	''' No New here because a SqlDataReader comes only from a command's ExecuteReader; the field is
	''' Nothing until then.
	''' </summary>
	Dim darBas As SqlDataReader
	Dim strBas As String
	Dim davBas As DataView = New DataView
	Dim datBas As DataTable = New DataTable

	Dim dapRec As SqlDataAdapter = New SqlDataAdapter
	Dim dasRec As DataSet = New DataSet
	Dim cmdRec As SqlCommand = New SqlCommand
	Dim strRec As String
	Dim davRec As DataView = New DataView
	Dim datRec As DataTable = New DataTable

	Dim davCdxBas As DataView = New DataView
	Dim dapCdxBas As SqlDataAdapter = New SqlDataAdapter
	Dim dasCdxBas As DataSet = New DataSet
	Dim datCdxBas As DataTable = New DataTable
	Dim strCdxBas As String
	Dim davCdxRec As DataView = New DataView
	Dim dapCdxRec As SqlDataAdapter = New SqlDataAdapter
	Dim dasCdxRec As DataSet = New DataSet
	Dim datCdxRec As DataTable = New DataTable
	Dim strCdxRec As String

	Dim davCdxRec2 As DataView = New DataView
	Dim dapCdxRec2 As SqlDataAdapter = New SqlDataAdapter
	Dim dasCdxRec2 As DataSet = New DataSet
	Dim datCdxRec2 As DataTable = New DataTable
	Dim strCdxRec2 As String

	Dim dapIns As SqlDataAdapter = New SqlDataAdapter
	Dim cmdIns As SqlCommand = New SqlCommand
	Dim darIns As SqlDataReader
	Dim dasIns As DataSet = New DataSet
	Dim strIns As String

	Dim davInsBas As DataView = New DataView
	Dim dapInsBas As SqlDataAdapter = New SqlDataAdapter
	Dim dasInsBas As DataSet = New DataSet
	Dim datInsBas As DataTable = New DataTable
	Dim strInsBas As String
	Dim davInsRec As DataView = New DataView
	Dim dapInsRec As SqlDataAdapter = New SqlDataAdapter
	Dim dasInsRec As DataSet = New DataSet
	Dim datInsRec As DataTable = New DataTable
	Dim strInsRec As String
	Dim davInsPrd As DataView = New DataView
	Dim dapInsPrd As SqlDataAdapter = New SqlDataAdapter
	Dim dasInsPrd As DataSet = New DataSet
	Dim datInsPrd As DataTable = New DataTable
	Dim strInsPrd As String

	Dim dapCdx As SqlDataAdapter = New SqlDataAdapter
	Dim dasCdx As DataSet = New DataSet
	Dim cmdCdx As SqlCommand = New SqlCommand

	Dim strCdx As String
	Dim davCdx As DataView = New DataView
	Dim datCdx As DataTable = New DataTable

	Dim dapCdxCtoUni As SqlDataAdapter = New SqlDataAdapter
	Dim dasCdxCtoUni As DataSet = New DataSet
	Dim cmdCdxCtoUni As SqlCommand = New SqlCommand
	Dim strCdxCtoUni As String
	Dim davCdxCtoUni As DataView = New DataView
	Dim datCdxCtoUni As DataTable = New DataTable

	Dim dapCdxCtoUni2 As SqlDataAdapter = New SqlDataAdapter
	Dim dasCdxCtoUni2 As DataSet = New DataSet
	Dim cmdCdxCtoUni2 As SqlCommand = New SqlCommand
	Dim strCdxCtoUni2 As String
	Dim davCdxCtoUni2 As DataView = New DataView
	Dim datCdxCtoUni2 As DataTable = New DataTable

	''' <summary>
	''' These helper objects are created once per form instance, so any state they keep lasts as
	''' long as the form.
	''' </summary>
	Dim claCtoBas As claseCostoBasico = New claseCostoBasico
	Dim claCtoRec As claseCostoReceta = New claseCostoReceta

	Dim intAut As Integer
	''' <summary>
	''' ctrlMenu(2) has upper bound 2, so it holds three MenuItem slots, indices 0 to 2; intMaxOpc
	''' starts at that same value.
	''' </summary>
	Dim ctrlMenu(2) As MenuItem
	Dim intMaxOpc As Integer = 2
	Dim claRegSeg As claseRegistraSeguridad = New claseRegistraSeguridad
	''' <summary>
	''' In VB.NET the single As DataRow applies to all five names, and likewise in each grouped
	''' declaration below.
	''' </summary>
	Dim dr1, dr2, dr3, dr4, dr5 As DataRow
	Dim strClaveIns, strClaveBas, strClaveRec As String
	Dim strCveIns, strCveBas, strCveRec, strCveInsBas As String

	Dim strNomRec, strNomBas As String
	Dim strFiltro, strFilNombre As String
	Dim strFilTip, strFilGpo, strFilSel, strFilIns, strFilPorCto, strFilTipRec, strFilRad As String
	Dim intI, intJ, intK, intRec, intII, intJJ, intReg, intIdxRec, intIdxBas, intMax As Integer
	Dim strNomIns, strGpoSel, strNomImg, strNomJpgBas, strNomJpgRec, strMsg As String
	Dim imgImagenRec, imgImagenBas As Image
	Dim bolExisteIns, BolExisteBas, bolLoad, bolInsPrd As Boolean

	''' <summary>
	''' Decimal fields start at zero and are not cleared between calls, so a running total keeps its
	''' old value unless code sets it back.
	''' </summary>
	Dim decCtoBas, decCtoRec, decCan, decPco, decPan, decFco As Decimal
	Dim decCtoDir, decManInt, decUsoHer, decCtoInd, decCtoUni As Decimal
	Dim decPorCto1, decPorCto2, decCtoMap, decCtoMao, decCtoEqu, decCto As Decimal
	Dim decExt, decPde, decFr, decPmi, decPreVta As Decimal

	''' <summary>
	''' One stream and reader pair is shared by the whole form; closing the BinaryReader also closes
	''' the FileStream it wraps.
	''' </summary>
	Dim fs As System.IO.FileStream
	Dim br As System.IO.BinaryReader

	''' <summary>
	''' With Option Strict Off, operations on this Object are resolved at run time rather than
	''' checked at compile time.
	''' </summary>
	Dim Respuesta As Object
#Region " Código generado por el Diseñador de Windows Forms "

	''' <summary>
	''' InitializeComponent must run here, before the form is used, because the WithEvents control
	''' fields below are Nothing until it creates them.
	''' </summary>
	Public Sub New()
		MyBase.New()

		'El Diseñador de Windows Forms requiere esta llamada.
		InitializeComponent()
	End Sub

	'Form reemplaza a Dispose para limpiar la lista de componentes.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		' Components are released only on an explicit Dispose (disposing True); during
		' finalization other managed objects may already be collected, so they are left alone.
		If disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		' The base form's cleanup runs in both cases, after the component container has been
		' emptied.
		MyBase.Dispose(disposing)
	End Sub

	'Requerido por el Diseñador de Windows Forms
	Private components As System.ComponentModel.IContainer

	''' <summary>
	''' Declaring the controls WithEvents lets methods attach to their events through Handles
	''' clauses.
	''' </summary>
	Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
	Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents txtNombre As System.Windows.Forms.TextBox
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
	''' <summary>
	''' Clave, Nombre, Cve, Nomb, Grupo and UniAnalisis are grid column style objects, not data
	''' values; a DataGridTableStyle such as DataGridTableStyle1 is what groups column styles for a
	''' DataGrid.
	''' </summary>
	Friend WithEvents Clave As DataGridTextBoxColumnNoActiveCell
	Friend WithEvents Nombre As DataGridTextBoxColumnNoActiveCell
	Friend WithEvents Cve As DataGridTextBoxColumnNoActiveCell
	Friend WithEvents grdIns As System.Windows.Forms.DataGrid
	Friend WithEvents Nomb As DataGridTextBoxColumnNoActiveCell
	Friend WithEvents Grupo As DataGridTextBoxColumnNoActiveCell
	Friend WithEvents UniAnalisis As DataGridTextBoxColumnNoActiveCell
	Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents txtIns As System.Windows.Forms.TextBox
	Friend WithEvents txtTip As System.Windows.Forms.TextBox
	Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
#End Region

End Class
End Namespace
