Namespace NormeZa
Partial Class frmPdp_ManModProgProd
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblIva As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents chkIva As System.Windows.Forms.CheckBox
    Friend WithEvents radD As System.Windows.Forms.RadioButton
    Friend WithEvents radP As System.Windows.Forms.RadioButton
    Friend WithEvents fraMon As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents mnuConAgr As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents txtRec As System.Windows.Forms.TextBox
    Friend WithEvents txtTipRec As System.Windows.Forms.TextBox
    Friend WithEvents InsP As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DesP As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CanP As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents UniP As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents UnitP As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ExtP As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents mnuConRec As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltRec As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAnaRec As System.Windows.Forms.MenuItem
    Friend WithEvents txtCli As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents lblCli As System.Windows.Forms.Label
    Friend WithEvents lblDom As System.Windows.Forms.Label
    Friend WithEvents lblCiu As System.Windows.Forms.Label
    Friend WithEvents cmnuCli As System.Windows.Forms.ContextMenu
    Friend WithEvents mncCli As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltCli As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents fraPrm As System.Windows.Forms.GroupBox
    Friend WithEvents fraTabIva As System.Windows.Forms.GroupBox
    Friend WithEvents fraTipCam As System.Windows.Forms.GroupBox
    Friend WithEvents fraIva As System.Windows.Forms.GroupBox
    Friend WithEvents lblRec As System.Windows.Forms.TextBox
    Friend WithEvents mnuComent As System.Windows.Forms.MenuItem
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblModif As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents GuardarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImprimirToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ParametrosStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents mnuConProgProd As System.Windows.Forms.MenuItem

End Class
End Namespace
