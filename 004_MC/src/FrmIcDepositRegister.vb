' The designer-side half of a partial Windows Forms class that derives from FormBasePage. It
' declares the form's labels, text boxes, combo boxes, a numeric spinner, toolbar buttons with
' separators, group boxes and grid columns as WithEvents fields. It also holds per-instance
' working state: strings, counters, DataSets and paired Double amounts. Field initializers run
' when an instance is created and before the constructor body calls InitializeComponent, so the
' user name, the code read from gPara and the current date are captured once per form. Dispose
' releases the designer's component container and then hands off to the base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmIcDepositRegister
    Inherits FormBasePage

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These are declared WithEvents, so handlers attached with Handles follow whatever control is
    ''' assigned to the field. Assigning a new control rewires those handlers, and assigning Nothing
    ''' detaches them.
    ''' </summary>
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TxtRemark As System.Windows.Forms.TextBox
    Friend WithEvents CmbXllx As System.Windows.Forms.ComboBox
    Friend WithEvents TxtFfdj As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents btnMx As System.Windows.Forms.Button
    Friend WithEvents cmbPackage As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents btnPackageMx As System.Windows.Forms.Button
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    ''' <summary>
    ''' Each toolbar button below is declared together with a separator field of its own type,
    ''' ToolStripSeparator, which is a distinct item in the strip and not part of the button.
    ''' </summary>
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents BtnOK As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BtnCommit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BtnWrite As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BtnPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BtnCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BtnExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtTotalJf2 As System.Windows.Forms.TextBox
    Friend WithEvents txtAddTotalJf As System.Windows.Forms.TextBox
    Friend WithEvents txtTotalJf As System.Windows.Forms.TextBox
    Friend WithEvents btnKnls As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' The grid columns are all text-box columns, so every cell is shown and edited through a text
    ''' box whatever type its bound value has.
    ''' </summary>
    Friend WithEvents colSel As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Coltcbh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colxmbh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colxmlb As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colxmmc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Coldj As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colxmsl As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colzqje As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colyhbl As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colyhje As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colzhje As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colyxqxz As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents collimittype As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colvaliddays As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colYxq As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colxfjzrq As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colbzsm As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colcalctype As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colxgbz As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colminmoney As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colmaxmoney As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colcalcmoney As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colsetno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCyjflj As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colxh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnPrint_dj As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator

    ''' <summary>
    ''' This working state is shared by the form's members. The string fields start as an empty
    ''' string rather than Nothing, so string methods can be called on them before they are first
    ''' reassigned.
    ''' </summary>
    Dim strDjh As String = ""
    Dim strState As String = ""
    Dim strCardno As String = ""
    Dim strPzh As String = ""
    Dim strSql As String = ""
    ''' <summary>
    ''' This is captured once when the instance is created. It does not advance while the form stays
    ''' open, so any later read sees the moment the form was constructed.
    ''' </summary>
    Dim dtToday As Date = Date.Now
    ''' <summary>
    ''' This is read from gPara during construction, before InitializeComponent runs. If
    ''' gstrUserName is Nothing, the ToString call throws and the form cannot be created. Later
    ''' changes to gPara are not reflected in this field.
    ''' </summary>
    Dim strUser As String = gPara.gstrUserName.ToString.Trim
    Dim strCmpno As String = gPara.gstrSSTCODE.ToString.Trim
    ''' <summary>
    ''' This has no initializer, so it is Nothing until something assigns a DataSet to it.
    ''' </summary>
    Dim dstmp As DataSet
    Dim strSuccFlag As String = "T"
    Dim strClass As String = ""
    Dim strTckx As String = "F"
    Dim strValidate As String = ""
    Dim strIckh As String = ""
    Dim strUpType As String = ""
    Dim strYwType As String = ""
    Dim intCount As Integer = 0
    Dim strFilter As String = ""
    Dim strWhere As String = ""
    Dim strHyCzDjh As String = ""
    Dim strCxdl As String = ""
    Dim strTcbh As String = ""
    ''' <summary>
    ''' Both dsItem and dsBindGridItem are declared on one line with one type and, like dstmp, start
    ''' as Nothing.
    ''' </summary>
    Dim dsItem, dsBindGridItem As DataSet
    Dim intClass As Integer = 0
    Dim strWritePoint As String = ""
    Dim strWriteGSQ As String = ""
    Dim strWriteDJQ As String = ""
    Dim strWriteMoney As String = ""
    ''' <summary>
    ''' The dblNow fields that follow mirror dblTotalPoint through dblDjMoney name for name. Both
    ''' sets start at zero.
    ''' </summary>
    Dim dblTotalPoint As Double = 0
    Dim dblPoint As Double = 0
    Dim dblMoney As Double = 0
    Dim dblGsMoney As Double = 0
    Dim dblDjMoney As Double = 0
    Dim dblNowTotalPoint As Double = 0
    Dim dblNowPoint As Double = 0
    Dim dblNowMoney As Double = 0
    Dim dblNowGsMoney As Double = 0
    Dim dblNowDjMoney As Double = 0
    Dim strNeedDjh As String = ""
    ''' <summary>
    ''' There is no explicit initializer here, but as a Double it still starts at 0.
    ''' </summary>
    Dim dblConsumeMoney As Double
    Dim strMyDataFrom As String = ""
    Dim strEditFlag As String = ""
    Dim strSqdh As String = ""
    Dim strClshbz As String = ""
    Dim strMyFlag As String = ""
    Dim strShbz As String = ""

    ''' <summary>
    ''' By the time InitializeComponent is called here, the instance field initializers above have
    ''' already run, including the reads from gPara.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is False on the finalizer path, where other managed objects must not be
        ' touched. The Nothing check covers a form whose components container was never created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' This is reached in both paths, so the base form always releases its own resources.
        MyBase.Dispose(disposing)
    End Sub

End Class
