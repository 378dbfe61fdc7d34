Imports System.Data.DataSet
Imports System.Data.SqlClient
Imports CrystalDecisions
Imports CrystalDecisions.Shared
Namespace NormeZa
Partial Public Class frmPdp_AltaReceta
    Inherits System.Windows.Forms.Form
#Region " Código generado por el Diseñador de Windows Forms "

    'NOTA: el Diseñador de Windows Forms requiere el siguiente procedimiento
    'Puede modificarse en el Diseñador de Windows Forms. 
    'No lo modifique utilizando el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPdp_AltaReceta))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.lblDup = New System.Windows.Forms.Label
        Me.txtPma = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.cmbTip = New System.Windows.Forms.ComboBox
        Me.btnGrabar = New System.Windows.Forms.Button
        Me.btnBorrar = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.txtPde = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtVol = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtIns = New System.Windows.Forms.TextBox
        Me.cmnuIns = New System.Windows.Forms.ContextMenu
        Me.mnuConIns = New System.Windows.Forms.MenuItem
        Me.mnuConInsBas = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuAltIns = New System.Windows.Forms.MenuItem
        Me.mnuAltInsMp = New System.Windows.Forms.MenuItem
        Me.mnuAltInsMo = New System.Windows.Forms.MenuItem
        Me.mnuAltInsEq = New System.Windows.Forms.MenuItem
        Me.mnuAltBas = New System.Windows.Forms.MenuItem
        Me.txtTipIns = New System.Windows.Forms.TextBox
        Me.lblIns = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.lblUni = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtPrep = New System.Windows.Forms.TextBox
        Me.grdCdx = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle2 = New System.Windows.Forms.DataGridTableStyle
        Me.grdSel = New System.Windows.Forms.DataGrid
        Me.cmnuSel = New System.Windows.Forms.ContextMenu
        Me.mnuAltSel = New System.Windows.Forms.MenuItem
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.fraSel = New System.Windows.Forms.GroupBox
        Me.CheckBox10 = New System.Windows.Forms.CheckBox
        Me.CheckBox9 = New System.Windows.Forms.CheckBox
        Me.CheckBox8 = New System.Windows.Forms.CheckBox
        Me.CheckBox7 = New System.Windows.Forms.CheckBox
        Me.CheckBox6 = New System.Windows.Forms.CheckBox
        Me.CheckBox5 = New System.Windows.Forms.CheckBox
        Me.CheckBox4 = New System.Windows.Forms.CheckBox
        Me.CheckBox3 = New System.Windows.Forms.CheckBox
        Me.CheckBox2 = New System.Windows.Forms.CheckBox
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.lblGpo = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.txtGpo = New System.Windows.Forms.TextBox
        Me.cmnuConGpo = New System.Windows.Forms.ContextMenu
        Me.cmnuGpo = New System.Windows.Forms.MenuItem
        Me.mnuAltGpo = New System.Windows.Forms.MenuItem
        Me.Label17 = New System.Windows.Forms.Label
        Me.cmbRec = New System.Windows.Forms.ComboBox
        Me.picRec = New System.Windows.Forms.PictureBox
        Me.txtDes = New ControlTextBoxString.clase_TextBoxString
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtRec = New System.Windows.Forms.TextBox
        Me.cmnuRec = New System.Windows.Forms.ContextMenu
        Me.mnuConRec = New System.Windows.Forms.MenuItem
        Me.mnuAsigRec = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.mnuDupRec = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.mnuConCatPlu = New System.Windows.Forms.MenuItem
        Me.mnuConPluSinRec = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.txtTipRec = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtUni = New ControlTextBoxString.clase_TextBoxString
        Me.btnLimpiar = New System.Windows.Forms.Button
        Me.cmnuBas = New System.Windows.Forms.ContextMenu
        Me.mnuConBas = New System.Windows.Forms.MenuItem
        Me.cmnuIva = New System.Windows.Forms.ContextMenu
        Me.mnuConIva = New System.Windows.Forms.MenuItem
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblCtoUni = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.lblReg = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.lblCtoInd = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.lblUsoHer = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.lblManInt = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.lblCtoDir = New System.Windows.Forms.Label
        Me.label50 = New System.Windows.Forms.Label
        Me.lblMao = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.lblMap = New System.Windows.Forms.Label
        Me.lable51 = New System.Windows.Forms.Label
        Me.lblEqu = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.lblPusoHer = New System.Windows.Forms.Label
        Me.lblPind = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.PBar1 = New System.Windows.Forms.ProgressBar
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.GuardarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.CortarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.ConsultarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.SelecciónToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ImagenToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.FotoStripButton3 = New System.Windows.Forms.ToolStripButton
        Me.ParametrosStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.CargarPlusToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.Insumo = New NormeZa.DataGridTextBoxColumnNoActiveCell
        Me.Descripcion = New NormeZa.DataGridTextBoxColumnNoActiveCell
        Me.Volumen = New NormeZa.DataGridTextBoxColumnNoActiveCell
        Me.Unidad = New NormeZa.DataGridTextBoxColumnNoActiveCell
        Me.PrecioAnalisis = New NormeZa.DataGridTextBoxColumnNoActiveCell
        Me.Desperdicio = New NormeZa.DataGridTextBoxColumnNoActiveCell
        Me.Extension = New NormeZa.DataGridTextBoxColumnNoActiveCell
        Me.Cve = New NormeZa.DataGridTextBoxColumnNoActiveCell
        Me.Desc = New NormeZa.DataGridTextBoxColumnNoActiveCell
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdSel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraSel.SuspendLayout()
        CType(Me.picRec, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.PictureBox2)
        Me.GroupBox1.Controls.Add(Me.lblDup)
        Me.GroupBox1.Controls.Add(Me.txtPma)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.cmbTip)
        Me.GroupBox1.Controls.Add(Me.btnGrabar)
        Me.GroupBox1.Controls.Add(Me.btnBorrar)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.txtPrep)
        Me.GroupBox1.Controls.Add(Me.grdCdx)
        Me.GroupBox1.Controls.Add(Me.grdSel)
        Me.GroupBox1.Controls.Add(Me.fraSel)
        Me.GroupBox1.Controls.Add(Me.lblGpo)
        Me.GroupBox1.Controls.Add(Me.Label19)
        Me.GroupBox1.Controls.Add(Me.txtGpo)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.cmbRec)
        Me.GroupBox1.Controls.Add(Me.picRec)
        Me.GroupBox1.Controls.Add(Me.txtDes)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtRec)
        Me.GroupBox1.Controls.Add(Me.txtTipRec)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtUni)
        Me.GroupBox1.Controls.Add(Me.btnLimpiar)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 47)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(840, 503)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(24, 120)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(48, 64)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 104
        Me.PictureBox2.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox2, "Corregir todas las observaciones, es importante para controlar su costo.")
        '
        'lblDup
        '
        Me.lblDup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDup.ForeColor = System.Drawing.Color.Red
        Me.lblDup.Location = New System.Drawing.Point(32, 64)
        Me.lblDup.Name = "lblDup"
        Me.lblDup.Size = New System.Drawing.Size(40, 16)
        Me.lblDup.TabIndex = 101
        Me.lblDup.Text = "DUP"
        Me.lblDup.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblDup, "DUPICAR.  Indique el nuevo número y seleccione la receta a duplicar.")
        '
        'txtPma
        '
        Me.txtPma.Location = New System.Drawing.Point(608, 40)
        Me.txtPma.Name = "txtPma"
        Me.txtPma.Size = New System.Drawing.Size(56, 20)
        Me.txtPma.TabIndex = 5
        Me.txtPma.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPma, "Porcentaje de mando intermedio")
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(608, 24)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(56, 16)
        Me.Label6.TabIndex = 100
        Me.Label6.Text = "% Mando"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label6, "Porcentaje de mando intermedio")
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(528, 24)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(72, 16)
        Me.Label14.TabIndex = 92
        Me.Label14.Text = "Clasificación"
        Me.ToolTip1.SetToolTip(Me.Label14, "Tipo de receta")
        '
        'cmbTip
        '
        Me.cmbTip.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTip.Location = New System.Drawing.Point(528, 40)
        Me.cmbTip.Name = "cmbTip"
        Me.cmbTip.Size = New System.Drawing.Size(72, 21)
        Me.cmbTip.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.cmbTip, "Tipo de receta")
        '
        'btnGrabar
        '
        Me.btnGrabar.Image = CType(resources.GetObject("btnGrabar.Image"), System.Drawing.Image)
        Me.btnGrabar.Location = New System.Drawing.Point(800, 219)
        Me.btnGrabar.Name = "btnGrabar"
        Me.btnGrabar.Size = New System.Drawing.Size(24, 24)
        Me.btnGrabar.TabIndex = 90
        Me.ToolTip1.SetToolTip(Me.btnGrabar, "Actualizar insumo o básico")
        '
        'btnBorrar
        '
        Me.btnBorrar.Image = CType(resources.GetObject("btnBorrar.Image"), System.Drawing.Image)
        Me.btnBorrar.Location = New System.Drawing.Point(16, 219)
        Me.btnBorrar.Name = "btnBorrar"
        Me.btnBorrar.Size = New System.Drawing.Size(24, 24)
        Me.btnBorrar.TabIndex = 89
        Me.ToolTip1.SetToolTip(Me.btnBorrar, "Borrar insumo o básico")
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtPde)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.txtVol)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.txtIns)
        Me.GroupBox2.Controls.Add(Me.txtTipIns)
        Me.GroupBox2.Controls.Add(Me.lblIns)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.lblUni)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Location = New System.Drawing.Point(48, 195)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(744, 48)
        Me.GroupBox2.TabIndex = 8
        Me.GroupBox2.TabStop = False
        '
        'txtPde
        '
        Me.txtPde.Location = New System.Drawing.Point(688, 24)
        Me.txtPde.Name = "txtPde"
        Me.txtPde.Size = New System.Drawing.Size(48, 20)
        Me.txtPde.TabIndex = 3
        Me.txtPde.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPde, "Porcentaje de desperdicio")
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(688, 8)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(48, 16)
        Me.Label11.TabIndex = 100
        Me.Label11.Text = "% Desp"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label11, "Porcentaje de desperdicio")
        '
        'txtVol
        '
        Me.txtVol.Location = New System.Drawing.Point(512, 24)
        Me.txtVol.Name = "txtVol"
        Me.txtVol.Size = New System.Drawing.Size(104, 20)
        Me.txtVol.TabIndex = 2
        Me.txtVol.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtVol, "Volumen requerido en la receta")
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 16)
        Me.Label1.TabIndex = 93
        Me.Label1.Text = "Insumo"
        Me.ToolTip1.SetToolTip(Me.Label1, "Clave del insumo o básico")
        '
        'txtIns
        '
        Me.txtIns.ContextMenu = Me.cmnuIns
        Me.txtIns.Location = New System.Drawing.Point(24, 24)
        Me.txtIns.MaxLength = 5
        Me.txtIns.Name = "txtIns"
        Me.txtIns.Size = New System.Drawing.Size(40, 20)
        Me.txtIns.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtIns, "Clic derecho para consultar insumos")
        '
        'cmnuIns
        '
        Me.cmnuIns.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConIns, Me.mnuConInsBas, Me.MenuItem1, Me.mnuAltIns, Me.mnuAltBas})
        '
        'mnuConIns
        '
        Me.mnuConIns.Index = 0
        Me.mnuConIns.Text = "&Consultar insumos"
        '
        'mnuConInsBas
        '
        Me.mnuConInsBas.Index = 1
        Me.mnuConInsBas.Text = "&Consultar básicos"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 2
        Me.MenuItem1.Text = "-"
        '
        'mnuAltIns
        '
        Me.mnuAltIns.Index = 3
        Me.mnuAltIns.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAltInsMp, Me.mnuAltInsMo, Me.mnuAltInsEq})
        Me.mnuAltIns.Text = "Alta de &insumos"
        '
        'mnuAltInsMp
        '
        Me.mnuAltInsMp.Index = 0
        Me.mnuAltInsMp.Text = "Materia &prima"
        '
        'mnuAltInsMo
        '
        Me.mnuAltInsMo.Index = 1
        Me.mnuAltInsMo.Text = "Mano de &obra"
        '
        'mnuAltInsEq
        '
        Me.mnuAltInsEq.Index = 2
        Me.mnuAltInsEq.Text = "&Equipo"
        '
        'mnuAltBas
        '
        Me.mnuAltBas.Index = 4
        Me.mnuAltBas.Text = "Alta de &básicos"
        '
        'txtTipIns
        '
        Me.txtTipIns.ContextMenu = Me.cmnuIns
        Me.txtTipIns.Location = New System.Drawing.Point(8, 24)
        Me.txtTipIns.MaxLength = 1
        Me.txtTipIns.Name = "txtTipIns"
        Me.txtTipIns.Size = New System.Drawing.Size(16, 20)
        Me.txtTipIns.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtTipIns, "Tipo de insumo. Clic derecho para consultar insumos")
        '
        'lblIns
        '
        Me.lblIns.ForeColor = System.Drawing.Color.DimGray
        Me.lblIns.Location = New System.Drawing.Point(64, 24)
        Me.lblIns.Name = "lblIns"
        Me.lblIns.Size = New System.Drawing.Size(448, 20)
        Me.lblIns.TabIndex = 2
        Me.lblIns.Text = "INSUMO"
        Me.lblIns.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblIns, "Descripción del insumo o básico")
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(64, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(448, 16)
        Me.Label3.TabIndex = 94
        Me.Label3.Text = "Descripción del insumo o básico"
        Me.ToolTip1.SetToolTip(Me.Label3, "Descripción del insumo o básico")
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(512, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(104, 16)
        Me.Label9.TabIndex = 98
        Me.Label9.Text = "Volumen"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label9, "Volumen requerido en la receta")
        '
        'lblUni
        '
        Me.lblUni.ForeColor = System.Drawing.Color.DimGray
        Me.lblUni.Location = New System.Drawing.Point(616, 24)
        Me.lblUni.Name = "lblUni"
        Me.lblUni.Size = New System.Drawing.Size(72, 20)
        Me.lblUni.TabIndex = 3
        Me.lblUni.Text = "UNID"
        Me.lblUni.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblUni, "Unidad de análisis")
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(616, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(72, 16)
        Me.Label7.TabIndex = 96
        Me.Label7.Text = "Unidad"
        Me.ToolTip1.SetToolTip(Me.Label7, "Unidad de análisis")
        '
        'txtPrep
        '
        Me.txtPrep.Location = New System.Drawing.Point(16, 429)
        Me.txtPrep.Multiline = True
        Me.txtPrep.Name = "txtPrep"
        Me.txtPrep.Size = New System.Drawing.Size(808, 72)
        Me.txtPrep.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.txtPrep, "Descripción de la preparación")
        '
        'grdCdx
        '
        Me.grdCdx.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdCdx.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.grdCdx.CaptionForeColor = System.Drawing.Color.White
        Me.grdCdx.CaptionVisible = False
        Me.grdCdx.DataMember = ""
        Me.grdCdx.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx.Location = New System.Drawing.Point(16, 242)
        Me.grdCdx.Name = "grdCdx"
        Me.grdCdx.ReadOnly = True
        Me.grdCdx.Size = New System.Drawing.Size(808, 181)
        Me.grdCdx.TabIndex = 88
        Me.grdCdx.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle2})
        Me.ToolTip1.SetToolTip(Me.grdCdx, "Clic o doble clic en registro para modificar")
        '
        'DataGridTableStyle2
        '
        Me.DataGridTableStyle2.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle2.DataGrid = Me.grdCdx
        Me.DataGridTableStyle2.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Insumo, Me.Descripcion, Me.Volumen, Me.Unidad, Me.PrecioAnalisis, Me.Desperdicio, Me.Extension})
        Me.DataGridTableStyle2.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle2.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle2.MappingName = "tblCdx"
        Me.DataGridTableStyle2.ReadOnly = True
        Me.DataGridTableStyle2.RowHeadersVisible = False
        '
        'grdSel
        '
        Me.grdSel.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdSel.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.grdSel.CaptionForeColor = System.Drawing.Color.White
        Me.grdSel.CaptionVisible = False
        Me.grdSel.ContextMenu = Me.cmnuSel
        Me.grdSel.DataMember = ""
        Me.grdSel.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdSel.Location = New System.Drawing.Point(416, 80)
        Me.grdSel.Name = "grdSel"
        Me.grdSel.ReadOnly = True
        Me.grdSel.SelectionBackColor = System.Drawing.SystemColors.ActiveBorder
        Me.grdSel.Size = New System.Drawing.Size(248, 96)
        Me.grdSel.TabIndex = 86
        Me.grdSel.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'cmnuSel
        '
        Me.cmnuSel.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAltSel})
        '
        'mnuAltSel
        '
        Me.mnuAltSel.Index = 0
        Me.mnuAltSel.Text = "&Alta de selección"
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdSel
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Cve, Me.Desc})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.Orange
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "grdSel"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'fraSel
        '
        Me.fraSel.Controls.Add(Me.CheckBox10)
        Me.fraSel.Controls.Add(Me.CheckBox9)
        Me.fraSel.Controls.Add(Me.CheckBox8)
        Me.fraSel.Controls.Add(Me.CheckBox7)
        Me.fraSel.Controls.Add(Me.CheckBox6)
        Me.fraSel.Controls.Add(Me.CheckBox5)
        Me.fraSel.Controls.Add(Me.CheckBox4)
        Me.fraSel.Controls.Add(Me.CheckBox3)
        Me.fraSel.Controls.Add(Me.CheckBox2)
        Me.fraSel.Controls.Add(Me.CheckBox1)
        Me.fraSel.Location = New System.Drawing.Point(215, 124)
        Me.fraSel.Name = "fraSel"
        Me.fraSel.Size = New System.Drawing.Size(184, 52)
        Me.fraSel.TabIndex = 11
        Me.fraSel.TabStop = False
        '
        'CheckBox10
        '
        Me.CheckBox10.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBox10.Location = New System.Drawing.Point(149, 7)
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox10.Size = New System.Drawing.Size(27, 36)
        Me.CheckBox10.TabIndex = 9
        Me.CheckBox10.Text = "10"
        Me.ToolTip1.SetToolTip(Me.CheckBox10, "Centro de costo")
        '
        'CheckBox9
        '
        Me.CheckBox9.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBox9.Location = New System.Drawing.Point(133, 7)
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.Size = New System.Drawing.Size(16, 36)
        Me.CheckBox9.TabIndex = 8
        Me.CheckBox9.Text = "9"
        Me.ToolTip1.SetToolTip(Me.CheckBox9, "Centro de costo")
        '
        'CheckBox8
        '
        Me.CheckBox8.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBox8.Location = New System.Drawing.Point(117, 7)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Size = New System.Drawing.Size(16, 36)
        Me.CheckBox8.TabIndex = 7
        Me.CheckBox8.Text = "8"
        Me.ToolTip1.SetToolTip(Me.CheckBox8, "Centro de costo")
        '
        'CheckBox7
        '
        Me.CheckBox7.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBox7.Location = New System.Drawing.Point(101, 7)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(16, 36)
        Me.CheckBox7.TabIndex = 6
        Me.CheckBox7.Text = "7"
        Me.ToolTip1.SetToolTip(Me.CheckBox7, "Centro de costo")
        '
        'CheckBox6
        '
        Me.CheckBox6.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBox6.Location = New System.Drawing.Point(85, 7)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(16, 36)
        Me.CheckBox6.TabIndex = 5
        Me.CheckBox6.Text = "6"
        Me.ToolTip1.SetToolTip(Me.CheckBox6, "Centro de costo")
        '
        'CheckBox5
        '
        Me.CheckBox5.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBox5.Location = New System.Drawing.Point(69, 7)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(16, 36)
        Me.CheckBox5.TabIndex = 4
        Me.CheckBox5.Text = "5"
        Me.ToolTip1.SetToolTip(Me.CheckBox5, "Centro de costo")
        '
        'CheckBox4
        '
        Me.CheckBox4.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBox4.Location = New System.Drawing.Point(53, 7)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(16, 36)
        Me.CheckBox4.TabIndex = 3
        Me.CheckBox4.Text = "4"
        Me.ToolTip1.SetToolTip(Me.CheckBox4, "Centro de costo")
        '
        'CheckBox3
        '
        Me.CheckBox3.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBox3.Location = New System.Drawing.Point(37, 7)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(16, 36)
        Me.CheckBox3.TabIndex = 2
        Me.CheckBox3.Text = "3"
        Me.ToolTip1.SetToolTip(Me.CheckBox3, "Centro de costo")
        '
        'CheckBox2
        '
        Me.CheckBox2.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBox2.Location = New System.Drawing.Point(21, 7)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(16, 36)
        Me.CheckBox2.TabIndex = 1
        Me.CheckBox2.Text = "2"
        Me.ToolTip1.SetToolTip(Me.CheckBox2, "Centro de costo")
        '
        'CheckBox1
        '
        Me.CheckBox1.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBox1.Location = New System.Drawing.Point(5, 7)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(16, 36)
        Me.CheckBox1.TabIndex = 0
        Me.CheckBox1.Text = "1"
        Me.ToolTip1.SetToolTip(Me.CheckBox1, "Centro de costo")
        '
        'lblGpo
        '
        Me.lblGpo.ForeColor = System.Drawing.Color.DimGray
        Me.lblGpo.Location = New System.Drawing.Point(120, 96)
        Me.lblGpo.Name = "lblGpo"
        Me.lblGpo.Size = New System.Drawing.Size(216, 19)
        Me.lblGpo.TabIndex = 80
        Me.lblGpo.Text = "GRUPO"
        Me.lblGpo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblGpo, "Descripción del grupo")
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(120, 80)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(216, 16)
        Me.Label19.TabIndex = 79
        Me.Label19.Text = "Descripción del grupo"
        Me.ToolTip1.SetToolTip(Me.Label19, "Descripción del grupo")
        '
        'txtGpo
        '
        Me.txtGpo.ContextMenu = Me.cmnuConGpo
        Me.txtGpo.Location = New System.Drawing.Point(80, 96)
        Me.txtGpo.MaxLength = 3
        Me.txtGpo.Name = "txtGpo"
        Me.txtGpo.Size = New System.Drawing.Size(32, 20)
        Me.txtGpo.TabIndex = 6
        Me.txtGpo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtGpo, "Clic derecho para consultar grupos")
        '
        'cmnuConGpo
        '
        Me.cmnuConGpo.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuGpo, Me.mnuAltGpo})
        '
        'cmnuGpo
        '
        Me.cmnuGpo.Index = 0
        Me.cmnuGpo.Text = "&Consultar grupos"
        '
        'mnuAltGpo
        '
        Me.mnuAltGpo.Index = 1
        Me.mnuAltGpo.Text = "&Alta de grupos"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(80, 80)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(32, 16)
        Me.Label17.TabIndex = 76
        Me.Label17.Text = "Gpo"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label17, "Grupo")
        '
        'cmbRec
        '
        Me.cmbRec.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRec.Location = New System.Drawing.Point(672, 152)
        Me.cmbRec.Name = "cmbRec"
        Me.cmbRec.Size = New System.Drawing.Size(152, 21)
        Me.cmbRec.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.cmbRec, "Imagen del insumo")
        '
        'picRec
        '
        Me.picRec.Location = New System.Drawing.Point(672, 24)
        Me.picRec.Name = "picRec"
        Me.picRec.Size = New System.Drawing.Size(152, 128)
        Me.picRec.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picRec.TabIndex = 61
        Me.picRec.TabStop = False
        Me.ToolTip1.SetToolTip(Me.picRec, "Clic para maximizar imágen")
        '
        'txtDes
        '
        Me.txtDes.Location = New System.Drawing.Point(80, 40)
        Me.txtDes.MaxLength = 80
        Me.txtDes.Name = "txtDes"
        Me.txtDes.Size = New System.Drawing.Size(368, 20)
        Me.txtDes.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtDes, "Descripción del concepto o receta")
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.Location = New System.Drawing.Point(16, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 16)
        Me.Label5.TabIndex = 46
        Me.Label5.Text = "Receta"
        Me.ToolTip1.SetToolTip(Me.Label5, "Clave del concepto o receta")
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(80, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(368, 16)
        Me.Label2.TabIndex = 40
        Me.Label2.Text = "Descripción del concepto o receta"
        Me.ToolTip1.SetToolTip(Me.Label2, "Descripción del insumo")
        '
        'txtRec
        '
        Me.txtRec.ContextMenu = Me.cmnuRec
        Me.txtRec.Location = New System.Drawing.Point(32, 40)
        Me.txtRec.MaxLength = 5
        Me.txtRec.Name = "txtRec"
        Me.txtRec.Size = New System.Drawing.Size(40, 20)
        Me.txtRec.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtRec, "Número de Plu.  Clic derecho para consultar recetas.")
        '
        'cmnuRec
        '
        Me.cmnuRec.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConRec, Me.mnuAsigRec, Me.MenuItem2, Me.mnuDupRec, Me.MenuItem3, Me.mnuConCatPlu, Me.mnuConPluSinRec, Me.MenuItem4})
        '
        'mnuConRec
        '
        Me.mnuConRec.Index = 0
        Me.mnuConRec.Text = "&Consultar recetas"
        '
        'mnuAsigRec
        '
        Me.mnuAsigRec.Index = 1
        Me.mnuAsigRec.Text = "&Asignar número de receta"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 2
        Me.MenuItem2.Text = "-"
        '
        'mnuDupRec
        '
        Me.mnuDupRec.Index = 3
        Me.mnuDupRec.Text = "&Duplicar receta"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 4
        Me.MenuItem3.Text = "-"
        '
        'mnuConCatPlu
        '
        Me.mnuConCatPlu.Index = 5
        Me.mnuConCatPlu.Text = "Consultar catálogo de &Plus"
        '
        'mnuConPluSinRec
        '
        Me.mnuConPluSinRec.Index = 6
        Me.mnuConPluSinRec.Text = "Consultar Plus &sin receta"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 7
        Me.MenuItem4.Text = "-"
        '
        'txtTipRec
        '
        Me.txtTipRec.ContextMenu = Me.cmnuRec
        Me.txtTipRec.Location = New System.Drawing.Point(16, 40)
        Me.txtTipRec.MaxLength = 1
        Me.txtTipRec.Name = "txtTipRec"
        Me.txtTipRec.Size = New System.Drawing.Size(16, 20)
        Me.txtTipRec.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtTipRec, "Tipo de insumo")
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(456, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 16)
        Me.Label4.TabIndex = 52
        Me.Label4.Text = "Unidad"
        Me.ToolTip1.SetToolTip(Me.Label4, "Unidad ")
        '
        'txtUni
        '
        Me.txtUni.Location = New System.Drawing.Point(456, 40)
        Me.txtUni.MaxLength = 8
        Me.txtUni.Name = "txtUni"
        Me.txtUni.Size = New System.Drawing.Size(64, 20)
        Me.txtUni.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtUni, "Unidad ")
        '
        'btnLimpiar
        '
        Me.btnLimpiar.Image = CType(resources.GetObject("btnLimpiar.Image"), System.Drawing.Image)
        Me.btnLimpiar.Location = New System.Drawing.Point(800, 219)
        Me.btnLimpiar.Name = "btnLimpiar"
        Me.btnLimpiar.Size = New System.Drawing.Size(24, 24)
        Me.btnLimpiar.TabIndex = 93
        Me.ToolTip1.SetToolTip(Me.btnLimpiar, "Limpiar registro ")
        '
        'cmnuBas
        '
        Me.cmnuBas.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConBas})
        '
        'mnuConBas
        '
        Me.mnuConBas.Index = 0
        Me.mnuConBas.Text = "&Consultar básicos"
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
        Me.imlToolBar.Images.SetKeyName(7, "")
        Me.imlToolBar.Images.SetKeyName(8, "")
        Me.imlToolBar.Images.SetKeyName(9, "")
        Me.imlToolBar.Images.SetKeyName(10, "")
        Me.imlToolBar.Images.SetKeyName(11, "")
        Me.imlToolBar.Images.SetKeyName(12, "")
        Me.imlToolBar.Images.SetKeyName(13, "")
        Me.imlToolBar.Images.SetKeyName(14, "")
        Me.imlToolBar.Images.SetKeyName(15, "")
        Me.imlToolBar.Images.SetKeyName(16, "")
        Me.imlToolBar.Images.SetKeyName(17, "")
        Me.imlToolBar.Images.SetKeyName(18, "")
        Me.imlToolBar.Images.SetKeyName(19, "")
        Me.imlToolBar.Images.SetKeyName(20, "")
        Me.imlToolBar.Images.SetKeyName(21, "")
        Me.imlToolBar.Images.SetKeyName(22, "")
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'lblCtoUni
        '
        Me.lblCtoUni.ForeColor = System.Drawing.Color.Blue
        Me.lblCtoUni.Location = New System.Drawing.Point(376, 64)
        Me.lblCtoUni.Name = "lblCtoUni"
        Me.lblCtoUni.Size = New System.Drawing.Size(112, 20)
        Me.lblCtoUni.TabIndex = 48
        Me.lblCtoUni.Text = "1.00"
        Me.lblCtoUni.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblCtoUni, "Costo directo + Mando intermedio + Uso de herramientas + Costo indirecto")
        '
        'Label8
        '
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(376, 48)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(112, 16)
        Me.Label8.TabIndex = 99
        Me.Label8.Text = "Costo Unitario"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label8, "Costo directo + Mando intermedio + Uso de herramientas + Costo indirecto")
        '
        'lblReg
        '
        Me.lblReg.Location = New System.Drawing.Point(8, 24)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(32, 20)
        Me.lblReg.TabIndex = 100
        Me.lblReg.Text = "1"
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblReg, "Número de insumos")
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(8, 8)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(32, 16)
        Me.Label10.TabIndex = 101
        Me.Label10.Text = "Ins"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label10, "Número de insumos")
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(264, 48)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(112, 16)
        Me.Label12.TabIndex = 103
        Me.Label12.Text = "Costo Indirecto"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label12, "Porcentaje de costo sobre la materia prima.  Costo indirecto.")
        '
        'lblCtoInd
        '
        Me.lblCtoInd.Location = New System.Drawing.Point(264, 64)
        Me.lblCtoInd.Name = "lblCtoInd"
        Me.lblCtoInd.Size = New System.Drawing.Size(112, 20)
        Me.lblCtoInd.TabIndex = 102
        Me.lblCtoInd.Text = "1.00"
        Me.lblCtoInd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblCtoInd, "Porcentaje de costo sobre la materia prima.  Costo indirecto.")
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(152, 48)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(112, 16)
        Me.Label15.TabIndex = 105
        Me.Label15.Text = "Uso de herramientas"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label15, "Porcentaje de costo sobre mano de obra utilizada.")
        '
        'lblUsoHer
        '
        Me.lblUsoHer.Location = New System.Drawing.Point(152, 64)
        Me.lblUsoHer.Name = "lblUsoHer"
        Me.lblUsoHer.Size = New System.Drawing.Size(112, 20)
        Me.lblUsoHer.TabIndex = 104
        Me.lblUsoHer.Text = "1.00"
        Me.lblUsoHer.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblUsoHer, "Porcentaje de costo sobre mano de obra utilizada. Cubiertos")
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(40, 48)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(112, 16)
        Me.Label18.TabIndex = 107
        Me.Label18.Text = "Mando intermedio"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label18, "Porcentaje de costo sobre mano de obra utilizada")
        '
        'lblManInt
        '
        Me.lblManInt.Location = New System.Drawing.Point(40, 64)
        Me.lblManInt.Name = "lblManInt"
        Me.lblManInt.Size = New System.Drawing.Size(112, 20)
        Me.lblManInt.TabIndex = 106
        Me.lblManInt.Text = "1.00"
        Me.lblManInt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblManInt, "Porcentaje de costo sobre mano de obra utilizada. Supervisión chef")
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(376, 8)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(112, 16)
        Me.Label22.TabIndex = 109
        Me.Label22.Text = "Costo directo"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label22, "Costo de materia prima + mano de obra + equipo")
        '
        'lblCtoDir
        '
        Me.lblCtoDir.Location = New System.Drawing.Point(376, 24)
        Me.lblCtoDir.Name = "lblCtoDir"
        Me.lblCtoDir.Size = New System.Drawing.Size(112, 20)
        Me.lblCtoDir.TabIndex = 108
        Me.lblCtoDir.Text = "1.00"
        Me.lblCtoDir.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblCtoDir, "Costo de materia prima + mano de obra + equipo")
        '
        'label50
        '
        Me.label50.Location = New System.Drawing.Point(152, 8)
        Me.label50.Name = "label50"
        Me.label50.Size = New System.Drawing.Size(112, 16)
        Me.label50.TabIndex = 117
        Me.label50.Text = "Mano de obra"
        Me.label50.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.label50, "Costo de mano de obra")
        '
        'lblMao
        '
        Me.lblMao.Location = New System.Drawing.Point(152, 24)
        Me.lblMao.Name = "lblMao"
        Me.lblMao.Size = New System.Drawing.Size(112, 20)
        Me.lblMao.TabIndex = 116
        Me.lblMao.Text = "1.00"
        Me.lblMao.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblMao, "Costo de mano de obra")
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(40, 8)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(112, 16)
        Me.Label20.TabIndex = 119
        Me.Label20.Text = "Materia prima"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label20, "Costo de materia prima")
        '
        'lblMap
        '
        Me.lblMap.Location = New System.Drawing.Point(40, 24)
        Me.lblMap.Name = "lblMap"
        Me.lblMap.Size = New System.Drawing.Size(112, 20)
        Me.lblMap.TabIndex = 118
        Me.lblMap.Text = "1.00"
        Me.lblMap.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblMap, "Costo de materia prima")
        '
        'lable51
        '
        Me.lable51.Location = New System.Drawing.Point(264, 8)
        Me.lable51.Name = "lable51"
        Me.lable51.Size = New System.Drawing.Size(112, 16)
        Me.lable51.TabIndex = 115
        Me.lable51.Text = "Equipo"
        Me.lable51.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lable51, "Costo de equipo")
        '
        'lblEqu
        '
        Me.lblEqu.Location = New System.Drawing.Point(264, 24)
        Me.lblEqu.Name = "lblEqu"
        Me.lblEqu.Size = New System.Drawing.Size(112, 20)
        Me.lblEqu.TabIndex = 114
        Me.lblEqu.Text = "1.00"
        Me.lblEqu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblEqu, "Costo de equipo")
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(8, 32)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(64, 20)
        Me.Label13.TabIndex = 121
        Me.Label13.Text = "% Uso Herr"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label13, "Porcentaje de uso de herramienta")
        '
        'lblPusoHer
        '
        Me.lblPusoHer.ForeColor = System.Drawing.Color.Red
        Me.lblPusoHer.Location = New System.Drawing.Point(72, 32)
        Me.lblPusoHer.Name = "lblPusoHer"
        Me.lblPusoHer.Size = New System.Drawing.Size(56, 20)
        Me.lblPusoHer.TabIndex = 120
        Me.lblPusoHer.Text = "1.00"
        Me.lblPusoHer.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPusoHer, "Porcentaje de uso de herramientas")
        '
        'lblPind
        '
        Me.lblPind.ForeColor = System.Drawing.Color.Red
        Me.lblPind.Location = New System.Drawing.Point(72, 56)
        Me.lblPind.Name = "lblPind"
        Me.lblPind.Size = New System.Drawing.Size(56, 20)
        Me.lblPind.TabIndex = 121
        Me.lblPind.Text = "1.00"
        Me.lblPind.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPind, "Porcentaje de indirectos")
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(8, 56)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(64, 20)
        Me.Label25.TabIndex = 123
        Me.Label25.Text = "% Ind"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label25, "Porcentaje de indirectos")
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(8, 16)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(120, 16)
        Me.Label24.TabIndex = 124
        Me.Label24.Text = "Parámetros"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label24, "Parámetros generales")
        '
        'PBar1
        '
        Me.PBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PBar1.Location = New System.Drawing.Point(0, 652)
        Me.PBar1.Name = "PBar1"
        Me.PBar1.Size = New System.Drawing.Size(854, 16)
        Me.PBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.PBar1.TabIndex = 112
        Me.ToolTip1.SetToolTip(Me.PBar1, "Avance")
        Me.PBar1.Visible = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.label50)
        Me.GroupBox3.Controls.Add(Me.lblMao)
        Me.GroupBox3.Controls.Add(Me.Label20)
        Me.GroupBox3.Controls.Add(Me.lblMap)
        Me.GroupBox3.Controls.Add(Me.lable51)
        Me.GroupBox3.Controls.Add(Me.lblEqu)
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.lblUsoHer)
        Me.GroupBox3.Controls.Add(Me.Label18)
        Me.GroupBox3.Controls.Add(Me.lblManInt)
        Me.GroupBox3.Controls.Add(Me.Label22)
        Me.GroupBox3.Controls.Add(Me.lblCtoDir)
        Me.GroupBox3.Controls.Add(Me.lblCtoUni)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.lblReg)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.lblCtoInd)
        Me.GroupBox3.Location = New System.Drawing.Point(328, 558)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(520, 88)
        Me.GroupBox3.TabIndex = 110
        Me.GroupBox3.TabStop = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label24)
        Me.GroupBox4.Controls.Add(Me.Label25)
        Me.GroupBox4.Controls.Add(Me.lblPind)
        Me.GroupBox4.Controls.Add(Me.lblPusoHer)
        Me.GroupBox4.Controls.Add(Me.Label13)
        Me.GroupBox4.Location = New System.Drawing.Point(184, 558)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(136, 88)
        Me.GroupBox4.TabIndex = 111
        Me.GroupBox4.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuevoToolStripButton, Me.GuardarToolStripButton, Me.CortarToolStripButton, Me.ToolStripSeparator3, Me.ConsultarToolStripButton, Me.SelecciónToolStripButton, Me.ImagenToolStripButton1, Me.ToolStripSeparator1, Me.FotoStripButton3, Me.ParametrosStripButton1, Me.CargarPlusToolStripButton1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(854, 44)
        Me.ToolStrip1.TabIndex = 157
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'NuevoToolStripButton
        '
        Me.NuevoToolStripButton.Image = CType(resources.GetObject("NuevoToolStripButton.Image"), System.Drawing.Image)
        Me.NuevoToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NuevoToolStripButton.Name = "NuevoToolStripButton"
        Me.NuevoToolStripButton.Size = New System.Drawing.Size(46, 41)
        Me.NuevoToolStripButton.Text = "&Nuevo"
        Me.NuevoToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'GuardarToolStripButton
        '
        Me.GuardarToolStripButton.Image = CType(resources.GetObject("GuardarToolStripButton.Image"), System.Drawing.Image)
        Me.GuardarToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.GuardarToolStripButton.Name = "GuardarToolStripButton"
        Me.GuardarToolStripButton.Size = New System.Drawing.Size(53, 41)
        Me.GuardarToolStripButton.Text = "&Guardar"
        Me.GuardarToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'CortarToolStripButton
        '
        Me.CortarToolStripButton.Image = CType(resources.GetObject("CortarToolStripButton.Image"), System.Drawing.Image)
        Me.CortarToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CortarToolStripButton.Name = "CortarToolStripButton"
        Me.CortarToolStripButton.Size = New System.Drawing.Size(43, 41)
        Me.CortarToolStripButton.Text = "&Borrar"
        Me.CortarToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 44)
        '
        'ConsultarToolStripButton
        '
        Me.ConsultarToolStripButton.Image = CType(resources.GetObject("ConsultarToolStripButton.Image"), System.Drawing.Image)
        Me.ConsultarToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ConsultarToolStripButton.Name = "ConsultarToolStripButton"
        Me.ConsultarToolStripButton.Size = New System.Drawing.Size(62, 41)
        Me.ConsultarToolStripButton.Text = "Consultar"
        Me.ConsultarToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ConsultarToolStripButton.ToolTipText = "Consultar recetas"
        '
        'SelecciónToolStripButton
        '
        Me.SelecciónToolStripButton.Image = CType(resources.GetObject("SelecciónToolStripButton.Image"), System.Drawing.Image)
        Me.SelecciónToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SelecciónToolStripButton.Name = "SelecciónToolStripButton"
        Me.SelecciónToolStripButton.Size = New System.Drawing.Size(61, 41)
        Me.SelecciónToolStripButton.Text = "Selección"
        Me.SelecciónToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.SelecciónToolStripButton.ToolTipText = "Asignar selección"
        '
        'ImagenToolStripButton1
        '
        Me.ImagenToolStripButton1.Image = CType(resources.GetObject("ImagenToolStripButton1.Image"), System.Drawing.Image)
        Me.ImagenToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ImagenToolStripButton1.Name = "ImagenToolStripButton1"
        Me.ImagenToolStripButton1.Size = New System.Drawing.Size(51, 41)
        Me.ImagenToolStripButton1.Text = "Imagen"
        Me.ImagenToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ImagenToolStripButton1.ToolTipText = "Limpiar imagen"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 44)
        '
        'FotoStripButton3
        '
        Me.FotoStripButton3.Image = CType(resources.GetObject("FotoStripButton3.Image"), System.Drawing.Image)
        Me.FotoStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.FotoStripButton3.Name = "FotoStripButton3"
        Me.FotoStripButton3.Size = New System.Drawing.Size(35, 41)
        Me.FotoStripButton3.Text = "Foto"
        Me.FotoStripButton3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.FotoStripButton3.ToolTipText = "Tomar foto"
        Me.FotoStripButton3.Visible = False
        '
        'ParametrosStripButton1
        '
        Me.ParametrosStripButton1.Image = CType(resources.GetObject("ParametrosStripButton1.Image"), System.Drawing.Image)
        Me.ParametrosStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ParametrosStripButton1.Name = "ParametrosStripButton1"
        Me.ParametrosStripButton1.Size = New System.Drawing.Size(71, 41)
        Me.ParametrosStripButton1.Text = "Parámetros"
        Me.ParametrosStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ParametrosStripButton1.ToolTipText = "Parámetros"
        '
        'CargarPlusToolStripButton1
        '
        Me.CargarPlusToolStripButton1.Image = CType(resources.GetObject("CargarPlusToolStripButton1.Image"), System.Drawing.Image)
        Me.CargarPlusToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CargarPlusToolStripButton1.Name = "CargarPlusToolStripButton1"
        Me.CargarPlusToolStripButton1.Size = New System.Drawing.Size(71, 41)
        Me.CargarPlusToolStripButton1.Text = "Cargar plus"
        Me.CargarPlusToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CargarPlusToolStripButton1.ToolTipText = "Cargar catálogo de plus local (BDPdv)"
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(8, 624)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 159
        Me.PicLogo.TabStop = False
        '
        'Insumo
        '
        Me.Insumo.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Insumo.Format = ""
        Me.Insumo.FormatInfo = Nothing
        Me.Insumo.HeaderText = "Insumo"
        Me.Insumo.MappingName = "aIns"
        Me.Insumo.NullText = ""
        Me.Insumo.ReadOnly = True
        Me.Insumo.Width = 50
        '
        'Descripcion
        '
        Me.Descripcion.Format = ""
        Me.Descripcion.FormatInfo = Nothing
        Me.Descripcion.HeaderText = "Descripción del insumo"
        Me.Descripcion.MappingName = "aDes"
        Me.Descripcion.NullText = ""
        Me.Descripcion.ReadOnly = True
        Me.Descripcion.Width = 308
        '
        'Volumen
        '
        Me.Volumen.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Volumen.Format = "##0.0000"
        Me.Volumen.FormatInfo = Nothing
        Me.Volumen.HeaderText = "Volumen  ."
        Me.Volumen.MappingName = "aVol"
        Me.Volumen.NullText = ""
        Me.Volumen.ReadOnly = True
        Me.Volumen.Width = 105
        '
        'Unidad
        '
        Me.Unidad.Format = ""
        Me.Unidad.FormatInfo = Nothing
        Me.Unidad.HeaderText = " Unidad"
        Me.Unidad.MappingName = "aUni"
        Me.Unidad.NullText = ""
        Me.Unidad.ReadOnly = True
        Me.Unidad.Width = 64
        '
        'PrecioAnalisis
        '
        Me.PrecioAnalisis.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.PrecioAnalisis.Format = "#,##0.0000"
        Me.PrecioAnalisis.FormatInfo = Nothing
        Me.PrecioAnalisis.HeaderText = "Precio de Análisis  ."
        Me.PrecioAnalisis.MappingName = "aPan"
        Me.PrecioAnalisis.NullText = ""
        Me.PrecioAnalisis.ReadOnly = True
        Me.PrecioAnalisis.Width = 105
        '
        'Desperdicio
        '
        Me.Desperdicio.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Desperdicio.Format = "##0.0000"
        Me.Desperdicio.FormatInfo = Nothing
        Me.Desperdicio.HeaderText = "%Desp  ."
        Me.Desperdicio.MappingName = "aPde"
        Me.Desperdicio.NullText = ""
        Me.Desperdicio.ReadOnly = True
        Me.Desperdicio.Width = 55
        '
        'Extension
        '
        Me.Extension.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Extension.Format = "#,##0.0000"
        Me.Extension.FormatInfo = Nothing
        Me.Extension.HeaderText = "Extensión  ."
        Me.Extension.MappingName = "aExt"
        Me.Extension.NullText = ""
        Me.Extension.ReadOnly = True
        Me.Extension.Width = 105
        '
        'Cve
        '
        Me.Cve.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Cve.Format = ""
        Me.Cve.FormatInfo = Nothing
        Me.Cve.HeaderText = "Clave"
        Me.Cve.MappingName = "aCve"
        Me.Cve.NullText = ""
        Me.Cve.ReadOnly = True
        Me.Cve.Width = 40
        '
        'Desc
        '
        Me.Desc.Format = ""
        Me.Desc.FormatInfo = Nothing
        Me.Desc.HeaderText = "Selección"
        Me.Desc.MappingName = "aDes"
        Me.Desc.NullText = ""
        Me.Desc.ReadOnly = True
        Me.Desc.Width = 190
        '
        'frmPdp_AltaReceta
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(854, 668)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PBar1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPdpu_AltaReceta"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Programación de Producción - Alta de Recetas"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdSel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraSel.ResumeLayout(False)
        CType(Me.picRec, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
End Namespace
