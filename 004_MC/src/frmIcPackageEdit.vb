' Designer-side half of a partial form class built on MC.FormBasePage, holding the grid text
' columns, label, checkbox and module-level state that the rest of the class works with. Dispose
' releases the designer component container before handing off to the base form.
Imports DBUtility

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIcPackageEdit
    Inherits MC.FormBasePage

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit Dispose, not from finalization, and only if
        ' the designer created a container.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base form's cleanup runs on every path, whether or not components existed.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses elsewhere in the class attach to these controls' events.
    ''' </summary>
    Friend WithEvents colamoney As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colcalctype As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colcalcmoney As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colcalcrate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colremark As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colvalidlimit As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents collimittype As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colvaliddays As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colYxq As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents collimitdate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colopername As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colxllx As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colclsno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colminmoney As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colmaxmoney As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents coljesx As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents coljexx As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCyjflj As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents chkTcsel As System.Windows.Forms.CheckBox

#Region " 变量  "
    ''' <summary>
    ''' Class-level Dim fields are Private and start as Nothing until some method assigns them.
    ''' </summary>
    Dim mflag As String, mpackno As String, msetname As String, mItemtype As String
    Dim mstrgwh As String
    Dim mstrpjdm As String
    ''' <summary>
    ''' Starts as Nothing, so code must assign the table before reading its rows.
    ''' </summary>
    Dim mdtPackage As DataTable
    Private mstrMod As String
    Private mstrFlag As String

#End Region

End Class
