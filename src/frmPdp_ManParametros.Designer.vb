Namespace NormeZa
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPdp_ManParametros
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPdp_ManParametros))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtTca = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblIva = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblAlmVta = New System.Windows.Forms.Label
        Me.radD = New System.Windows.Forms.RadioButton
        Me.radP = New System.Windows.Forms.RadioButton
        Me.txtAlmVta = New ControlTextBoxEntero.clase_TextBoxEntero
        Me.cmnuCom = New System.Windows.Forms.ContextMenu
        Me.mnuConAlm = New System.Windows.Forms.MenuItem
        Me.txtTabIva = New ControlTextBoxEntero.clase_TextBoxEntero
        Me.cmnuIva = New System.Windows.Forms.ContextMenu
        Me.mnuConIva = New System.Windows.Forms.MenuItem
        Me.fraMon = New System.Windows.Forms.GroupBox
        Me.chkAutIva = New System.Windows.Forms.CheckBox
        Me.chkAutTca = New System.Windows.Forms.CheckBox
        Me.chkAutMon = New System.Windows.Forms.CheckBox
        Me.lblMsgBD = New System.Windows.Forms.Label
        Me.lblRec = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtRec = New System.Windows.Forms.TextBox
        Me.cmnuIns = New System.Windows.Forms.ContextMenu
        Me.mnuConIns = New System.Windows.Forms.MenuItem
        Me.mnuAltIns = New System.Windows.Forms.MenuItem
        Me.txtTipRec = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtForPdp = New System.Windows.Forms.TextBox
        Me.chkAutPvt = New System.Windows.Forms.CheckBox
        Me.chkExhPdp = New System.Windows.Forms.CheckBox
        Me.chkMosPrm = New System.Windows.Forms.CheckBox
        Me.chkPdpZro = New System.Windows.Forms.CheckBox
        Me.chkRecZro = New System.Windows.Forms.CheckBox
        Me.chkIntCnt = New System.Windows.Forms.CheckBox
        Me.chkModTxt = New System.Windows.Forms.CheckBox
        Me.chkBorrInv = New System.Windows.Forms.CheckBox
        Me.lblBDCnt = New System.Windows.Forms.Label
        Me.chkAlmVta = New System.Windows.Forms.CheckBox
        Me.cmnuAlmVta = New System.Windows.Forms.ContextMenu
        Me.mnuConAlmVta = New System.Windows.Forms.MenuItem
        Me.cmnTipPol = New System.Windows.Forms.ContextMenu
        Me.cmnuConTipPol = New System.Windows.Forms.MenuItem
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.GuardarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.DatosToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.panCnt = New System.Windows.Forms.Panel
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.chkSolSal = New System.Windows.Forms.CheckBox
        Me.fraMon.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panCnt.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtTca
        '
        Me.txtTca.Location = New System.Drawing.Point(136, 40)
        Me.txtTca.MaxLength = 10
        Me.txtTca.Name = "txtTca"
        Me.txtTca.Size = New System.Drawing.Size(64, 20)
        Me.txtTca.TabIndex = 1
        Me.txtTca.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtTca, "Tipo de cambio")
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 64)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 20)
        Me.Label1.TabIndex = 36
        Me.Label1.Text = "Tabla de iva"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label1, "Tabla de iva que se utiliza normalmente")
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(16, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(120, 20)
        Me.Label3.TabIndex = 38
        Me.Label3.Text = "Tipo de cambio"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label3, "Tipo de cambio")
        '
        'lblIva
        '
        Me.lblIva.ForeColor = System.Drawing.Color.DimGray
        Me.lblIva.Location = New System.Drawing.Point(152, 64)
        Me.lblIva.Name = "lblIva"
        Me.lblIva.Size = New System.Drawing.Size(48, 20)
        Me.lblIva.TabIndex = 91
        Me.lblIva.Text = "16.0"
        Me.lblIva.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblIva, "Porcentaje de iva")
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(16, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(120, 20)
        Me.Label4.TabIndex = 92
        Me.Label4.Text = "Almacén de venta"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label4, "Almacén del que se vende normalmente")
        '
        'lblAlmVta
        '
        Me.lblAlmVta.ForeColor = System.Drawing.Color.DimGray
        Me.lblAlmVta.Location = New System.Drawing.Point(160, 16)
        Me.lblAlmVta.Name = "lblAlmVta"
        Me.lblAlmVta.Size = New System.Drawing.Size(208, 20)
        Me.lblAlmVta.TabIndex = 94
        Me.lblAlmVta.Text = "ALM"
        Me.lblAlmVta.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblAlmVta, "Nombre del almacén")
        '
        'radD
        '
        Me.radD.Location = New System.Drawing.Point(72, 8)
        Me.radD.Name = "radD"
        Me.radD.Size = New System.Drawing.Size(64, 16)
        Me.radD.TabIndex = 1
        Me.radD.Text = "Dólares"
        Me.ToolTip1.SetToolTip(Me.radD, "Dólares")
        '
        'radP
        '
        Me.radP.Checked = True
        Me.radP.Location = New System.Drawing.Point(8, 8)
        Me.radP.Name = "radP"
        Me.radP.Size = New System.Drawing.Size(64, 16)
        Me.radP.TabIndex = 0
        Me.radP.TabStop = True
        Me.radP.Text = "Pesos"
        Me.ToolTip1.SetToolTip(Me.radP, "Pesos")
        '
        'txtAlmVta
        '
        Me.txtAlmVta.ContextMenu = Me.cmnuCom
        Me.txtAlmVta.Location = New System.Drawing.Point(136, 16)
        Me.txtAlmVta.MaxLength = 3
        Me.txtAlmVta.Name = "txtAlmVta"
        Me.txtAlmVta.Size = New System.Drawing.Size(24, 20)
        Me.txtAlmVta.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtAlmVta, "Clic derecho para consultar almacenes")
        '
        'cmnuCom
        '
        Me.cmnuCom.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConAlm})
        '
        'mnuConAlm
        '
        Me.mnuConAlm.Index = 0
        Me.mnuConAlm.Text = "&Consultar almacenes"
        '
        'txtTabIva
        '
        Me.txtTabIva.ContextMenu = Me.cmnuIva
        Me.txtTabIva.Location = New System.Drawing.Point(136, 64)
        Me.txtTabIva.MaxLength = 1
        Me.txtTabIva.Name = "txtTabIva"
        Me.txtTabIva.Size = New System.Drawing.Size(16, 20)
        Me.txtTabIva.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtTabIva, "Clic derecho para consultar tablas de iva")
        '
        'cmnuIva
        '
        Me.cmnuIva.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConIva})
        '
        'mnuConIva
        '
        Me.mnuConIva.Index = 0
        Me.mnuConIva.Text = "&Consultar tablas de iva"
        '
        'fraMon
        '
        Me.fraMon.Controls.Add(Me.radD)
        Me.fraMon.Controls.Add(Me.radP)
        Me.fraMon.Location = New System.Drawing.Point(224, 40)
        Me.fraMon.Name = "fraMon"
        Me.fraMon.Size = New System.Drawing.Size(144, 32)
        Me.fraMon.TabIndex = 1
        Me.fraMon.TabStop = False
        Me.ToolTip1.SetToolTip(Me.fraMon, "Moneda de la factura")
        '
        'chkAutIva
        '
        Me.chkAutIva.Location = New System.Drawing.Point(8, 16)
        Me.chkAutIva.Name = "chkAutIva"
        Me.chkAutIva.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAutIva.Size = New System.Drawing.Size(312, 16)
        Me.chkAutIva.TabIndex = 21
        Me.chkAutIva.Text = "Permitir modificar la tabla de iva"
        Me.ToolTip1.SetToolTip(Me.chkAutIva, "Permitir modificar la tabla de iva")
        '
        'chkAutTca
        '
        Me.chkAutTca.Location = New System.Drawing.Point(8, 32)
        Me.chkAutTca.Name = "chkAutTca"
        Me.chkAutTca.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAutTca.Size = New System.Drawing.Size(312, 16)
        Me.chkAutTca.TabIndex = 22
        Me.chkAutTca.Text = "Permitir modificar el tipo de cambio"
        Me.ToolTip1.SetToolTip(Me.chkAutTca, "Permitir modificar el tipo de cambio")
        '
        'chkAutMon
        '
        Me.chkAutMon.Location = New System.Drawing.Point(8, 48)
        Me.chkAutMon.Name = "chkAutMon"
        Me.chkAutMon.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAutMon.Size = New System.Drawing.Size(312, 16)
        Me.chkAutMon.TabIndex = 23
        Me.chkAutMon.Text = "Permitir modificar el tipo de moneda"
        Me.ToolTip1.SetToolTip(Me.chkAutMon, "Permitir modificar el tipo de moneda")
        '
        'lblMsgBD
        '
        Me.lblMsgBD.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMsgBD.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsgBD.ForeColor = System.Drawing.Color.Red
        Me.lblMsgBD.Location = New System.Drawing.Point(102, 378)
        Me.lblMsgBD.Name = "lblMsgBD"
        Me.lblMsgBD.Size = New System.Drawing.Size(160, 27)
        Me.lblMsgBD.TabIndex = 117
        Me.lblMsgBD.Text = "Interfase a Contabilidad inactivada.  BDCnt_000999_2008 sin conexión."
        Me.ToolTip1.SetToolTip(Me.lblMsgBD, "Interfase a Contabilidad inactivada.")
        Me.lblMsgBD.Visible = False
        '
        'lblRec
        '
        Me.lblRec.ForeColor = System.Drawing.Color.DimGray
        Me.lblRec.Location = New System.Drawing.Point(152, 88)
        Me.lblRec.Name = "lblRec"
        Me.lblRec.Size = New System.Drawing.Size(216, 20)
        Me.lblRec.TabIndex = 126
        Me.lblRec.Text = "COMENT"
        Me.lblRec.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblRec, "Nombre del insumo")
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(16, 88)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(80, 20)
        Me.Label13.TabIndex = 125
        Me.Label13.Text = "Comentario"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label13, "Insumo para insertar comentarios")
        '
        'txtRec
        '
        Me.txtRec.ContextMenu = Me.cmnuIns
        Me.txtRec.Location = New System.Drawing.Point(112, 88)
        Me.txtRec.MaxLength = 5
        Me.txtRec.Name = "txtRec"
        Me.txtRec.Size = New System.Drawing.Size(40, 20)
        Me.txtRec.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.txtRec, "Clic derecho para consultar insumos")
        '
        'cmnuIns
        '
        Me.cmnuIns.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConIns, Me.mnuAltIns})
        '
        'mnuConIns
        '
        Me.mnuConIns.Index = 0
        Me.mnuConIns.Text = "&Consultar insumos"
        '
        'mnuAltIns
        '
        Me.mnuAltIns.Index = 1
        Me.mnuAltIns.Text = "&Alta de insumos"
        '
        'txtTipRec
        '
        Me.txtTipRec.ContextMenu = Me.cmnuIns
        Me.txtTipRec.Location = New System.Drawing.Point(96, 88)
        Me.txtTipRec.MaxLength = 1
        Me.txtTipRec.Name = "txtTipRec"
        Me.txtTipRec.Size = New System.Drawing.Size(16, 20)
        Me.txtTipRec.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtTipRec, "Clic derecho para consultar insumos")
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(16, 112)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(112, 20)
        Me.Label14.TabIndex = 125
        Me.Label14.Text = "Formato Prog Prod"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label14, "Formato de programa de producción")
        '
        'txtForPdp
        '
        Me.txtForPdp.Location = New System.Drawing.Point(128, 112)
        Me.txtForPdp.MaxLength = 3
        Me.txtForPdp.Name = "txtForPdp"
        Me.txtForPdp.Size = New System.Drawing.Size(24, 20)
        Me.txtForPdp.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.txtForPdp, "Formato de prograqma de producción")
        '
        'chkAutPvt
        '
        Me.chkAutPvt.Location = New System.Drawing.Point(8, 64)
        Me.chkAutPvt.Name = "chkAutPvt"
        Me.chkAutPvt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAutPvt.Size = New System.Drawing.Size(312, 16)
        Me.chkAutPvt.TabIndex = 25
        Me.chkAutPvt.Text = "Permitir modificar el precio de venta"
        Me.ToolTip1.SetToolTip(Me.chkAutPvt, "Permitir modificar el precio de venta")
        '
        'chkExhPdp
        '
        Me.chkExhPdp.Location = New System.Drawing.Point(8, 80)
        Me.chkExhPdp.Name = "chkExhPdp"
        Me.chkExhPdp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkExhPdp.Size = New System.Drawing.Size(312, 16)
        Me.chkExhPdp.TabIndex = 26
        Me.chkExhPdp.Text = "Exhibir programa de producción, antes de imprimir"
        Me.ToolTip1.SetToolTip(Me.chkExhPdp, "Exhibir factura de compra, antes de imprimir")
        '
        'chkMosPrm
        '
        Me.chkMosPrm.Location = New System.Drawing.Point(8, 96)
        Me.chkMosPrm.Name = "chkMosPrm"
        Me.chkMosPrm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkMosPrm.Size = New System.Drawing.Size(312, 16)
        Me.chkMosPrm.TabIndex = 41
        Me.chkMosPrm.Text = "Mostrar parámetros"
        Me.ToolTip1.SetToolTip(Me.chkMosPrm, "Mostrar  parámetros al facturar")
        '
        'chkPdpZro
        '
        Me.chkPdpZro.Location = New System.Drawing.Point(8, 112)
        Me.chkPdpZro.Name = "chkPdpZro"
        Me.chkPdpZro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPdpZro.Size = New System.Drawing.Size(312, 16)
        Me.chkPdpZro.TabIndex = 42
        Me.chkPdpZro.Text = "Permitir programas de producción en cero"
        Me.ToolTip1.SetToolTip(Me.chkPdpZro, "Permitir facturas en cero")
        '
        'chkRecZro
        '
        Me.chkRecZro.Location = New System.Drawing.Point(8, 128)
        Me.chkRecZro.Name = "chkRecZro"
        Me.chkRecZro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkRecZro.Size = New System.Drawing.Size(312, 16)
        Me.chkRecZro.TabIndex = 43
        Me.chkRecZro.Text = "Permitir recetas con precio cero"
        Me.ToolTip1.SetToolTip(Me.chkRecZro, "Permitir insumos con precio cero")
        '
        'chkIntCnt
        '
        Me.chkIntCnt.ForeColor = System.Drawing.Color.Red
        Me.chkIntCnt.Location = New System.Drawing.Point(8, 207)
        Me.chkIntCnt.Name = "chkIntCnt"
        Me.chkIntCnt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkIntCnt.Size = New System.Drawing.Size(312, 16)
        Me.chkIntCnt.TabIndex = 44
        Me.chkIntCnt.Text = "Activar interfase a Contabilidad"
        Me.ToolTip1.SetToolTip(Me.chkIntCnt, "Activar interfase a Contabilidad")
        '
        'chkModTxt
        '
        Me.chkModTxt.Location = New System.Drawing.Point(8, 143)
        Me.chkModTxt.Name = "chkModTxt"
        Me.chkModTxt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkModTxt.Size = New System.Drawing.Size(338, 16)
        Me.chkModTxt.TabIndex = 45
        Me.chkModTxt.Text = "Permitir modificar el texto de la receta al registrar programas"
        Me.ToolTip1.SetToolTip(Me.chkModTxt, "Permitir modificar el texto de la receta al registrar programas de producción")
        '
        'chkBorrInv
        '
        Me.chkBorrInv.Location = New System.Drawing.Point(8, 159)
        Me.chkBorrInv.Name = "chkBorrInv"
        Me.chkBorrInv.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkBorrInv.Size = New System.Drawing.Size(338, 16)
        Me.chkBorrInv.TabIndex = 46
        Me.chkBorrInv.Text = "Borrar inventario, al borrar Programa de Producción"
        Me.ToolTip1.SetToolTip(Me.chkBorrInv, "Borrar documentos de inventario, al borrar Programa de Producción")
        '
        'lblBDCnt
        '
        Me.lblBDCnt.Location = New System.Drawing.Point(1, 3)
        Me.lblBDCnt.Name = "lblBDCnt"
        Me.lblBDCnt.Size = New System.Drawing.Size(46, 16)
        Me.lblBDCnt.TabIndex = 45
        Me.lblBDCnt.Text = "BDCnt"
        Me.lblBDCnt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblBDCnt, "Base de datos de contabilidad")
        '
        'chkAlmVta
        '
        Me.chkAlmVta.AutoSize = True
        Me.chkAlmVta.Location = New System.Drawing.Point(8, 175)
        Me.chkAlmVta.Name = "chkAlmVta"
        Me.chkAlmVta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAlmVta.Size = New System.Drawing.Size(180, 17)
        Me.chkAlmVta.TabIndex = 47
        Me.chkAlmVta.Text = "Habilitar cargar venta de archivo"
        Me.ToolTip1.SetToolTip(Me.chkAlmVta, "Habilitar cargar venta de archivo")
        '
        'cmnuAlmVta
        '
        Me.cmnuAlmVta.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConAlmVta})
        '
        'mnuConAlmVta
        '
        Me.mnuConAlmVta.Index = 0
        Me.mnuConAlmVta.Text = "&Consultar almacenes"
        '
        'cmnTipPol
        '
        Me.cmnTipPol.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuConTipPol})
        '
        'cmnuConTipPol
        '
        Me.cmnuConTipPol.Index = 0
        Me.cmnuConTipPol.Text = "&Consultar tipos de póliza"
        '
        'imlToolBar
        '
        Me.imlToolBar.ImageStream = CType(resources.GetObject("imlToolBar.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlToolBar.TransparentColor = System.Drawing.Color.Transparent
        Me.imlToolBar.Images.SetKeyName(0, "")
        Me.imlToolBar.Images.SetKeyName(1, "")
        Me.imlToolBar.Images.SetKeyName(2, "")
        Me.imlToolBar.Images.SetKeyName(3, "")
        Me.imlToolBar.Images.SetKeyName(4, "")
        Me.imlToolBar.Images.SetKeyName(5, "")
        Me.imlToolBar.Images.SetKeyName(6, "")
        Me.imlToolBar.Images.SetKeyName(7, "application2.gif")
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblRec)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.txtRec)
        Me.GroupBox1.Controls.Add(Me.txtTipRec)
        Me.GroupBox1.Controls.Add(Me.txtTabIva)
        Me.GroupBox1.Controls.Add(Me.txtAlmVta)
        Me.GroupBox1.Controls.Add(Me.fraMon)
        Me.GroupBox1.Controls.Add(Me.lblAlmVta)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.lblIva)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtTca)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.txtForPdp)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(384, 260)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkSolSal)
        Me.GroupBox2.Controls.Add(Me.chkAlmVta)
        Me.GroupBox2.Controls.Add(Me.chkBorrInv)
        Me.GroupBox2.Controls.Add(Me.chkModTxt)
        Me.GroupBox2.Controls.Add(Me.chkIntCnt)
        Me.GroupBox2.Controls.Add(Me.chkRecZro)
        Me.GroupBox2.Controls.Add(Me.chkPdpZro)
        Me.GroupBox2.Controls.Add(Me.chkMosPrm)
        Me.GroupBox2.Controls.Add(Me.chkExhPdp)
        Me.GroupBox2.Controls.Add(Me.chkAutPvt)
        Me.GroupBox2.Controls.Add(Me.chkAutMon)
        Me.GroupBox2.Controls.Add(Me.chkAutTca)
        Me.GroupBox2.Controls.Add(Me.chkAutIva)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(384, 260)
        Me.GroupBox2.TabIndex = 100
        Me.GroupBox2.TabStop = False
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(8, 47)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(416, 298)
        Me.TabControl1.TabIndex = 118
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(408, 272)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Parámetros"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.GroupBox2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(408, 272)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Opciones"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator2, Me.GuardarToolStripButton, Me.DatosToolStripButton})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(436, 44)
        Me.ToolStrip1.TabIndex = 121
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 44)
        '
        'GuardarToolStripButton
        '
        Me.GuardarToolStripButton.Image = CType(resources.GetObject("GuardarToolStripButton.Image"), System.Drawing.Image)
        Me.GuardarToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.GuardarToolStripButton.Name = "GuardarToolStripButton"
        Me.GuardarToolStripButton.Size = New System.Drawing.Size(53, 41)
        Me.GuardarToolStripButton.Text = "&Guardar"
        Me.GuardarToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.GuardarToolStripButton.ToolTipText = "Guardar almacén"
        '
        'DatosToolStripButton
        '
        Me.DatosToolStripButton.Image = CType(resources.GetObject("DatosToolStripButton.Image"), System.Drawing.Image)
        Me.DatosToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.DatosToolStripButton.Name = "DatosToolStripButton"
        Me.DatosToolStripButton.Size = New System.Drawing.Size(39, 41)
        Me.DatosToolStripButton.Text = "&Tabla"
        Me.DatosToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.DatosToolStripButton.ToolTipText = "Alta tabla de referencia"
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(18, 383)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 202
        Me.PicLogo.TabStop = False
        '
        'panCnt
        '
        Me.panCnt.Controls.Add(Me.lblBDCnt)
        Me.panCnt.Controls.Add(Me.PictureBox2)
        Me.panCnt.Location = New System.Drawing.Point(372, 360)
        Me.panCnt.Name = "panCnt"
        Me.panCnt.Size = New System.Drawing.Size(48, 45)
        Me.panCnt.TabIndex = 203
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(13, 19)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 44
        Me.PictureBox2.TabStop = False
        '
        'chkSolSal
        '
        Me.chkSolSal.AutoSize = True
        Me.chkSolSal.Location = New System.Drawing.Point(8, 191)
        Me.chkSolSal.Name = "chkSolSal"
        Me.chkSolSal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSolSal.Size = New System.Drawing.Size(122, 17)
        Me.chkSolSal.TabIndex = 48
        Me.chkSolSal.Text = "Sólo registrar salidas"
        Me.ToolTip1.SetToolTip(Me.chkSolSal, "Habilitar cargar venta de archivo")
        '
        'frmPdp_ManParametros
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(436, 417)
        Me.Controls.Add(Me.panCnt)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.lblMsgBD)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPdp_ManParametros"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Programación de Producción - Parámetros "
        Me.fraMon.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panCnt.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents fraMon As System.Windows.Forms.GroupBox
    Friend WithEvents radD As System.Windows.Forms.RadioButton
    Friend WithEvents radP As System.Windows.Forms.RadioButton
    Friend WithEvents txtTca As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents txtTabIva As ControlTextBoxEntero.clase_TextBoxEntero
    Friend WithEvents lblIva As System.Windows.Forms.Label
    Friend WithEvents mnuConAlm As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuCom As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuAlmVta As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConAlmVta As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuIva As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConIva As System.Windows.Forms.MenuItem
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkAutIva As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutTca As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutMon As System.Windows.Forms.CheckBox
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents cmnTipPol As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuConTipPol As System.Windows.Forms.MenuItem
    Friend WithEvents lblMsgBD As System.Windows.Forms.Label
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents chkMosPrm As System.Windows.Forms.CheckBox
    Friend WithEvents chkIntCnt As System.Windows.Forms.CheckBox
    Friend WithEvents txtAlmVta As ControlTextBoxEntero.clase_TextBoxEntero
    Friend WithEvents lblAlmVta As System.Windows.Forms.Label
    Friend WithEvents chkAutPvt As System.Windows.Forms.CheckBox
    Friend WithEvents chkPdpZro As System.Windows.Forms.CheckBox
    Friend WithEvents chkRecZro As System.Windows.Forms.CheckBox
    Friend WithEvents chkExhPdp As System.Windows.Forms.CheckBox
    Friend WithEvents txtForPdp As System.Windows.Forms.TextBox
    Friend WithEvents cmnuIns As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConIns As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltIns As System.Windows.Forms.MenuItem
    Friend WithEvents txtRec As System.Windows.Forms.TextBox
    Friend WithEvents txtTipRec As System.Windows.Forms.TextBox
    Friend WithEvents chkModTxt As System.Windows.Forms.CheckBox
    Friend WithEvents chkBorrInv As System.Windows.Forms.CheckBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents GuardarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents DatosToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents panCnt As System.Windows.Forms.Panel
    Friend WithEvents lblBDCnt As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents chkAlmVta As System.Windows.Forms.CheckBox
    Friend WithEvents chkSolSal As System.Windows.Forms.CheckBox
    Friend WithEvents lblRec As System.Windows.Forms.Label
End Class
End Namespace
