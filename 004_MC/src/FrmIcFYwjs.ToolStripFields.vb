' Declares the form's toolbar and its buttons and separators as WithEvents fields, so methods of
' this partial class can attach to their events through Handles clauses.
Imports FastReport
Imports FastReport.Utils
Partial Public Class FrmIcFYwjs
    Inherits FormBasePage
#Region " Windows 窗体设计器生成的代码 "
    Private WithEvents toolStrip1 As System.Windows.Forms.ToolStrip
    Private WithEvents BtnJS As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' Separators only divide the buttons visually and carry no action of their own.
    ''' </summary>
    Private WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents BtnXkCancel As System.Windows.Forms.ToolStripButton
    Private WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents BtnYeQuery As System.Windows.Forms.ToolStripButton
    Private WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
#End Region
End Class
