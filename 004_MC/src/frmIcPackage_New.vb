''' <summary>
''' 入会套餐定义 (menu C6085): the joining packages in Tb_Card_Package_New, one a member class of
''' the station. 新建 and 修改 (or a double-click) open frmIcPackageEdit_New modally ("N" new, "U"
''' the chosen one); the list is read again when it closes.
''' </summary>
Public Class frmIcPackage_New
    Inherits FormBasePage

    Private Sub bind()
        Dim strSql As String
        strSql = "select a.fpackno,b.fclsname,a.fcreatedusername,convert(char(16),a.fcreatetime,120) as fcreatetime," & vbCrLf
        strSql &= "case when a.fenabled='T' then '是' else '' end as fenabled,a.fremark" & vbCrLf
        strSql &= "from Tb_Card_Package_New a with(nolock) join Tb_card_class b with(nolock) on b.fcmpno=@p0 and b.fclsno=a.fclsno order by a.fpackno"
        DataGridView1.DataSource = GetDataset(strSql, gPara.gstrSSTCODE.Trim).Tables(0)
    End Sub

    Private Sub frmIcPackage_New_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        bind()
    End Sub

    Private Sub Edit(ByVal editType As String, ByVal packno As String)
        Using frm As New frmIcPackageEdit_New(editType, packno)
            frm.ShowDialog()
        End Using
        bind()
    End Sub

    Private Sub cmdAddNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddNew.Click
        Edit("N", "")
    End Sub

    Private Sub cmdModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdModify.Click
        If DataGridView1.CurrentRow Is Nothing Then
            MsgBox("没有选择记录!", MsgBoxStyle.Information, "系统提示")
            Exit Sub
        End If
        Edit("U", DataGridView1.CurrentRow.Cells("colPackNo").Value.ToString.Trim)
    End Sub

    Private Sub DataGridView1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        If e.RowIndex >= 0 Then cmdModify_Click(Nothing, Nothing)
    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub
End Class
