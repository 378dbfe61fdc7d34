Namespace NormeZa
Partial Class frmPdp_MenuPrincipal
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPdp_MenuPrincipal))
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblMsgBD = New System.Windows.Forms.Label
        Me.lblVer = New System.Windows.Forms.Label
        Me.lblNomMes = New System.Windows.Forms.Label
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.sbaPrincipal = New System.Windows.Forms.StatusBar
        Me.sbpNumeroEmpresa = New System.Windows.Forms.StatusBarPanel
        Me.sbpNombreEmpresa = New System.Windows.Forms.StatusBarPanel
        Me.sbpNumeroUsuario = New System.Windows.Forms.StatusBarPanel
        Me.sbpNombreUsuario = New System.Windows.Forms.StatusBarPanel
        Me.Conexion = New System.Windows.Forms.StatusBarPanel
        Me.sbpServidorAutorizado = New System.Windows.Forms.StatusBarPanel
        Me.sbpLicenciaPc = New System.Windows.Forms.StatusBarPanel
        Me.PicSierra = New System.Windows.Forms.PictureBox
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.PicLogoF = New System.Windows.Forms.PictureBox
        Me.picNet = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.picLogoM = New System.Windows.Forms.PictureBox
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.AltasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.AltProgramaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.ALtRecetasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AltAlmacenesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator
        Me.AltGruposToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AltSeleccionesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AltAgrupacionesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.PROCESOToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ProgramaDeProduccióToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CuantificarInsumosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RegistrarEnCardexToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ReportesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RepCatálogosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RepRecetasToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.RepAlmacenesToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator
        Me.RepGruposToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.RepSeleccionesToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.RepAgrupacionesToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.RepProgramaToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem13 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator
        Me.RepCuantificarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RepAnalisisToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator
        Me.RepConsultarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator
        Me.MantenimientoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ParámetrosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DefinirOeridodToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripSeparator
        Me.ProgramaDeproduccionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ModificarToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.BorrarToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem20 = New System.Windows.Forms.ToolStripSeparator
        Me.RegistrarEnCardexToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem21 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItem14 = New System.Windows.Forms.ToolStripSeparator
        Me.ConsultarSeguridadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BorrarSeguridadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem15 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItem16 = New System.Windows.Forms.ToolStripSeparator
        Me.ACercaDeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OpcionesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PeríodoToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.CalculadoraToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ManualToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ManualDeoperaciónToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ManualDeactualizacionesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ProgramaToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.CuantificaToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.RegistraToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        CType(Me.sbpNumeroEmpresa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpNombreEmpresa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpNumeroUsuario, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpNombreUsuario, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Conexion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpServidorAutorizado, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpLicenciaPc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicSierra, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogoF, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picNet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLogoM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Timer2
        '
        Me.Timer2.Interval = 1000
        '
        'lblMsgBD
        '
        Me.lblMsgBD.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMsgBD.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsgBD.ForeColor = System.Drawing.Color.Red
        Me.lblMsgBD.Location = New System.Drawing.Point(212, 497)
        Me.lblMsgBD.Name = "lblMsgBD"
        Me.lblMsgBD.Size = New System.Drawing.Size(168, 26)
        Me.lblMsgBD.TabIndex = 117
        Me.lblMsgBD.Text = "Interfase a Contabilidad inactivada.  BDCnt_000999_2008 sin conexión."
        Me.ToolTip1.SetToolTip(Me.lblMsgBD, "Interfase a Contabilidad inactivada.")
        Me.lblMsgBD.Visible = False
        '
        'lblVer
        '
        Me.lblVer.AutoSize = True
        Me.lblVer.BackColor = System.Drawing.Color.Transparent
        Me.lblVer.Font = New System.Drawing.Font("Roboto", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVer.ForeColor = System.Drawing.Color.DodgerBlue
        Me.lblVer.Location = New System.Drawing.Point(46, 554)
        Me.lblVer.Name = "lblVer"
        Me.lblVer.Size = New System.Drawing.Size(144, 18)
        Me.lblVer.TabIndex = 139
        Me.lblVer.Text = "Versión  1.1.2.10501"
        Me.ToolTip1.SetToolTip(Me.lblVer, "Versión")
        '
        'lblNomMes
        '
        Me.lblNomMes.AutoSize = True
        Me.lblNomMes.BackColor = System.Drawing.Color.Transparent
        Me.lblNomMes.Font = New System.Drawing.Font("Roboto", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomMes.ForeColor = System.Drawing.Color.DodgerBlue
        Me.lblNomMes.Location = New System.Drawing.Point(228, 554)
        Me.lblNomMes.Name = "lblNomMes"
        Me.lblNomMes.Size = New System.Drawing.Size(84, 18)
        Me.lblNomMes.TabIndex = 140
        Me.lblNomMes.Text = "Septiembre"
        Me.ToolTip1.SetToolTip(Me.lblNomMes, "Mes de operación")
        '
        'Timer1
        '
        Me.Timer1.Interval = 10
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
        '
        'sbaPrincipal
        '
        Me.sbaPrincipal.Location = New System.Drawing.Point(0, 553)
        Me.sbaPrincipal.Name = "sbaPrincipal"
        Me.sbaPrincipal.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.sbpNumeroEmpresa, Me.sbpNombreEmpresa, Me.sbpNumeroUsuario, Me.sbpNombreUsuario, Me.Conexion, Me.sbpServidorAutorizado, Me.sbpLicenciaPc})
        Me.sbaPrincipal.ShowPanels = True
        Me.sbaPrincipal.Size = New System.Drawing.Size(640, 22)
        Me.sbaPrincipal.SizingGrip = False
        Me.sbaPrincipal.TabIndex = 23
        Me.sbaPrincipal.Visible = False
        '
        'sbpNumeroEmpresa
        '
        Me.sbpNumeroEmpresa.Icon = CType(resources.GetObject("sbpNumeroEmpresa.Icon"), System.Drawing.Icon)
        Me.sbpNumeroEmpresa.Name = "sbpNumeroEmpresa"
        Me.sbpNumeroEmpresa.ToolTipText = "Número de licencia autorizada"
        Me.sbpNumeroEmpresa.Width = 65
        '
        'sbpNombreEmpresa
        '
        Me.sbpNombreEmpresa.Name = "sbpNombreEmpresa"
        Me.sbpNombreEmpresa.ToolTipText = "Nombre de empresa autorizada"
        Me.sbpNombreEmpresa.Width = 230
        '
        'sbpNumeroUsuario
        '
        Me.sbpNumeroUsuario.Icon = CType(resources.GetObject("sbpNumeroUsuario.Icon"), System.Drawing.Icon)
        Me.sbpNumeroUsuario.Name = "sbpNumeroUsuario"
        Me.sbpNumeroUsuario.ToolTipText = "Número de usuario"
        Me.sbpNumeroUsuario.Width = 55
        '
        'sbpNombreUsuario
        '
        Me.sbpNombreUsuario.Name = "sbpNombreUsuario"
        Me.sbpNombreUsuario.ToolTipText = "Nombre de usuario"
        Me.sbpNombreUsuario.Width = 230
        '
        'Conexion
        '
        Me.Conexion.Icon = CType(resources.GetObject("Conexion.Icon"), System.Drawing.Icon)
        Me.Conexion.Name = "Conexion"
        Me.Conexion.ToolTipText = "Conexión"
        Me.Conexion.Width = 70
        '
        'sbpServidorAutorizado
        '
        Me.sbpServidorAutorizado.Icon = CType(resources.GetObject("sbpServidorAutorizado.Icon"), System.Drawing.Icon)
        Me.sbpServidorAutorizado.Name = "sbpServidorAutorizado"
        Me.sbpServidorAutorizado.ToolTipText = "Servidor Autorizado"
        Me.sbpServidorAutorizado.Width = 200
        '
        'sbpLicenciaPc
        '
        Me.sbpLicenciaPc.Name = "sbpLicenciaPc"
        Me.sbpLicenciaPc.ToolTipText = "Licencia Pc autorizada"
        Me.sbpLicenciaPc.Width = 50
        '
        'PicSierra
        '
        Me.PicSierra.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PicSierra.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PicSierra.Image = CType(resources.GetObject("PicSierra.Image"), System.Drawing.Image)
        Me.PicSierra.Location = New System.Drawing.Point(259, 382)
        Me.PicSierra.Name = "PicSierra"
        Me.PicSierra.Size = New System.Drawing.Size(0, 99)
        Me.PicSierra.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicSierra.TabIndex = 24
        Me.PicSierra.TabStop = False
        Me.PicSierra.Visible = False
        '
        'PicLogo
        '
        Me.PicLogo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(24, 480)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(96, 88)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 25
        Me.PicLogo.TabStop = False
        Me.PicLogo.Visible = False
        '
        'PicLogoF
        '
        Me.PicLogoF.Image = CType(resources.GetObject("PicLogoF.Image"), System.Drawing.Image)
        Me.PicLogoF.Location = New System.Drawing.Point(126, 497)
        Me.PicLogoF.Name = "PicLogoF"
        Me.PicLogoF.Size = New System.Drawing.Size(80, 24)
        Me.PicLogoF.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogoF.TabIndex = 26
        Me.PicLogoF.TabStop = False
        Me.PicLogoF.Visible = False
        '
        'picNet
        '
        Me.picNet.Image = CType(resources.GetObject("picNet.Image"), System.Drawing.Image)
        Me.picNet.Location = New System.Drawing.Point(433, 409)
        Me.picNet.Name = "picNet"
        Me.picNet.Size = New System.Drawing.Size(19, 16)
        Me.picNet.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picNet.TabIndex = 135
        Me.picNet.TabStop = False
        Me.picNet.Visible = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DodgerBlue
        Me.Label1.ImageList = Me.imlToolBar
        Me.Label1.Location = New System.Drawing.Point(3, 195)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(361, 30)
        Me.Label1.TabIndex = 137
        Me.Label1.Text = "PROGRAMACION DE PRODUCCION"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'picLogoM
        '
        Me.picLogoM.BackColor = System.Drawing.Color.Transparent
        Me.picLogoM.BackgroundImage = CType(resources.GetObject("picLogoM.BackgroundImage"), System.Drawing.Image)
        Me.picLogoM.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picLogoM.Location = New System.Drawing.Point(69, 238)
        Me.picLogoM.Name = "picLogoM"
        Me.picLogoM.Size = New System.Drawing.Size(204, 85)
        Me.picLogoM.TabIndex = 138
        Me.picLogoM.TabStop = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AltasToolStripMenuItem, Me.ReportesToolStripMenuItem, Me.MantenimientoToolStripMenuItem, Me.ACercaDeToolStripMenuItem, Me.OpcionesToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(640, 27)
        Me.MenuStrip1.TabIndex = 144
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'AltasToolStripMenuItem
        '
        Me.AltasToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator1, Me.AltProgramaToolStripMenuItem, Me.ToolStripMenuItem1, Me.ALtRecetasToolStripMenuItem, Me.AltAlmacenesToolStripMenuItem, Me.ToolStripMenuItem3, Me.AltGruposToolStripMenuItem, Me.AltSeleccionesToolStripMenuItem, Me.AltAgrupacionesToolStripMenuItem, Me.ToolStripSeparator2, Me.PROCESOToolStripMenuItem, Me.ProgramaDeProduccióToolStripMenuItem, Me.CuantificarInsumosToolStripMenuItem, Me.RegistrarEnCardexToolStripMenuItem1})
        Me.AltasToolStripMenuItem.Image = CType(resources.GetObject("AltasToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AltasToolStripMenuItem.Name = "AltasToolStripMenuItem"
        Me.AltasToolStripMenuItem.Size = New System.Drawing.Size(67, 23)
        Me.AltasToolStripMenuItem.Text = "&Altas"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(241, 6)
        '
        'AltProgramaToolStripMenuItem
        '
        Me.AltProgramaToolStripMenuItem.Image = CType(resources.GetObject("AltProgramaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AltProgramaToolStripMenuItem.Name = "AltProgramaToolStripMenuItem"
        Me.AltProgramaToolStripMenuItem.Size = New System.Drawing.Size(244, 24)
        Me.AltProgramaToolStripMenuItem.Text = "&Programa de Producción"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(241, 6)
        '
        'ALtRecetasToolStripMenuItem
        '
        Me.ALtRecetasToolStripMenuItem.Image = CType(resources.GetObject("ALtRecetasToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ALtRecetasToolStripMenuItem.Name = "ALtRecetasToolStripMenuItem"
        Me.ALtRecetasToolStripMenuItem.Size = New System.Drawing.Size(244, 24)
        Me.ALtRecetasToolStripMenuItem.Text = "&Recetas"
        '
        'AltAlmacenesToolStripMenuItem
        '
        Me.AltAlmacenesToolStripMenuItem.Image = CType(resources.GetObject("AltAlmacenesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AltAlmacenesToolStripMenuItem.Name = "AltAlmacenesToolStripMenuItem"
        Me.AltAlmacenesToolStripMenuItem.Size = New System.Drawing.Size(244, 24)
        Me.AltAlmacenesToolStripMenuItem.Text = "&Almacenes"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(241, 6)
        '
        'AltGruposToolStripMenuItem
        '
        Me.AltGruposToolStripMenuItem.Image = CType(resources.GetObject("AltGruposToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AltGruposToolStripMenuItem.Name = "AltGruposToolStripMenuItem"
        Me.AltGruposToolStripMenuItem.Size = New System.Drawing.Size(244, 24)
        Me.AltGruposToolStripMenuItem.Text = "&Grupos de recetas"
        '
        'AltSeleccionesToolStripMenuItem
        '
        Me.AltSeleccionesToolStripMenuItem.Image = CType(resources.GetObject("AltSeleccionesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AltSeleccionesToolStripMenuItem.Name = "AltSeleccionesToolStripMenuItem"
        Me.AltSeleccionesToolStripMenuItem.Size = New System.Drawing.Size(244, 24)
        Me.AltSeleccionesToolStripMenuItem.Text = "&Selecciones"
        '
        'AltAgrupacionesToolStripMenuItem
        '
        Me.AltAgrupacionesToolStripMenuItem.Image = CType(resources.GetObject("AltAgrupacionesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AltAgrupacionesToolStripMenuItem.Name = "AltAgrupacionesToolStripMenuItem"
        Me.AltAgrupacionesToolStripMenuItem.Size = New System.Drawing.Size(244, 24)
        Me.AltAgrupacionesToolStripMenuItem.Text = "Agr&upaciones"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(241, 6)
        '
        'PROCESOToolStripMenuItem
        '
        Me.PROCESOToolStripMenuItem.Name = "PROCESOToolStripMenuItem"
        Me.PROCESOToolStripMenuItem.Size = New System.Drawing.Size(244, 24)
        Me.PROCESOToolStripMenuItem.Text = "PROCESO"
        Me.PROCESOToolStripMenuItem.Visible = False
        '
        'ProgramaDeProduccióToolStripMenuItem
        '
        Me.ProgramaDeProduccióToolStripMenuItem.Image = CType(resources.GetObject("ProgramaDeProduccióToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ProgramaDeProduccióToolStripMenuItem.Name = "ProgramaDeProduccióToolStripMenuItem"
        Me.ProgramaDeProduccióToolStripMenuItem.Size = New System.Drawing.Size(244, 24)
        Me.ProgramaDeProduccióToolStripMenuItem.Text = "1. Programa de Producción"
        Me.ProgramaDeProduccióToolStripMenuItem.Visible = False
        '
        'CuantificarInsumosToolStripMenuItem
        '
        Me.CuantificarInsumosToolStripMenuItem.Image = CType(resources.GetObject("CuantificarInsumosToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CuantificarInsumosToolStripMenuItem.Name = "CuantificarInsumosToolStripMenuItem"
        Me.CuantificarInsumosToolStripMenuItem.Size = New System.Drawing.Size(244, 24)
        Me.CuantificarInsumosToolStripMenuItem.Text = "2. Cuantificar insumos"
        Me.CuantificarInsumosToolStripMenuItem.Visible = False
        '
        'RegistrarEnCardexToolStripMenuItem1
        '
        Me.RegistrarEnCardexToolStripMenuItem1.Image = CType(resources.GetObject("RegistrarEnCardexToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.RegistrarEnCardexToolStripMenuItem1.Name = "RegistrarEnCardexToolStripMenuItem1"
        Me.RegistrarEnCardexToolStripMenuItem1.Size = New System.Drawing.Size(244, 24)
        Me.RegistrarEnCardexToolStripMenuItem1.Text = "3. Registrar en cardex"
        Me.RegistrarEnCardexToolStripMenuItem1.Visible = False
        '
        'ReportesToolStripMenuItem
        '
        Me.ReportesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RepCatálogosToolStripMenuItem, Me.ToolStripMenuItem2, Me.RepProgramaToolStripMenuItem1, Me.ToolStripMenuItem5, Me.RepCuantificarToolStripMenuItem, Me.RepAnalisisToolStripMenuItem, Me.ToolStripMenuItem6, Me.RepConsultarToolStripMenuItem, Me.ToolStripMenuItem7})
        Me.ReportesToolStripMenuItem.Image = CType(resources.GetObject("ReportesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ReportesToolStripMenuItem.Name = "ReportesToolStripMenuItem"
        Me.ReportesToolStripMenuItem.Size = New System.Drawing.Size(91, 23)
        Me.ReportesToolStripMenuItem.Text = "&Reportes"
        '
        'RepCatálogosToolStripMenuItem
        '
        Me.RepCatálogosToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RepRecetasToolStripMenuItem1, Me.RepAlmacenesToolStripMenuItem1, Me.ToolStripMenuItem8, Me.RepGruposToolStripMenuItem1, Me.RepSeleccionesToolStripMenuItem1, Me.RepAgrupacionesToolStripMenuItem1, Me.ToolStripMenuItem9})
        Me.RepCatálogosToolStripMenuItem.Image = CType(resources.GetObject("RepCatálogosToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RepCatálogosToolStripMenuItem.Name = "RepCatálogosToolStripMenuItem"
        Me.RepCatálogosToolStripMenuItem.Size = New System.Drawing.Size(303, 24)
        Me.RepCatálogosToolStripMenuItem.Text = "C&atálogos"
        '
        'RepRecetasToolStripMenuItem1
        '
        Me.RepRecetasToolStripMenuItem1.Image = CType(resources.GetObject("RepRecetasToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.RepRecetasToolStripMenuItem1.Name = "RepRecetasToolStripMenuItem1"
        Me.RepRecetasToolStripMenuItem1.Size = New System.Drawing.Size(161, 24)
        Me.RepRecetasToolStripMenuItem1.Text = "&Recetas"
        '
        'RepAlmacenesToolStripMenuItem1
        '
        Me.RepAlmacenesToolStripMenuItem1.Image = CType(resources.GetObject("RepAlmacenesToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.RepAlmacenesToolStripMenuItem1.Name = "RepAlmacenesToolStripMenuItem1"
        Me.RepAlmacenesToolStripMenuItem1.Size = New System.Drawing.Size(161, 24)
        Me.RepAlmacenesToolStripMenuItem1.Text = "&Almacenes"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(158, 6)
        '
        'RepGruposToolStripMenuItem1
        '
        Me.RepGruposToolStripMenuItem1.Image = CType(resources.GetObject("RepGruposToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.RepGruposToolStripMenuItem1.Name = "RepGruposToolStripMenuItem1"
        Me.RepGruposToolStripMenuItem1.Size = New System.Drawing.Size(161, 24)
        Me.RepGruposToolStripMenuItem1.Text = "&Grupos"
        '
        'RepSeleccionesToolStripMenuItem1
        '
        Me.RepSeleccionesToolStripMenuItem1.Image = CType(resources.GetObject("RepSeleccionesToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.RepSeleccionesToolStripMenuItem1.Name = "RepSeleccionesToolStripMenuItem1"
        Me.RepSeleccionesToolStripMenuItem1.Size = New System.Drawing.Size(161, 24)
        Me.RepSeleccionesToolStripMenuItem1.Text = "&Selecciones"
        '
        'RepAgrupacionesToolStripMenuItem1
        '
        Me.RepAgrupacionesToolStripMenuItem1.Image = CType(resources.GetObject("RepAgrupacionesToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.RepAgrupacionesToolStripMenuItem1.Name = "RepAgrupacionesToolStripMenuItem1"
        Me.RepAgrupacionesToolStripMenuItem1.Size = New System.Drawing.Size(161, 24)
        Me.RepAgrupacionesToolStripMenuItem1.Text = "Ag&rupaciones"
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(158, 6)
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(300, 6)
        '
        'RepProgramaToolStripMenuItem1
        '
        Me.RepProgramaToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem13})
        Me.RepProgramaToolStripMenuItem1.Image = CType(resources.GetObject("RepProgramaToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.RepProgramaToolStripMenuItem1.Name = "RepProgramaToolStripMenuItem1"
        Me.RepProgramaToolStripMenuItem1.Size = New System.Drawing.Size(303, 24)
        Me.RepProgramaToolStripMenuItem1.Text = "&Prograrma de Producción"
        '
        'ToolStripMenuItem13
        '
        Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        Me.ToolStripMenuItem13.Size = New System.Drawing.Size(57, 6)
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(300, 6)
        '
        'RepCuantificarToolStripMenuItem
        '
        Me.RepCuantificarToolStripMenuItem.Image = CType(resources.GetObject("RepCuantificarToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RepCuantificarToolStripMenuItem.Name = "RepCuantificarToolStripMenuItem"
        Me.RepCuantificarToolStripMenuItem.Size = New System.Drawing.Size(303, 24)
        Me.RepCuantificarToolStripMenuItem.Text = "&Cuantificar insumos"
        '
        'RepAnalisisToolStripMenuItem
        '
        Me.RepAnalisisToolStripMenuItem.Image = CType(resources.GetObject("RepAnalisisToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RepAnalisisToolStripMenuItem.Name = "RepAnalisisToolStripMenuItem"
        Me.RepAnalisisToolStripMenuItem.Size = New System.Drawing.Size(303, 24)
        Me.RepAnalisisToolStripMenuItem.Text = "&Análisis de programas de producción"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(300, 6)
        '
        'RepConsultarToolStripMenuItem
        '
        Me.RepConsultarToolStripMenuItem.Image = CType(resources.GetObject("RepConsultarToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RepConsultarToolStripMenuItem.Name = "RepConsultarToolStripMenuItem"
        Me.RepConsultarToolStripMenuItem.Size = New System.Drawing.Size(303, 24)
        Me.RepConsultarToolStripMenuItem.Text = "C&onsultar documentos"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(300, 6)
        '
        'MantenimientoToolStripMenuItem
        '
        Me.MantenimientoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ParámetrosToolStripMenuItem, Me.DefinirOeridodToolStripMenuItem, Me.ToolStripMenuItem11, Me.ProgramaDeproduccionToolStripMenuItem, Me.ToolStripMenuItem14, Me.ConsultarSeguridadToolStripMenuItem, Me.BorrarSeguridadToolStripMenuItem, Me.ToolStripMenuItem15, Me.ToolStripMenuItem16})
        Me.MantenimientoToolStripMenuItem.Image = CType(resources.GetObject("MantenimientoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.MantenimientoToolStripMenuItem.Name = "MantenimientoToolStripMenuItem"
        Me.MantenimientoToolStripMenuItem.Size = New System.Drawing.Size(131, 23)
        Me.MantenimientoToolStripMenuItem.Text = "&Mantenimiento"
        '
        'ParámetrosToolStripMenuItem
        '
        Me.ParámetrosToolStripMenuItem.Image = CType(resources.GetObject("ParámetrosToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ParámetrosToolStripMenuItem.Name = "ParámetrosToolStripMenuItem"
        Me.ParámetrosToolStripMenuItem.Size = New System.Drawing.Size(229, 24)
        Me.ParámetrosToolStripMenuItem.Text = "Parámetros"
        '
        'DefinirOeridodToolStripMenuItem
        '
        Me.DefinirOeridodToolStripMenuItem.Image = CType(resources.GetObject("DefinirOeridodToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DefinirOeridodToolStripMenuItem.Name = "DefinirOeridodToolStripMenuItem"
        Me.DefinirOeridodToolStripMenuItem.Size = New System.Drawing.Size(229, 24)
        Me.DefinirOeridodToolStripMenuItem.Text = "&Definir Período"
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(226, 6)
        '
        'ProgramaDeproduccionToolStripMenuItem
        '
        Me.ProgramaDeproduccionToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ModificarToolStripMenuItem1, Me.BorrarToolStripMenuItem1, Me.ToolStripMenuItem20, Me.RegistrarEnCardexToolStripMenuItem, Me.ToolStripMenuItem21})
        Me.ProgramaDeproduccionToolStripMenuItem.Image = CType(resources.GetObject("ProgramaDeproduccionToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ProgramaDeproduccionToolStripMenuItem.Name = "ProgramaDeproduccionToolStripMenuItem"
        Me.ProgramaDeproduccionToolStripMenuItem.Size = New System.Drawing.Size(229, 24)
        Me.ProgramaDeproduccionToolStripMenuItem.Text = "&Programa de Producción"
        '
        'ModificarToolStripMenuItem1
        '
        Me.ModificarToolStripMenuItem1.Image = CType(resources.GetObject("ModificarToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.ModificarToolStripMenuItem1.Name = "ModificarToolStripMenuItem1"
        Me.ModificarToolStripMenuItem1.Size = New System.Drawing.Size(194, 24)
        Me.ModificarToolStripMenuItem1.Text = "&Modificar"
        '
        'BorrarToolStripMenuItem1
        '
        Me.BorrarToolStripMenuItem1.Image = CType(resources.GetObject("BorrarToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.BorrarToolStripMenuItem1.Name = "BorrarToolStripMenuItem1"
        Me.BorrarToolStripMenuItem1.Size = New System.Drawing.Size(194, 24)
        Me.BorrarToolStripMenuItem1.Text = "&Borrar"
        '
        'ToolStripMenuItem20
        '
        Me.ToolStripMenuItem20.Name = "ToolStripMenuItem20"
        Me.ToolStripMenuItem20.Size = New System.Drawing.Size(191, 6)
        '
        'RegistrarEnCardexToolStripMenuItem
        '
        Me.RegistrarEnCardexToolStripMenuItem.Image = CType(resources.GetObject("RegistrarEnCardexToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RegistrarEnCardexToolStripMenuItem.Name = "RegistrarEnCardexToolStripMenuItem"
        Me.RegistrarEnCardexToolStripMenuItem.Size = New System.Drawing.Size(194, 24)
        Me.RegistrarEnCardexToolStripMenuItem.Text = "&Registrar en cardex"
        Me.RegistrarEnCardexToolStripMenuItem.Visible = False
        '
        'ToolStripMenuItem21
        '
        Me.ToolStripMenuItem21.Name = "ToolStripMenuItem21"
        Me.ToolStripMenuItem21.Size = New System.Drawing.Size(191, 6)
        '
        'ToolStripMenuItem14
        '
        Me.ToolStripMenuItem14.Name = "ToolStripMenuItem14"
        Me.ToolStripMenuItem14.Size = New System.Drawing.Size(226, 6)
        '
        'ConsultarSeguridadToolStripMenuItem
        '
        Me.ConsultarSeguridadToolStripMenuItem.Image = CType(resources.GetObject("ConsultarSeguridadToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ConsultarSeguridadToolStripMenuItem.Name = "ConsultarSeguridadToolStripMenuItem"
        Me.ConsultarSeguridadToolStripMenuItem.Size = New System.Drawing.Size(229, 24)
        Me.ConsultarSeguridadToolStripMenuItem.Text = "&Consultar Seguridad"
        '
        'BorrarSeguridadToolStripMenuItem
        '
        Me.BorrarSeguridadToolStripMenuItem.Image = CType(resources.GetObject("BorrarSeguridadToolStripMenuItem.Image"), System.Drawing.Image)
        Me.BorrarSeguridadToolStripMenuItem.Name = "BorrarSeguridadToolStripMenuItem"
        Me.BorrarSeguridadToolStripMenuItem.Size = New System.Drawing.Size(229, 24)
        Me.BorrarSeguridadToolStripMenuItem.Text = "Borrar &Seguridad"
        '
        'ToolStripMenuItem15
        '
        Me.ToolStripMenuItem15.Name = "ToolStripMenuItem15"
        Me.ToolStripMenuItem15.Size = New System.Drawing.Size(226, 6)
        '
        'ToolStripMenuItem16
        '
        Me.ToolStripMenuItem16.Name = "ToolStripMenuItem16"
        Me.ToolStripMenuItem16.Size = New System.Drawing.Size(226, 6)
        '
        'ACercaDeToolStripMenuItem
        '
        Me.ACercaDeToolStripMenuItem.Image = CType(resources.GetObject("ACercaDeToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ACercaDeToolStripMenuItem.Name = "ACercaDeToolStripMenuItem"
        Me.ACercaDeToolStripMenuItem.Size = New System.Drawing.Size(158, 23)
        Me.ACercaDeToolStripMenuItem.Text = "A&cerca De               "
        '
        'OpcionesToolStripMenuItem
        '
        Me.OpcionesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PeríodoToolStripMenuItem1, Me.CalculadoraToolStripMenuItem, Me.ManualToolStripMenuItem})
        Me.OpcionesToolStripMenuItem.Image = CType(resources.GetObject("OpcionesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.OpcionesToolStripMenuItem.Name = "OpcionesToolStripMenuItem"
        Me.OpcionesToolStripMenuItem.Size = New System.Drawing.Size(125, 23)
        Me.OpcionesToolStripMenuItem.Text = "Acceso &directo"
        '
        'PeríodoToolStripMenuItem1
        '
        Me.PeríodoToolStripMenuItem1.Image = CType(resources.GetObject("PeríodoToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.PeríodoToolStripMenuItem1.Name = "PeríodoToolStripMenuItem1"
        Me.PeríodoToolStripMenuItem1.Size = New System.Drawing.Size(152, 24)
        Me.PeríodoToolStripMenuItem1.Text = "&Período"
        '
        'CalculadoraToolStripMenuItem
        '
        Me.CalculadoraToolStripMenuItem.Image = CType(resources.GetObject("CalculadoraToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CalculadoraToolStripMenuItem.Name = "CalculadoraToolStripMenuItem"
        Me.CalculadoraToolStripMenuItem.Size = New System.Drawing.Size(152, 24)
        Me.CalculadoraToolStripMenuItem.Text = "&Calculadora"
        '
        'ManualToolStripMenuItem
        '
        Me.ManualToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ManualDeoperaciónToolStripMenuItem, Me.ManualDeactualizacionesToolStripMenuItem})
        Me.ManualToolStripMenuItem.Image = CType(resources.GetObject("ManualToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ManualToolStripMenuItem.Name = "ManualToolStripMenuItem"
        Me.ManualToolStripMenuItem.Size = New System.Drawing.Size(152, 24)
        Me.ManualToolStripMenuItem.Text = "&Manuales"
        '
        'ManualDeoperaciónToolStripMenuItem
        '
        Me.ManualDeoperaciónToolStripMenuItem.Image = CType(resources.GetObject("ManualDeoperaciónToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ManualDeoperaciónToolStripMenuItem.Name = "ManualDeoperaciónToolStripMenuItem"
        Me.ManualDeoperaciónToolStripMenuItem.Size = New System.Drawing.Size(237, 24)
        Me.ManualDeoperaciónToolStripMenuItem.Text = "Manual del &usuario"
        '
        'ManualDeactualizacionesToolStripMenuItem
        '
        Me.ManualDeactualizacionesToolStripMenuItem.Image = CType(resources.GetObject("ManualDeactualizacionesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ManualDeactualizacionesToolStripMenuItem.Name = "ManualDeactualizacionesToolStripMenuItem"
        Me.ManualDeactualizacionesToolStripMenuItem.Size = New System.Drawing.Size(237, 24)
        Me.ManualDeactualizacionesToolStripMenuItem.Text = "Manual de &actualizaciones"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.Transparent
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ProgramaToolStripButton1, Me.CuantificaToolStripButton1, Me.RegistraToolStripButton2})
        Me.ToolStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 27)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(640, 25)
        Me.ToolStrip1.TabIndex = 147
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ProgramaToolStripButton1
        '
        Me.ProgramaToolStripButton1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProgramaToolStripButton1.Image = CType(resources.GetObject("ProgramaToolStripButton1.Image"), System.Drawing.Image)
        Me.ProgramaToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ProgramaToolStripButton1.Name = "ProgramaToolStripButton1"
        Me.ProgramaToolStripButton1.Size = New System.Drawing.Size(117, 22)
        Me.ProgramaToolStripButton1.Text = " 1. Programar  "
        Me.ProgramaToolStripButton1.ToolTipText = "Prrgrama de producción"
        '
        'CuantificaToolStripButton1
        '
        Me.CuantificaToolStripButton1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CuantificaToolStripButton1.Image = CType(resources.GetObject("CuantificaToolStripButton1.Image"), System.Drawing.Image)
        Me.CuantificaToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CuantificaToolStripButton1.Name = "CuantificaToolStripButton1"
        Me.CuantificaToolStripButton1.Size = New System.Drawing.Size(115, 22)
        Me.CuantificaToolStripButton1.Text = " 2. Cuantificar  "
        Me.CuantificaToolStripButton1.ToolTipText = "Cuantifica insumos"
        '
        'RegistraToolStripButton2
        '
        Me.RegistraToolStripButton2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RegistraToolStripButton2.Image = CType(resources.GetObject("RegistraToolStripButton2.Image"), System.Drawing.Image)
        Me.RegistraToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.RegistraToolStripButton2.Name = "RegistraToolStripButton2"
        Me.RegistraToolStripButton2.Size = New System.Drawing.Size(99, 22)
        Me.RegistraToolStripButton2.Text = " 3. Registrar"
        Me.RegistraToolStripButton2.ToolTipText = "Registra en cardex"
        Me.RegistraToolStripButton2.Visible = False
        '
        'frmPdp_MenuPrincipal
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(640, 575)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.lblNomMes)
        Me.Controls.Add(Me.lblVer)
        Me.Controls.Add(Me.picLogoM)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.picNet)
        Me.Controls.Add(Me.lblMsgBD)
        Me.Controls.Add(Me.PicLogoF)
        Me.Controls.Add(Me.PicSierra)
        Me.Controls.Add(Me.sbaPrincipal)
        Me.Controls.Add(Me.PicLogo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.Name = "frmPdp_MenuPrincipal"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Programación de Producción - Menú Principal"
        CType(Me.sbpNumeroEmpresa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpNombreEmpresa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpNumeroUsuario, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpNombreUsuario, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Conexion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpServidorAutorizado, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpLicenciaPc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicSierra, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogoF, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picNet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLogoM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
