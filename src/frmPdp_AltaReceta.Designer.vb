Namespace NormeZa
Partial Class frmPdp_AltaReceta
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtPma As System.Windows.Forms.TextBox
    Friend WithEvents txtPde As System.Windows.Forms.TextBox
    Friend WithEvents Desperdicio As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Extension As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents label50 As System.Windows.Forms.Label
    Friend WithEvents lblMao As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents lblMap As System.Windows.Forms.Label
    Friend WithEvents lable51 As System.Windows.Forms.Label
    Friend WithEvents lblEqu As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents lblPusoHer As System.Windows.Forms.Label
    Friend WithEvents lblPind As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltIns As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltBas As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltInsMp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltInsMo As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltInsEq As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAsigRec As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDupRec As System.Windows.Forms.MenuItem
    Friend WithEvents lblDup As System.Windows.Forms.Label
    Friend WithEvents mnuConCatPlu As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuConPluSinRec As System.Windows.Forms.MenuItem
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents GuardarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents CortarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ConsultarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents SelecciónToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImagenToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FotoStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ParametrosStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents CargarPlusToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents PBar1 As System.Windows.Forms.ProgressBar

End Class
End Namespace
