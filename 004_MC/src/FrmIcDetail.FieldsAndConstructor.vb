' Keeps the form's working fields, stores the card number and flag given to the constructor, and
' makes Enter move focus.
Imports System
Imports System.Drawing
Imports System.String
Imports DBUtility.SqlHelper
Imports System.Data.SqlClient
Partial Public Class FrmIcDetail
    Inherits FormBasePage

    Private WithEvents btnCar As System.Windows.Forms.ToolStripButton

#Region "定义变量"
    Dim strState As String = "", strCardno As String = ""
    Dim strPzh As String = ""
    Dim strSql As String = ""
    Dim dtToday As DateTime = System.DateTime.Now
    Dim strUser As String = gPara.gstrUserName.ToString.Trim
    Dim strCmpno As String = gPara.gstrSSTCODE.ToString.Trim
    Dim strSuccFlag As String = "T"
    Dim strIcNo As String = ""  '卡序列号
    Dim strFlag As String = ""  '是否需要制卡标志
#End Region
    Sub New(ByVal IcNo As String, ByVal strParaFlag As String)

        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        strIcNo = IcNo.Trim
        strFlag = strParaFlag
    End Sub
    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = Chr(13) Then    'Enter键
            ' Goes forward, includes controls that are not tab stops, and does not wrap past the
            ' last.
            Me.SelectNextControl(ActiveControl, True, False, True, False)
        End If
    End Sub
End Class
