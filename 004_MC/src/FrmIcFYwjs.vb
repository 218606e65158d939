' Designer-side half of a partial form class that inherits FormBasePage. It declares every control
' as a WithEvents field, the working state the form keeps between events, and a constructor that
' calls InitializeComponent. The controls are grouped into GroupBox panels of text boxes and
' labels, with a ToolStrip exit button, a read button and one combo box. Its Dispose override
' releases the components container before handing off to the base class. Each WithEvents field
' starts as Nothing, so InitializeComponent must run before any handler or other code touches a
' control.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmIcFYwjs
    Inherits FormBasePage

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is only released on the explicit Dispose path, when disposing is True; on
        ' the finalizer path other managed objects may already be collected. The Nothing check
        ' covers forms whose designer never created the container.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs on both paths and after the local cleanup, so FormBasePage and Form
        ' still release their own handles and child controls.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets event handlers in the other half of this partial class attach through
    ''' Handles clauses. Reassigning one of these fields moves those handlers to the new control
    ''' automatically.
    ''' </summary>
    Friend WithEvents txtRemark As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' cmdExit is a ToolStripItem rather than a Control, so it belongs to a ToolStrip's Items
    ''' collection and is not found by walking the form's Controls tree.
    ''' </summary>
    Friend WithEvents cmdExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents txtYJsdjh As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents BtnRead As System.Windows.Forms.Button
    ''' <summary>
    ''' The ComboBox holds its choices in an Items collection, so code reading its value sees either
    ''' the selected item or the typed text, depending on its DropDownStyle.
    ''' </summary>
    Friend WithEvents CmbJslx As System.Windows.Forms.ComboBox
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents txtWtsh As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtJsdjh As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ED_GSF As System.Windows.Forms.TextBox
    Friend WithEvents ED_XLPJJE As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents txt_cardDjq As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txt_CardXj As System.Windows.Forms.TextBox
    Friend WithEvents txt_cardGsqDk As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents txtql As System.Windows.Forms.TextBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents txtDkhj As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Ed_bcyszk As System.Windows.Forms.TextBox
    Friend WithEvents Ed_Zje As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents ED_SKJE As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents ED_YHJE As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtclyh As System.Windows.Forms.TextBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents txtGsyh As System.Windows.Forms.TextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtPjyhl As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtGsyhl As System.Windows.Forms.TextBox
    Friend WithEvents txt_cardGsq As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents tx_gshj As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents tx_xlclhj As System.Windows.Forms.TextBox
    Friend WithEvents tx_qthj As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtRemark1 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents TxtXkClass As System.Windows.Forms.TextBox
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents TxtXkIckh As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents txtXklxr As System.Windows.Forms.TextBox
    Friend WithEvents txtXkpzh As System.Windows.Forms.TextBox
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents txtxkmobile As System.Windows.Forms.TextBox
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents TxtXkkhmc As System.Windows.Forms.TextBox
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents txtXkDph As System.Windows.Forms.TextBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents txtXkcllx As System.Windows.Forms.TextBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents TxtXklzrq As System.Windows.Forms.TextBox
    Friend WithEvents TxtXklxdh As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents tx_ssqthj As System.Windows.Forms.TextBox
    Friend WithEvents ED_XSPJJE As System.Windows.Forms.TextBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents txtXsyhl As System.Windows.Forms.TextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents tx_xsclhj As System.Windows.Forms.TextBox
    Friend WithEvents txt_CardJf As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label

#Region " 变量说明 "

    ''' <summary>
    ''' Dim at class level declares Private instance fields, so this state is visible across both
    ''' partial files of the form but not outside it, and each open form instance keeps its own
    ''' copy.
    ''' </summary>
    Dim strSuccFlag As String = "T"                     '成功标记
    Dim strClass As String = ""                         '保存读取类型
    ''' <summary>
    ''' With no initializer this DataSet stays Nothing until some method assigns it, so any reader
    ''' must allow for the unset case.
    ''' </summary>
    Dim dsJzxx As Data.DataSet                          '加油记录
    ''' <summary>
    ''' The accumulators are instance fields that start at zero, so a newly opened form begins with
    ''' fresh totals. They are not reset automatically between operations on the same form.
    ''' </summary>
    Dim lnAddPoint As Double = 0                        '累计增加积分
    Dim lnOldPoint As Double = 0, lnNewPoint As Double = 0 '原累计积分,新累计积分
    Dim lnljfy As Double = 0, lnGsmoney As Double = 0, lnDjmoney As Double = 0, lnMoney As Double = 0 '累计积分基数(拆)

    Dim khh As String = ""
    Dim strClassSet As String = ""
    Dim strHyCzDjh As String = "" '所要充值的会员登记号
    ''' <summary>
    ''' The value is kept as a String rather than a Date, so any comparison made directly on this
    ''' field is textual unless it is converted first.
    ''' </summary>
    Dim ldValiddate As String = ""  '有效期
#End Region

    ''' <summary>
    ''' None of these Double fields has an initializer, so the language sets each one to 0 when the
    ''' form is created.
    ''' </summary>
    Dim pNumCardGSQ As Double
    Dim pNumCardDJQ As Double
    Dim pNumCardJE As Double
    Dim pNumCardJF As Double
    Dim gsyhl As Double
    Dim xlclyhl As Double
    Dim xsclyhl As Double

    ''' <summary>
    ''' The parameterless constructor builds the control tree through InitializeComponent. Any code
    ''' added here that touches controls must come after that call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
