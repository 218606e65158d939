' Declares the working fields of a form derived from FormBasePage, along with its constructor and
' disposal. The constructor calls InitializeComponent. Dispose releases the component container
' before passing control to the base class.
Imports DBUtility
Imports System.Data.SqlClient
Imports System.IO.Ports

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmIcYwjs_WK
    Inherits FormBasePage

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Dim strFKCLPP As String
    ''' <summary>
    ''' The flag starts as "T" rather than empty, so it holds a set value before anything assigns
    ''' it.
    ''' </summary>
    Dim strSuccFlag As String = "T"
    Dim strClass As String = ""
    Dim strMyCxdl As String = ""
    Dim strMyXllx As String = ""
    Dim strMyYwjd As String = ""
    Dim strMyxlrq As String = ""
    ''' <summary>
    ''' This value is held as text with two decimals ("0.00"), not as a number.
    ''' </summary>
    Dim strMyGls As String = "0.00"
    Dim dtCardNew As DataTable
    Dim lnAddPoint As Double = 0
    Dim lnOldPoint As Double = 0
    Dim lnNewPoint As Double = 0
    Dim lnljfy As Double = 0
    Dim lnTotalPoint As Double = 0
    Dim lnGsmoney As Double = 0
    Dim lnDjmoney As Double = 0
    Dim lnMoney As Double = 0
    Dim khh As String = ""

    Dim strClassSet As String = ""
    Dim strMyXllxSet As String = ""
    Dim strMyCxdlSet As String = ""
    Dim strHyCzDjh As String = ""
    Dim ldValiddate As String = ""

    ''' <summary>
    ''' These fields have no initializer, so the Double fields start at 0 and strCardJF_GSQ starts
    ''' as Nothing.
    ''' </summary>
    Private pNumCardGSQ As Double
    Private pNumCardDJQ As Double
    Private pNumCardJE As Double
    Private pNumCardJF As Double
    Private pNumCardJF_JE As Double
    Private pNumCardJF_Max As Double
    Private strCardJF_GSQ As String
    Private pNumCardJF_PRICE As Double
    Private pNumCardGSQ_Max As Double
    Private pNumCardDJQ_Max As Double

    Dim strFfdjh_dc As String
    Dim strFbxgsmc_dc As String
    Dim strFlxdz_dc As String
    Dim strPassword As String
    Dim strJslx As String = "维修保养"
    Dim strBxdqsj As String = ""
    Dim gsyhl As Double
    Dim xlclyhl As Double
    Dim xsclyhl As Double
    Dim fssjhm As String = ""
    Dim strFisrtJFDate As String
    Dim dtWts As DataTable

    Dim strJssm_LP As String = ""
    Dim strPortName As String

    '新工码工时费，配件费设置；
    Dim dtXlgw As DataTable = Nothing
    ''' <summary>
    ''' Both tables start as Nothing, so any code that reads them must check for Nothing first.
    ''' </summary>
    Dim dtWxpj As DataTable = Nothing
    Dim Dms_Cy_Wxgsf As Double = 0
    Dim Dms_Cy_Wxclf As Double = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is released only on an explicit dispose, and only when it exists.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base class is always called, even when disposing is False.
        MyBase.Dispose(disposing)
    End Sub
End Class
