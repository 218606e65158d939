''' <summary>
''' Prompts for a new serial number and saves an accepted one into the tb_ywcs parameter table. On
''' load it reads the station number and name from that table. OK checks the entry against them and
''' the database server's date through BIMP_SN.Sn_Class.check, then writes it to the 'CLUB序列号' row.
''' isTrue becomes True only after a successful write, so callers can read it once the form closes.
''' </summary>
Public Class frmInputSerialNumber
    Public intType As Integer = 0
    Public strCmpno As String = ""
    Public strCmpName As String = ""
    Public isTrue As Boolean = False
    Private Sub frmInputSerialNumber_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Only intType 0 and 2 set a message; any other value keeps lblMsg's designer text.
        If intType = 0 Then
            lblMsg.Text = "序列号无效或不存在，请重新输入："
        ElseIf intType = 2 Then
            lblMsg.Text = "序列号已过期，请重新输入："
        End If
        ' 175 is the collapsed height; btnDetail toggles only between 175 and 305.
        Me.Height = 175
        ' These stored values, not later edits to the text boxes, are what btnOK passes to the
        ' check.
        strCmpno = GetScalar("select fcsvalue from " & gPara.gstrBrivoniaName.ToString & ".dbo.tb_ywcs with(nolock) where fcsmc='维修站编号'").ToString().Trim()
        txtCmpno.Text = strCmpno
        strCmpName = GetScalar("select fcsvalue from " & gPara.gstrBrivoniaName.ToString & ".dbo.tb_ywcs with(nolock) where fcsmc='维修站名称'").ToString().Trim()
        txtCmpName.Text = strCmpName
    End Sub

    Private Sub btnDetail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDetail.Click
        If Me.Height = 175 Then
            Me.Height = 305
        ElseIf Me.Height = 305 Then
            Me.Height = 175
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If txtSn.Text.Trim() = "" Then
            MsgBox("请输入新的序列号", MsgBoxStyle.Information, "系统提示")
            txtSn.Focus()
            Exit Sub
        End If
        '更新序列号
        Dim dsRow As DataSet
        Dim strGet, strSql As String
        Dim dt As DateTime

        ' The date comes from the database server, not the local clock.
        dt = Convert.ToDateTime(GetScalar("select convert(char(30),getdate(),121)"))
        Dim str As String = dt.ToString("yyyy-MM-dd")
        If BIMP_SN.Sn_Class.check(txtSn.Text.Trim(), strCmpno, strCmpName, str, 0) = False Then
            txtSn.Focus()
            Exit Sub
        End If
        strGet = "select * from " & gPara.gstrBrivoniaName.ToString & ".dbo.tb_ywcs with(nolock) where fcsmc='CLUB序列号'"
        dsRow = GetDataset(strGet)
        ' Insert when the row is missing, otherwise update it; single quotes are doubled for the
        ' SQL literal.
        If dsRow.Tables(0).Rows.Count = 0 Then
            strSql = "insert into " & gPara.gstrBrivoniaName.ToString & ".dbo.tb_ywcs(fcstype,fcsmc,fcsvalue)values('CLUB','CLUB序列号','" & txtSn.Text.Trim().Replace("'", "''") & "')"
        Else
            strSql = "update " & gPara.gstrBrivoniaName.ToString & ".dbo.tb_ywcs set fcsvalue='" & txtSn.Text.Trim().Replace("'", "''") & "' where fcsmc='CLUB序列号'"
        End If
        ' On failure isTrue stays False and the form stays open for another try.
        If ExecuteSQLCommand(strSql) = False Then
            MsgBox("更新数据库失败!", MsgBoxStyle.Information, "系统提示")
            Exit Sub
        End If
        isTrue = True
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
