' Holds the designer half of a form built on FormBasePage. It declares the WithEvents controls, a
' native Readkey entry point and the working fields of a record, whose defaults are fixed once
' when the form is constructed. The constructor builds the controls, and Dispose releases the
' designer's component container before handing off to the base form.
Imports System.Data.SqlClient
Imports DBUtility
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmIcOperateFK
    Inherits FormBasePage

    ''' <summary>
    ''' Declare binds Readkey to an export of KB_dll.dll; with no Ansi, Unicode or Auto modifier, VB
    ''' marshals the ByVal String arguments as ANSI strings.
    ''' </summary>
    Public Declare Function Readkey Lib "KB_dll.dll" (ByVal sett As String, ByVal rdata As String, ByVal cmd As Integer) As Integer

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses attach to these controls, and assigning a new control to a
    ''' field moves its handlers to that instance.
    ''' </summary>
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmbZy As System.Windows.Forms.ComboBox
    Friend WithEvents txtAddress As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtQQ As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents btnDxfs As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents txtxqah As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnXqah As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtcxmc As System.Windows.Forms.TextBox
    Friend WithEvents cmbClxz As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtxsyd As System.Windows.Forms.TextBox
    Friend WithEvents btnXsyd As System.Windows.Forms.Button
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents txthdsj As System.Windows.Forms.TextBox
    Friend WithEvents btnHdsj As System.Windows.Forms.Button
    Friend WithEvents txtcyhd As System.Windows.Forms.TextBox
    Friend WithEvents btnCyhd As System.Windows.Forms.Button
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents txtswxg As System.Windows.Forms.TextBox
    Friend WithEvents btnSwxg As System.Windows.Forms.Button
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents txtlxfs As System.Windows.Forms.TextBox
    Friend WithEvents btnLxfs As System.Windows.Forms.Button
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents cmbHyzk As System.Windows.Forms.ComboBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cmbXl As System.Windows.Forms.ComboBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents txtWxh As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents cmbsypl As System.Windows.Forms.ComboBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label

    ''' <summary>
    ''' These data sets and the table start as Nothing, so each must be filled before any code reads
    ''' it.
    ''' </summary>
    Dim ds_Cl As DataSet
    Dim dt_Cl As DataTable
    Dim ds_carmember As DataSet
    Private strSql1 As String = ""
    Dim str As String = ""

    Private ds As DataSet
    Private strSql As String = ""
    ''' <summary>
    ''' dtToday, dtmIssudate and dtmLzrq each call GetDateTime separately during field
    ''' initialization, so they hold construction time, not the time of later actions, and may
    ''' differ by a tick.
    ''' </summary>
    Private dtToday As DateTime = GetDateTime()
    ''' <summary>
    ''' strCmpno and strUser copy gPara at construction; a Nothing there throws on Trim or ToString,
    ''' and later changes to gPara are not seen.
    ''' </summary>
    Private strCmpno As String = gPara.gstrSSTCODE.Trim()
    Private dstmp As DataSet
    Private strIssudate As String = ""
    Private strValidate As String = ""
    Private strCardno As String = ""
    Private strPwd As String = ""
    Private intlsno As Int32 = 0
    Private dtmIssudate As DateTime = GetDateTime()
    ''' <summary>
    ''' CInt rounds PInt_ValidYear to the nearest even integer, so 2.5 gives a validity two years
    ''' after construction and 3 gives three years; an out-of-range value throws OverflowException.
    ''' </summary>
    Private dtmValidate As DateTime = GetDateTime().AddYears(CInt(PInt_ValidYear))
    ''' <summary>
    ''' strFree and strDeposit store flags as "T" and "F" text, while strIsF2 uses "false", so each
    ''' must be compared in its own convention.
    ''' </summary>
    Private strFree As String = "T"
    Private dblFkfy As Double = 0
    Private strDeposit As String = "F"
    Private dblDpstmoney As Double = 0
    Private strPzh As String = ""
    Private strState As String = "正常"
    Private strUser As String = gPara.gstrUserName.ToString().Trim()
    Private strDph As String = ""
    Private strCllx As String = ""
    Private dtmLzrq As DateTime = GetDateTime()
    Private strKhmc As String = ""
    Private strLxr As String = ""
    Private strLxdh As String = ""
    Private strMobile As String = ""
    Private strRemark As String = ""
    Private strFKDjh As String = ""
    Private strNeedFwgw As String = "F"             '是否按服务顾问修改建档时间
    Private strPortName As String = "Icream"
    Private strIsF2 As String = "false"

    ''' <summary>
    ''' Field initializers above run before InitializeComponent, so they cannot rely on any control
    ''' existing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' When disposing is False, the call comes from finalization, so the managed components are
        ' left alone; AndAlso skips the call when no container was created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base Dispose runs in both cases so FormBasePage can release its own resources.
        MyBase.Dispose(disposing)
    End Sub

End Class
