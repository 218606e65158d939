' Holds the designer-managed half of a partial form class built on FormBasePage: grid columns, two
' DataGridViews, a tab page, two select-all checkboxes, and the private state the rest of the
' class shares. The constructor runs InitializeComponent before anything else, and Dispose
' releases the components container and then the base form.
Imports DBUtility
Imports System.Data.SqlClient
Imports System.IO.Ports
Imports Microsoft.VisualBasic
Imports MC.Common

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmIcYwjs
    Inherits FormBasePage

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring these columns Friend WithEvents lets other code in the assembly reach them and
    ''' lets Handles clauses attach to their events.
    ''' </summary>
    Friend WithEvents Colxmdj As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colpackno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colItemno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colvalidlimit As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colvaliddays As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents collimittype As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColKjtc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tpWxpj As System.Windows.Forms.TabPage
    Friend WithEvents dgvXlgw As System.Windows.Forms.DataGridView
    Friend WithEvents dgvWxpj As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' The colXlgw_ and colWxpj_ sets each open with a checkbox column followed by text columns.
    ''' </summary>
    Friend WithEvents colXlgw_Cyzk As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colXlgw_Xllx As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colXlgw_Gwh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colXlgw_Gwmc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colXlgw_Gsdj As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colXlgw_Xlgs As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colXlgw_Zqgsf As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colXlgw_Zhgsf As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colWxpj_Cyzk As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colWxpj_Xllx As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colWxpj_Ckdm As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colWxpj_Pjdm As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colWxpj_Pjmc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colWxpj_Dj As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colWxpj_Sl As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colWxpj_Jehj As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colWxpj_Zhje As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents chkSelAll_Wxpj As System.Windows.Forms.CheckBox
    Friend WithEvents chkSelAll_Xlgw As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' With no initializer this string starts as Nothing, unlike the neighbouring fields set to "",
    ''' so tests against "" will not match it until it is assigned.
    ''' </summary>
    Private strFKCLPP As String
    ''' <summary>
    ''' Starts as "T" rather than empty.
    ''' </summary>
    Private strSuccFlag As String = "T"
    Private strClass As String = ""
    Private strMyCxdl As String = ""
    Private strMyXllx As String = ""
    Private strMyYwjd As String = ""
    Private strMyxlrq As String = ""
    ''' <summary>
    ''' Kept as text with two decimals, so it must be parsed before use in any calculation.
    ''' </summary>
    Private strMyGls As String = "0.00"
    Private dtCardNew As DataTable 'New 卡
    Private lnAddPoint As Double = 0 '积分增加计算
    Private lnOldPoint As Double = 0 '老积分
    Private lnNewPoint As Double = 0 '新积分
    Private lnljfy As Double = 0 '累计付油
    Private lnTotalPoint As Double = 0 '总积分
    Private lnGsmoney As Double = 0
    Private lnDjmoney As Double = 0
    Private lnMoney As Double = 0
    Private khh As String = ""
    Private strClassSet As String = ""
    Private strMyXllxSet As String = ""
    Private strMyCxdlSet As String = ""
    Private strHyCzDjh As String = ""
    Private ldValiddate As String = ""
    ''' <summary>
    ''' These Double fields have no initializer and so start at 0.
    ''' </summary>
    Private pNumCardGSQ As Double
    Private pNumCardDJQ As Double
    '积分卡变量
    Private pNumCardJE As Double
    Private pNumCardJF As Double
    Private pNumCardJF_JE As Double
    Private pNumCardJF_Max As Double
    ''' <summary>
    ''' Starts as Nothing, like strFKCLPP.
    ''' </summary>
    Private strCardJF_GSQ As String
    Private pNumCardJF_PRICE As Double

    Private pNumCardGSQ_Max As Double
    Private pNumCardDJQ_Max As Double
    Private strFfdjh_dc As String
    Private strFbxgsmc_dc As String
    Private strFlxdz_dc As String
    Private strPassword As String
    ''' <summary>
    ''' Default value is the Chinese text already in the literal; it holds until reassigned.
    ''' </summary>
    Private strJslx As String = "维修保养"
    Private strBxdqsj As String = ""
    Private gsyhl As Double
    Private xlclyhl As Double
    Private xsclyhl As Double
    Private fssjhm As String = ""

    ''' <summary>
    ''' Also starts as Nothing until assigned.
    ''' </summary>
    Private strFisrtJFDate As String

    Private dtWts As DataTable

    Private strJssm_LP As String = "" ''记录礼品的项目名称
    Private strPortName As String
    ''' <summary>
    ''' Both tables start as Nothing, so any code that reads them needs a Nothing check first.
    ''' </summary>
    Private dtXlgw As DataTable = Nothing
    Private dtWxpj As DataTable = Nothing
    Private Dms_Cy_Wxgsf As Double = 0
    Private Dms_Cy_Wxclf As Double = 0

    ''' <summary>
    ''' InitializeComponent must run here first so the WithEvents controls exist before any event
    ''' handler touches them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The check lets Dispose skip the container when called from finalization or when no
        ' components were created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base form is disposed in every case, whatever the check above decided.
        MyBase.Dispose(disposing)
    End Sub
End Class
