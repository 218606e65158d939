' Declares a form that derives from MC.FormBasePage, its designer controls and the form-level
' state its handlers share. The constructor builds the controls, and Dispose releases the
' designer's component container. Most fields start as empty strings or zero. The user and company
' codes are read from gPara, and the current time is captured, once, when each form instance is
' created, so every handler on that instance sees the same values.
Imports DBUtility
Imports System.Data.SqlClient
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmIcDepositRegister_CZ
    Inherits MC.FormBasePage

    ''' <summary>
    ''' In VB, the field initializers below run before this body, so gPara and Date.Now are read
    ''' before InitializeComponent builds the controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit Dispose. The Nothing check covers a form
        ' whose designer created no container components.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base form is disposed last, after this form's own components are released.
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these controls are declared WithEvents, methods can bind to their events with
    ''' Handles clauses. Being Friend, they are also reachable from other code in the same assembly.
    ''' </summary>
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TxtRemark As System.Windows.Forms.TextBox
    Friend WithEvents CmbXllx As System.Windows.Forms.ComboBox
    Friend WithEvents TxtFfdj As System.Windows.Forms.TextBox
    Friend WithEvents btnMx As System.Windows.Forms.Button
    Friend WithEvents cmbPackage As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents btnPackageMx As System.Windows.Forms.Button
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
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
    Friend WithEvents txtZsje As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    ''' <summary>
    ''' The grid and the five column fields after it belong together, and those columns hold the
    ''' grid's displayed rows.
    ''' </summary>
    Friend WithEvents DgvTcxs As System.Windows.Forms.DataGridView
    Friend WithEvents colDjh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colxmmc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colxmsl As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCzsj As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colbzsm As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnKnls As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator

    '操作变量
    Dim strDjh As String = ""
    Dim strState As String = ""
    Dim strCardno As String = ""
    Dim strPzh As String = ""
    Dim strSql As String = ""
    ''' <summary>
    ''' The time is fixed at construction and does not advance while the form stays open.
    ''' </summary>
    Dim dtToday As Date = Date.Now
    ''' <summary>
    ''' Trim runs on the result of ToString, so gPara must already be set when the form is created.
    ''' Otherwise, constructing the form fails.
    ''' </summary>
    Dim strUser As String = gPara.gstrUserName.ToString.Trim
    Dim strCmpno As String = gPara.gstrSSTCODE.ToString.Trim

    ''' <summary>
    ''' Until a handler assigns it, this is Nothing, as are dsItem and dsBindGridItem.
    ''' </summary>
    Dim dstmp As DataSet

    ''' <summary>
    ''' This field starts as "T" rather than empty like its neighbours.
    ''' </summary>
    Dim strSuccFlag As String = "T"
    Dim strClass As String = ""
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

    Dim dsItem, dsBindGridItem As DataSet

    Dim intClass As Integer = 0

    Dim strWritePoint As String = ""
    Dim strWriteGSQ As String = ""
    Dim strWriteDJQ As String = ""
    Dim strWriteMoney As String = ""
    Dim dblPoint As Double = 0, dblMoney As Double = 0
    Dim dblGsMoney As Double = 0, dblDjMoney As Double = 0

    Dim dblNowPoint As Double = 0
    Dim dblNowMoney As Double = 0
    Dim dblNowGsMoney As Double = 0
    Dim dblNowDjMoney As Double = 0

    Dim strNeedDjh As String = ""
    ''' <summary>
    ''' With no initializer, this starts at the Double default of 0.
    ''' </summary>
    Dim dblConsumeMoney As Double
    '-----保存业务的来源
    Dim strMyDataFrom As String = ""
    Dim strEditFlag As String = ""
    Dim strSqdh As String = ""
    Dim strClshbz As String = ""
    Dim strMyFlag As String = ""
    Dim strShbz As String = ""
End Class
