' Declares a Windows Forms form, derived from FormBasePage, as a designer-managed partial class:
' the Dispose override, the container that owns designer components, the controls it shows, and
' private working fields for card points and balances. The controls sit in group boxes beside a
' tool strip of buttons. The working fields start at zero, empty string, "T" or Nothing. Nothing
' declared here reads or writes them.
Imports MC
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports DBUtility.Common_Function
Imports DBUtility.clsPublicDataProcess
Namespace Global.CYNOVIA
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmIcJsdbdy
    Inherits FormBasePage

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base Dispose still runs when releasing the components throws,
        ' so the form's own resources are always released.
        Try
            ' Components are released only when disposing is True, meaning Dispose was called
            ' explicitly and not from a finalizer. The Nothing check covers a form whose designer
            ' created no container-owned components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base call comes last so the container is emptied before FormBasePage tears down
            ' the form itself.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control field is Friend WithEvents. Code in the same assembly can reach it, and
    ''' assigning a new instance moves any Handles-bound event handlers to that new control.
    ''' </summary>
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents TxtXkClass As System.Windows.Forms.TextBox
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents TxtXkIckh As System.Windows.Forms.TextBox
    ''' <summary>
    ''' The tool strip holds the action buttons. The separators only space them out visually.
    ''' </summary>
    Friend WithEvents toolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BtnXkCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BtnYeQuery As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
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
    Friend WithEvents BtnPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' CmbJslx is the only drop-down list on the form. Its items and selected value are set outside
    ''' these declarations.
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
    Friend WithEvents Label20 As System.Windows.Forms.Label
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
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents tx_gshj As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents tx_xlclhj As System.Windows.Forms.TextBox
    Friend WithEvents tx_qthj As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtRemark As System.Windows.Forms.TextBox
    ''' <summary>
    ''' BtnRead is an ordinary Button rather than a ToolStripButton, so it sits on the form surface
    ''' and not on the tool strip.
    ''' </summary>
    Friend WithEvents BtnRead As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents tx_ssqthj As System.Windows.Forms.TextBox
    Friend WithEvents ED_XSPJJE As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtXsyhl As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents tx_xsclhj As System.Windows.Forms.TextBox
    ''' <summary>
    ''' The form has two print buttons: btnPrint_dj declared here and BtnPrint declared earlier.
    ''' </summary>
    Friend WithEvents btnPrint_dj As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents txt_CardJf As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label

    ''' <summary>
    ''' strSuccFlag starts as "T". No statement in this file changes it.
    ''' </summary>
    Private strSuccFlag As String = "T"
    Private strClass As String = ""
    ''' <summary>
    ''' dsJzxx is Nothing until something assigns a DataSet. Reading its tables before then raises a
    ''' NullReferenceException.
    ''' </summary>
    Dim dsJzxx As DataSet
    ''' <summary>
    ''' The point and money fields are Doubles that start at 0, so any sum over them is defined
    ''' before real values are loaded. Being binary floating point, amounts such as 0.1 are not held
    ''' exactly.
    ''' </summary>
    Dim lnAddPoint As Double = 0 '本次积分
    Dim lnOldPoint As Double = 0 '原来积分
    Dim lnNewPoint As Double = 0  '新的当前积分
    Dim lnljfy As Double = 0  '本次累计分银
    Dim lnGsmoney As Double = 0    '挂失金额
    Dim lnDjmoney As Double = 0    '冻结金额 
    Dim lnMoney As Double = 0    '钱包金额

    ''' <summary>
    ''' khh and the two following strings start empty, not Nothing, so string comparisons and
    ''' concatenation on them do not fail before they are filled.
    ''' </summary>
    Dim khh As String = ""
    Dim strClassSet As String = "" '店卡级别
    Dim strHyCzDjh As String = "" '会员充值单据号 ,[type:string,len:20,colIndex:21]
    ''' <summary>
    ''' ldValiddate holds a date as a String. It has to be converted before doing date arithmetic or
    ''' ordering, because text comparison orders it only as characters.
    ''' </summary>
    Dim ldValiddate As String = ""  '日期型  ,[type:datetime,len:8,colIndex:2]
    ''' <summary>
    ''' These Double fields have no initializer, so they take the VB default of 0 until assigned.
    ''' </summary>
    Dim pNumCardGSQ As Double                      'NumCardGSQ		1	数字	挂失前卡内余额
    Dim pNumCardDJQ As Double                    '	' NumCardDJQ	1	数字	冻结前卡内余额
    Dim pNumCardJE As Double                         'NumCardJE		1	数字	本次解挂后卡内新余额NumCardJE
    Dim pNumCardJF_JE As Double                     'NumCardJF_JE	1	数字	本键赠送积分NumCardJF_JE
    Dim pNumCardJF As Double                  'NumCardJF		1	数字	解挂后积分余额
    ''' <summary>
    ''' gsyhl, xlclyhl and xsclyhl also default to 0. Nothing declared here links them to any text
    ''' box.
    ''' </summary>
    Dim gsyhl As Double
    Dim xlclyhl As Double
    Dim xsclyhl As Double


End Class
End Namespace
