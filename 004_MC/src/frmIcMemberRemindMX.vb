''' <summary>
''' The members one reminder of the main window counts, listed with the date it is about. Each
''' reminder form gives its condition (the one frmTree.DayHfTask counts with) and the values it
''' takes from its tb_ywcs setting; @p0 is the station and the values follow from @p1.
''' </summary>
Public Class frmIcMemberRemindMX
    Inherits FormBasePage

    Private mWhere As String = ""
    Private mDate As String = ""
    Private mValues() As Object
    Private mJoinCl As Boolean

    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Sub New(ByVal title As String, ByVal dateHeader As String, ByVal dateSql As String, ByVal joinCl As Boolean, ByVal whereSql As String, ByVal ParamArray values() As Object)
        Me.New()
        Me.Text = title
        colrq.HeaderText = dateHeader
        mDate = dateSql
        mJoinCl = joinCl
        mWhere = whereSql
        mValues = values
    End Sub

    ''' <summary>Part n (from 1) of the reminder's setting "T:30:..." as a number; 0 when missing.</summary>
    Protected Shared Function SettingPart(ByVal name As String, ByVal n As Integer) As Integer
        Dim ary() As String = GetParaValue(name).Split(":"c)
        If ary.Length <= n Then Return 0
        Return CInt(Val(ary(n)))
    End Function

    ''' <summary>The server's date moved by days, as yyyy-MM-dd (style 120).</summary>
    Protected Shared Function DayText(ByVal days As Integer) As String
        Return GetDateTime().AddDays(days).ToString("yyyy-MM-dd")
    End Function

    Private Sub frmIcMemberRemindMX_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strSql As String
        Dim values As New List(Of Object)
        dgvMx.AutoGenerateColumns = False
        colmcardno.DataPropertyName = "fmcardno"
        colkhmc.DataPropertyName = "fkhmc"
        colpzh.DataPropertyName = "fpzh"
        colmobile.DataPropertyName = "fmobile"
        colclsname.DataPropertyName = "fclsname"
        colrq.DataPropertyName = "frq"
        If mWhere = "" Then Exit Sub
        strSql = "select " & CardNoSql("a.fmcardno") & " as fmcardno,a.fkhmc,a.fpzh,a.fmobile,isnull(c.fclsname,'') as fclsname," & mDate & " as frq " & vbCrLf
        strSql &= "from tb_card_member a with(nolock) " & vbCrLf
        If mJoinCl Then strSql &= "join " & gPara.gstrSvwName.Trim & ".dbo.tb_cl b with(nolock) on a.fpzh=b.fpzh " & vbCrLf
        strSql &= "left join tb_card_class c with(nolock) on a.fcmpno=c.fcmpno and a.fclsno=c.fclsno " & vbCrLf
        strSql &= "where a.fcmpno=@p0 and a.fstate='正常' " & mWhere & vbCrLf & "order by a.fmcardno"
        values.Add(gPara.gstrSSTCODE.Trim)
        values.AddRange(mValues)
        subBindGrid(dgvMx, GetDataset(strSql, values.ToArray).Tables(0))
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Try
            ExportToExcel(dgvMx, Nothing, True, False)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "系统提示")
        End Try
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub
End Class
