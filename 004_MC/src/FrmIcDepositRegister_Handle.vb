' Holds the designer-managed half of a Windows Forms dialog built on FormBasePage: toolbar
' buttons, text boxes, combo boxes, a date picker, a numeric spinner and a grid with named
' columns, along with private fields that keep working state for the life of one form instance.
' When the form is created, the base constructor runs first, then the field initializers (two of
' which read from gPara), then InitializeComponent. Dispose releases the component container
' before handing off to the base class, in that order.
Imports System.Data.SqlClient
Imports DBUtility
Imports System.Data.OleDb

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmIcDepositRegister_Handle
    Inherits FormBasePage

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Every control is declared WithEvents so that methods in this class can bind to its events
    ''' with a Handles clause. Friend makes them reachable from other code in the same assembly.
    ''' Each field is Nothing until it is assigned, so touching one before InitializeComponent has
    ''' run throws a NullReferenceException.
    ''' </summary>
    Friend WithEvents BtnPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents txtTotalJf2 As System.Windows.Forms.TextBox
    Friend WithEvents btnLsmx As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BtnWrite As System.Windows.Forms.ToolStripButton
    Friend WithEvents txtAddTotalJf As System.Windows.Forms.TextBox
    Friend WithEvents txtTotalJf As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents BtnExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents TxtGsq As System.Windows.Forms.TextBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents TxtAddJe As System.Windows.Forms.TextBox
    Friend WithEvents BtnRead As System.Windows.Forms.Button
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents TxtAddGsq As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtXmmc As System.Windows.Forms.TextBox
    Friend WithEvents TxtRemark As System.Windows.Forms.TextBox
    Friend WithEvents Lblknjf As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnIn As System.Windows.Forms.Button
    Friend WithEvents TxtJe2 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents TxtLxdh As System.Windows.Forms.TextBox
    Friend WithEvents Txtmobile As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents TxtLxr As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TxtDph As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents TxtPzh As System.Windows.Forms.TextBox
    Friend WithEvents TxtKhmc As System.Windows.Forms.TextBox
    Friend WithEvents TxtCllx As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents btnDel As System.Windows.Forms.Button
    Friend WithEvents dtpjzrq As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtSl As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txtfksm As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents TxtIckh As System.Windows.Forms.TextBox
    Friend WithEvents TxtClass As System.Windows.Forms.TextBox
    Friend WithEvents ckbItemType As System.Windows.Forms.ComboBox
    Friend WithEvents TxtDjq2 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CmbYwType As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TxtGsq2 As System.Windows.Forms.TextBox
    Friend WithEvents TxtAddDjq As System.Windows.Forms.TextBox
    Friend WithEvents TxtJf2 As System.Windows.Forms.TextBox
    Friend WithEvents Lblgsq As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents TxtAddJf As System.Windows.Forms.TextBox
    Friend WithEvents LblJe As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents LblDjq As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents TxtJf As System.Windows.Forms.TextBox
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents TxtDjq As System.Windows.Forms.TextBox
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents TxtJe As System.Windows.Forms.TextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    ''' <summary>
    ''' Each grid column is held in its own field, so code can address a column through that field
    ''' instead of by index or name. Reordering the columns in the designer therefore does not
    ''' change which column a field refers to.
    ''' </summary>
    Friend WithEvents DgvTcxs As System.Windows.Forms.DataGridView
    Friend WithEvents Coltcbh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTcmc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colxmbh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colFfhj As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colxmlb As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colxmmc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Coldj As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colxmsl As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colYxq As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colbzsm As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnKnls As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnPrint_dj As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TxtConsumeMoney As System.Windows.Forms.TextBox
    Friend WithEvents LblRecordCount As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown

    ''' <summary>
    ''' A Dim at class level is a Private field. These values survive between event calls and are
    ''' reset only when a new instance of the form is created.
    ''' </summary>
    Dim strDjh As String = ""
    Dim strState As String = ""
    Dim strCardno As String = ""
    Dim strPzh As String = ""
    Dim strSql As String = ""
    ''' <summary>
    ''' Now is evaluated only once, while the instance is being constructed. A form that stays open
    ''' past midnight keeps the earlier date and time.
    ''' </summary>
    Dim dtToday As Date = Now
    ''' <summary>
    ''' This initializer runs before the constructor body, so gPara.gstrUserName must already be set
    ''' when the form is created, or construction fails with a NullReferenceException. The trimmed
    ''' value is captured once and does not follow later changes to gPara.
    ''' </summary>
    Dim strUser As String = gPara.gstrUserName.ToString.Trim '操作员编号
    ''' <summary>
    ''' Like strUser, this reads gPara when the form is constructed, so gPara.gstrSSTCODE must be
    ''' non-Nothing at that moment.
    ''' </summary>
    Dim strCmpno As String = gPara.gstrSSTCODE.ToString.Trim '商户编号
    ''' <summary>
    ''' dstmp, dsItem, dsBindGridItem and dtBindGridItem have no initializer and stay Nothing until
    ''' code assigns them. Using them first throws rather than yielding an empty set.
    ''' </summary>
    Dim dstmp As DataSet
    ''' <summary>
    ''' Starts as "T", so unless code changes it, the flag reads as success.
    ''' </summary>
    Dim strSuccFlag As String = "T" '交易成败标志
    Dim strClass As String = ""  '传到交易后台的结算方式
    Dim strValidate As String = ""  '是否需要验证
    Dim strIckh As String = ""
    Dim strUpType As String = "" '卡类型
    Dim strYwType As String = "" '业务类型编号
    Dim intCount As Integer = 0 '控制顾客编号刷卡行数
    Dim strFilter As String = "" '查询过滤
    Dim strWhere As String = "" '查询过滤
    Dim strHyCzDjh As String = "" '会员储值单据号
    Dim strCxdl As String = ""
    Dim strTcbh As String = ""
    Dim dsItem As DataSet
    Dim dsBindGridItem As DataSet
    Dim dtBindGridItem As DataTable
    Dim intClass As Integer = 0
    Dim strWritePoint As String = "" '本单返点
    Dim strWriteGSQ As String = "" '本单工时劵
    Dim strWriteDJQ As String = "" '本单可用代金券
    Dim strWriteMoney As String = "" '本单可写入金额
    ''' <summary>
    ''' The Double fields start at 0. The "before" group (dblTotalPoint to dblDjMoney) and the
    ''' "after" group (dblNowTotalPoint to dblNowDjMoney) are separate fields, so a new "after"
    ''' value does not overwrite its "before" counterpart.
    ''' </summary>
    Dim dblTotalPoint As Double = 0  '总点数
    Dim dblPoint As Double = 0  '消费点数
    Dim dblMoney As Double = 0 '消费金额
    Dim dblGsMoney As Double = 0 '工时金额
    Dim dblDjMoney As Double = 0 '代金券金额
    Dim dblNowTotalPoint As Double = 0  '操作后点数
    Dim dblNowPoint As Double = 0  '操作后返点
    Dim dblNowMoney As Double = 0 '操作后可写入金额
    Dim dblNowGsMoney As Double = 0 '本单工时劵
    Dim dblNowDjMoney As Double = 0 '本单可用代金券
    Dim strNeedDjh As String = ""
    ''' <summary>
    ''' dblConsumeMoney has no initializer, but a Double field defaults to 0, so it starts equal to
    ''' the other amounts.
    ''' </summary>
    Dim dblConsumeMoney As Double '可消费金额
    Dim strMyDataFrom As String = ""
    Dim strEditFlag As String = ""

    Dim strSqdh As String = ""  '维修申请单号

    Dim strClshbz As String = ""  '处理核保志

    Dim strMyFlag As String = ""
    Dim strShbz As String = ""
    Dim strLjjf As String = ""

    ''' <summary>
    ''' strFisrtJFDate has no initializer and starts as Nothing, unlike the strings above that start
    ''' as "". VB's = operator treats Nothing as equal to "", so strFisrtJFDate = "" is True, but
    ''' calling a member such as .Trim or .Length on it throws until it is assigned.
    ''' </summary>
    Dim strFisrtJFDate As String '首次积分入账日期

    ''' <summary>
    ''' VB runs FormBasePage's constructor first, then the field initializers, then this body.
    ''' InitializeComponent must stay the first call here so that the WithEvents controls exist
    ''' before anything else in the form uses them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally ensures MyBase.Dispose still runs, releasing the window handle and child
        ' controls, even if disposing the component container throws.
        Try
            ' When disposing is False, the call comes from the finalizer, and managed objects must
            ' not be touched. components is Nothing when the form holds no non-control components,
            ' so the check avoids a NullReferenceException.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Disposing the base Form also disposes the controls in its Controls collection, so
            ' the control fields above are not disposed one by one.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
