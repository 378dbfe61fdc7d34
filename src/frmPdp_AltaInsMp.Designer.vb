Namespace NormeZa
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPdp_AltaInsMp
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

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
    Friend WithEvents picIns As System.Windows.Forms.PictureBox
    Friend WithEvents cmbIns As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtPrv As ControlTextBoxString.clase_TextBoxString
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
    Friend WithEvents lblIva As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtIva As System.Windows.Forms.TextBox
    Friend WithEvents cmnuIva As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConIva As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAsigIns As System.Windows.Forms.MenuItem
    Friend WithEvents chkTabla As System.Windows.Forms.CheckBox
    Friend WithEvents txtIesp As System.Windows.Forms.TextBox
    Friend WithEvents lblIesp As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents cmsTablaIesp As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConsultarTablaDeIespToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AltaDeTablaDeIespToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents cmsInsBas As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConsultarInsumosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents fraInsBas As System.Windows.Forms.GroupBox
    Friend WithEvents lblInsBas As System.Windows.Forms.Label
    Friend WithEvents txtInsBas As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents GuardarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents CortarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ConsulotarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents SelecciónSkusToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImagenToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FotoStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents grdSel2 As System.Windows.Forms.DataGrid
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtGpo As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents lblGpo As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox11 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox12 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox13 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox14 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox15 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox16 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox17 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox18 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox19 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox20 As System.Windows.Forms.CheckBox
    Friend WithEvents DataGridTableStyle2 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Clave As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents Descrip As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents cmsConGpo As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConsultarGruposToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AltaDeGruposToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtUpc As System.Windows.Forms.TextBox

    Private claExhibeLogo As New claseExhibeLogo
    Private opfExplorador As New System.Windows.Forms.OpenFileDialog
    Private stmRuta As System.IO.Stream
    Private cnnBDOpe As New System.Data.SqlClient.SqlConnection
    Private cnnBDOpeIesp As New System.Data.SqlClient.SqlConnection
    Private cnnBDOpeIns As New System.Data.SqlClient.SqlConnection
    Private cnnBDOpeInsBas As New System.Data.SqlClient.SqlConnection
    Private cnnBDOpeCdx As New System.Data.SqlClient.SqlConnection
    Private cnnBDOpeUpc As New System.Data.SqlClient.SqlConnection
    Private cnnBDOpeGpo As New System.Data.SqlClient.SqlConnection
    Private cnnBDOpeSel As New System.Data.SqlClient.SqlConnection
    Private cnnBDOpeIva As New System.Data.SqlClient.SqlConnection
    Private dapTip As New System.Data.SqlClient.SqlDataAdapter
    Private dasTip As New System.Data.DataSet
    Private cmdTip As New System.Data.SqlClient.SqlCommand
    Private strTip As String
    Private davTip As New System.Data.DataView
    Private datTip As New System.Data.DataTable
    Private dapIesp As New System.Data.SqlClient.SqlDataAdapter
    Private cmdIesp As New System.Data.SqlClient.SqlCommand
    Private darIesp As System.Data.SqlClient.SqlDataReader
    Private dasIesp As New System.Data.DataSet
    Private strIesp As String
    Private dapIns As New System.Data.SqlClient.SqlDataAdapter
    Private cmdIns As New System.Data.SqlClient.SqlCommand
    Private darIns As System.Data.SqlClient.SqlDataReader
    Private dasIns As New System.Data.DataSet
    Private strIns As String
    Private dapInsBas As New System.Data.SqlClient.SqlDataAdapter
    Private cmdInsBas As New System.Data.SqlClient.SqlCommand
    Private darInsBas As System.Data.SqlClient.SqlDataReader
    Private dasInsBas As New System.Data.DataSet
    Private strInsBas As String
    Private dapCdx As New System.Data.SqlClient.SqlDataAdapter
    Private cmdCdx As New System.Data.SqlClient.SqlCommand
    Private darCdx As System.Data.SqlClient.SqlDataReader
    Private dasCdx As New System.Data.DataSet
    Private strCdx As String
    Private dapUpc As New System.Data.SqlClient.SqlDataAdapter
    Private cmdUpc As New System.Data.SqlClient.SqlCommand
    Private darUpc As System.Data.SqlClient.SqlDataReader
    Private dasUpc As New System.Data.DataSet
    Private strUpc As String
    Private dapGpo As New System.Data.SqlClient.SqlDataAdapter
    Private cmdGpo As New System.Data.SqlClient.SqlCommand
    Private darGpo As System.Data.SqlClient.SqlDataReader
    Private dasGpo As New System.Data.DataSet
    Private strGpo As String
    Private dapIva As New System.Data.SqlClient.SqlDataAdapter
    Private cmdIva As New System.Data.SqlClient.SqlCommand
    Private darIva As System.Data.SqlClient.SqlDataReader
    Private dasIva As New System.Data.DataSet
    Private strIva As String
    Private dapSel As New System.Data.SqlClient.SqlDataAdapter
    Private cmdSel As New System.Data.SqlClient.SqlCommand
    Private darSel As System.Data.SqlClient.SqlDataReader
    Private dasSel As New System.Data.DataSet
    Private datSel As New System.Data.DataTable
    Private davSel As New System.Data.DataView
    Private strSel As String
    Private strDatos As String
    Private cmdDatos As New System.Data.SqlClient.SqlCommand
    Private dr1 As System.Data.DataRow
    Private dr2 As System.Data.DataRow
    Private imgImagen As System.Drawing.Image
    Private byteImagen As Byte
    Private bolExisteIns As Boolean
    Private bolExisteGpo As Boolean
    Private bolExisteIva As Boolean
    Private bolExisteUpc As Boolean
    Private bolExisteIesp As Boolean
    Private intMensaje As Integer
    Private Respuesta As Object
    Private bolError As Boolean
    Private bolExisteInsBas As Boolean
    Private strTemporal As String
    Private strClave As String
    Private strFechaG As String
    Private strTablaIesp As String
    Private MsgErr(10) As String
    Private intI As Integer
    Private intJ As Integer
    Private strPF As String
    Private strImg As String
    Private strJ As String
    Private decPco As Decimal
    Private decPan As Decimal
    Private decFco As Decimal
    Private decPreVta As Decimal
    Private decPreRev As Decimal
    Private decPreEsp As Decimal
    Private decPorVta As Decimal
    Private decPorRev As Decimal
    Private decPorEsp As Decimal
    Private ctrlSel(10) As System.Windows.Forms.CheckBox
    Private intMaxSel As Integer = 10
    Private strMax As String = "010"
    Private proProc As New System.Diagnostics.Process
    Private strInsA As String
    Private strTablaIva As String
    Private intAut As Integer
    Private intMaxOpc As Integer = 2
    Private ctrlMenu(2) As System.Windows.Forms.MenuItem
    Private claRegSeg As New claseRegistraSeguridad
    Private strTip2 As String = "Tip.Dat"
    Private strTipDat As String = "00"
    Private RegCarpeta As CARPETA
    Private strPathDocs As String = Mid(CurDir(), 1, 2) & "\SierraDocs"
    Private intSel As Integer
    Private intK As Integer
    Private intKont As Integer
    Private intMax As Integer
    Private intAct As Integer
    Private strDelim As String = ","
    Private strLinea As String
    Private strArch As String
    Private strTxt As String
    Private strCve As String
    Private strDes As String
    Private strUco As String
    Private strUan As String
    Private strCla As String
    Private strIep As String
    Private strUem As String
    Private decMin As Decimal
    Private decMax As Decimal
    Private decEmp As Decimal
    Private strCvePrv As String
    Private strCveInsBas As String
    Private strTxtPrv As String

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
End Class
End Namespace
