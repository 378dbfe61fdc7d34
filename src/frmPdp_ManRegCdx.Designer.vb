Namespace NormeZa
Partial Class frmPdp_ManRegCdx
    Inherits System.Windows.Forms.Form

    Friend WithEvents Fol As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cve As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nom As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Subt As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Ivat As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Tota As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents grdCdx As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Rec As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DesR As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CanR As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents UniR As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents UnitR As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ExtR As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGridTableStyle3 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents InsC As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DesC As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CanC As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents UnidC As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents UnitC As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ExtC As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents lblCto As System.Windows.Forms.Label
    Friend WithEvents lblReg2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbRep As System.Windows.Forms.ComboBox
    Friend WithEvents chkAju As System.Windows.Forms.CheckBox
    Friend WithEvents chkCom As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblPdp As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents chkN As System.Windows.Forms.CheckBox
    Friend WithEvents chkD As System.Windows.Forms.CheckBox
    Friend WithEvents chkO As System.Windows.Forms.CheckBox
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtFac As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txtAlm As System.Windows.Forms.TextBox
    Friend WithEvents lblAlm As System.Windows.Forms.Label
    Friend WithEvents lblAld As System.Windows.Forms.Label
    Friend WithEvents txtAld As System.Windows.Forms.TextBox
    Friend WithEvents cmnuAld As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConAld As System.Windows.Forms.MenuItem
    Friend WithEvents dtpFecha As System.Windows.Forms.DateTimePicker
    Friend WithEvents Status As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Folio As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ImprimirToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents CuantificarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents GuardarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents FechaR As DataGridTextBoxColumnNoActiveCell
End Class
End Namespace
