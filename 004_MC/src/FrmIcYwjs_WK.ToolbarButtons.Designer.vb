Partial Class FrmIcYwjs_WK
    Inherits MC.FormBasePage

    Private WithEvents toolStrip1 As System.Windows.Forms.ToolStrip
    Private WithEvents BtnXkRead As System.Windows.Forms.ToolStripButton
    Private WithEvents lbldk As System.Windows.Forms.ToolStripSeparator
    Private WithEvents BtnJS As System.Windows.Forms.ToolStripButton
    Private WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents BtnXkCancel As System.Windows.Forms.ToolStripButton
    Private WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents BtnYeQuery As System.Windows.Forms.ToolStripButton
    Private WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
End Class
