Imports System.Data.SqlClient
Imports VB = Microsoft.VisualBasic
Imports System.Runtime.InteropServices

Namespace NormeZa
Partial Public Class frmPdp_AltaInsEq
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Controls are created here. No field that refers to a control may be used before this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components stays Nothing when the designer adds no container-owned parts. Managed
        ' objects are only released when disposing is True, not from the finalizer.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' This runs on both paths and after the components are released, so the base form always
        ' frees its window handle.
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents txtUco As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtPco As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtIns As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cmbTip As System.Windows.Forms.ComboBox
    Friend WithEvents txtFco As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents txtUan As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents lblPan As System.Windows.Forms.Label
    Friend WithEvents txtDes As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents dtpFec As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtTip As System.Windows.Forms.TextBox

    ''' <summary>
    ''' The form owns this instance and creates it once, when the form is built.
    ''' </summary>
    Dim claExhibeLogo As New claseExhibeLogo
    Dim opfExplorador As New System.Windows.Forms.OpenFileDialog
    Dim stmRuta As System.IO.Stream

    ''' <summary>
    ''' Each lookup table gets its own connection. Without MARS, a SqlConnection allows only one
    ''' open SqlDataReader at a time, so one shared connection would make a second reader fail while
    ''' the first is still open.
    ''' </summary>
    Dim cnnBDOpe As New SqlConnection 'Conexion a la SierraBDCnt
    Dim cnnBDOpeIesp As New SqlConnection 'Conexoin a la tabla de IESP
    Dim cnnBDOpeIns As New SqlConnection 'Conexoin a la tabla de Ins
    Dim cnnBDOpeCdx As New SqlConnection 'Conexoin a la tabla de Cdx
    Dim cnnBDOpeUpc As New SqlConnection 'Conexoin a la tabla de Upc
    Dim cnnBDOpeGpo As New SqlConnection 'Conexoin a la tabla de Gpo
    Dim cnnBDOpeSel As New SqlConnection 'Conexoin a la tabla de Sel
    Dim cnnBDOpeIva As New SqlConnection 'Conexoin a la tabla de Iva

    ''' <summary>
    ''' The adapter, dataset, view and table start empty. The view has no Table until one is
    ''' assigned, so reading it before then gives no rows.
    ''' </summary>
    Dim dapTip As New SqlDataAdapter 'Adaptador para la tabla Tip
    Dim dasTip As New DataSet 'Dataset para la tabla Tip
    Dim cmdTip As New SqlCommand 'Para contener el comando de sql
    Dim strTip As String 'Para buscar en la tabla Tip
    Dim davTip As New DataView 'Vista para la tabla de Tip
    Dim datTip As New DataTable 'Tabla para la tabla de Tip

    Dim dapIesp As New SqlDataAdapter 'Adaptador para la tabla Iesp
    Dim cmdIesp As New SqlCommand 'Para contener el comando de sql
    ''' <summary>
    ''' This is declared without New and filled by ExecuteReader. It must be closed before its
    ''' connection runs another command. The same applies to the other reader fields below.
    ''' </summary>
    Dim darIesp As SqlDataReader 'Datareader para encontrar un registro de Iesp
    Dim dasIesp As New DataSet 'Dataset para la tabla Iesp
    Dim strIesp As String 'Para buscar en la tabla Iesp

    Dim dapIns As New SqlDataAdapter 'Adaptador para la tabla Ins
    Dim cmdIns As New SqlCommand 'Para contener el comando de sql
    Dim darIns As SqlDataReader 'Datareader para encontrar un registro de Ins
    Dim dasIns As New DataSet 'Dataset para la tabla Ins
    Dim strIns As String 'Para buscar en la tabla Ins

    Dim dapCdx As New SqlDataAdapter 'Adaptador para la tabla Cdx
    Dim cmdCdx As New SqlCommand 'Para contener el comando de sql
    Dim darCdx As SqlDataReader 'Datareader para encontrar un registro de Cdx
    Dim dasCdx As New DataSet 'Dataset para la tabla Cdx
    Dim strCdx As String 'Para buscar en la tabla Cdx

    Dim dapUpc As New SqlDataAdapter 'Adaptador para la tabla Upc
    Dim cmdUpc As New SqlCommand 'Para contener el comando de sql
    Dim darUpc As SqlDataReader 'Datareader para encontrar un registro de Upc
    Dim dasUpc As New DataSet 'Dataset para la tabla Upc
    Dim strUpc As String 'Para buscar en la tabla Upc

    Dim dapGpo As New SqlDataAdapter 'Adaptador para la tabla Gpo
    Dim cmdGpo As New SqlCommand 'Para contener el comando de sql
    Dim darGpo As SqlDataReader 'Datareader para encontrar un registro de Gpo
    Dim dasGpo As New DataSet 'Dataset para la tabla Gpo
    Dim strGpo As String 'Para buscar en la tabla Gpo

    Dim dapIva As New SqlDataAdapter 'Adaptador para la tabla Iva
    Dim cmdIva As New SqlCommand 'Para contener el comando de sql
    Dim darIva As SqlDataReader 'Datareader para encontrar un registro de Iva
    Dim dasIva As New DataSet 'Dataset para la tabla Iva
    Dim strIva As String 'Para buscar en la tabla Iva

    Dim dapSel As New SqlDataAdapter 'Adaptador para la tabla Sel
    Dim cmdSel As New SqlCommand 'Para contener el comando de sql
    Dim darSel As SqlDataReader 'Datareader para encontrar un registro de Sel
    Dim dasSel As New DataSet 'Dataset para la tabla Sel
    Dim datSel As New DataTable 'Tabla para la tabla de Sel
    Dim davSel As New DataView 'Vista para la tabla de Sel
    Dim strSel As String 'Para buscar en la tabla Sel

    Dim strDatos As String
    Dim cmdDatos As New SqlCommand

    Dim dr1 As System.Data.DataRow
    Dim dr2 As System.Data.DataRow

    Dim imgImagen As System.Drawing.Image
    Dim byteImagen As Byte
    Dim bolExisteIns As Boolean
    Dim bolExisteGpo As Boolean
    Dim bolExisteIva As Boolean
    Dim bolExisteUpc As Boolean
    Dim bolExisteIesp As Boolean
    Dim intMensaje As Integer
    Dim Respuesta As Object
    Dim bolError As Boolean
    Dim strTemporal As String
    Dim strClave As String
    Dim strFechaG As String
    Dim strTablaIesp As String
    ''' <summary>
    ''' This holds eleven messages, indexes 0 to 10.
    ''' </summary>
    Dim MsgErr(10) As String
    Dim intI As Integer
    Dim intJ As Integer
    Dim strPF As String
    Dim strImg As String
    Dim strJ As String
    ''' <summary>
    ''' All price, factor and percentage values start at 0 until assigned, so an unset value reads
    ''' as zero, not as missing.
    ''' </summary>
    Dim decPco As Decimal
    Dim decPan As Decimal
    Dim decFco As Decimal
    Dim decPreVta As Decimal
    Dim decPreRev As Decimal
    Dim decPreEsp As Decimal
    Dim decPorVta As Decimal
    Dim decPorRev As Decimal
    Dim decPorEsp As Decimal
    ''' <summary>
    ''' In VB the bound is the upper index, so this holds eleven slots (0 to 10) for the ten
    ''' CheckBox fields. Keep it in step with intMaxSel.
    ''' </summary>
    Dim ctrlSel(10) As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' This matches the upper bound of ctrlSel. Raising it without resizing the array would index
    ''' past the end.
    ''' </summary>
    Dim intMaxSel As Integer = 10
    ''' <summary>
    ''' This is intMaxSel written as three zero-padded digits. Change both values together.
    ''' </summary>
    Dim strMax As String = "010"
    Dim proProc As New Process
    Dim strInsA As String
    Dim strTablaIva As String
    Dim intAut As Integer
    ''' <summary>
    ''' This matches the upper bound of ctrlMenu, which therefore holds three slots (0 to 2).
    ''' </summary>
    Dim intMaxOpc As Integer = 2
    ''' <summary>
    ''' Sized by intMaxOpc. A larger value there needs a larger array here.
    ''' </summary>
    Dim ctrlMenu(2) As System.Windows.Forms.MenuItem
    Dim claRegSeg As New claseRegistraSeguridad
    ''' <summary>
    ''' This is a fixed file name and a two-character default that go with the type lookup.
    ''' </summary>
    Dim strTip2 As String = "Tip.Dat"
    Dim strTipDat As String = "00"


    Dim RegCarpeta As CARPETA 'Para identificar la selección do click en cada botón

    'Variables para la importación de archivo de texto
    Private strPathDocs As String = VB.Mid(CurDir(), 1, 2) + "\SierraDocs"
    ''' <summary>
    ''' These counters start at 0 on each new form instance and are shared by every step of an
    ''' import run. A second import on the same form starts from whatever the last run left.
    ''' </summary>
    Dim intSel As Integer, intK As Integer, intKont As Integer, intMax As Integer, intAct As Integer
    ''' <summary>
    ''' Fields in an imported line are separated by a comma.
    ''' </summary>
    Dim strDelim As String = ","
    Dim strLinea As String, strArch As String, strTxt As String, strCve As String, strDes As String, strUco As String, strUan As String, strCla As String, strIep As String, strUem As String
    ''' <summary>
    ''' These limit and amount values start at 0 until an imported line sets them.
    ''' </summary>
    Dim decMin As Decimal, decMax As Decimal, decEmp As Decimal
    Dim strCvePrv As String, strCveInsBas As String, strTxtPrv As String

End Class
End Namespace
