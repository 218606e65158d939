''' <summary>
''' 套餐信息定义 (menu C6080): the station's packages in tb_card_package. 新建 and 修改 (or a
''' double-click) open frmIcPackageEdit modally; the list is read again when it closes. 删除 removes
''' the package with its items, the three tables frmIcPackageEdit's save clears before it writes.
''' </summary>
Public Class frmIcPackage
    Inherits FormBasePage

    ''' <summary>
    ''' Re-reads the station's packages into the grid. It runs at load, after each editor window
    ''' closes, and after every delete attempt.
    ''' </summary>
    Private Sub bind()
        Dim strSql As String
        strSql = "select fpackno,fpackname,fuser,convert(char(10),fdate,120) as fdate," & vbCrLf
        ' The validity column shows "begin 至 end" only when fisvalid is 'T'. Any other value, NULL
        ' included, shows an empty string.
        strSql &= "case when fisvalid='T' then convert(char(10),fvalidbegin,120)+' 至 '+convert(char(10),fvalidend,120) else '' end as fvalid,fremark" & vbCrLf
        strSql &= "from tb_card_package with(nolock) where fcmpno=@p0 order by fpackno"
        DataGridView1.DataSource = GetDataset(strSql, gPara.gstrSSTCODE.Trim).Tables(0)
    End Sub

    Private Sub frmIcPackage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        bind()
    End Sub

    ''' <summary>An empty number opens the editor for a new package.</summary>
    Private Sub Edit(ByVal packno As String)
        ' The editor is disposed when its modal window closes. The list is then re-read whether or
        ' not anything was saved.
        Using frm As New frmIcPackageEdit(packno)
            frm.ShowDialog()
        End Using
        bind()
    End Sub

    Private Sub cmdAddNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddNew.Click
        Edit("")
    End Sub

    Private Sub cmdModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdModify.Click
        If DataGridView1.CurrentRow Is Nothing Then
            MsgBox("没有选择记录!", MsgBoxStyle.Information, "系统提示")
            Exit Sub
        End If
        ' The trimmed package number makes the editor load that package instead of starting a new
        ' one.
        Edit(DataGridView1.CurrentRow.Cells("colPackNo").Value.ToString.Trim)
    End Sub

    Private Sub DataGridView1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        ' A double-click on the header row does nothing. The modify handler is reused with Nothing
        ' arguments because it never reads them.
        If e.RowIndex >= 0 Then cmdModify_Click(Nothing, Nothing)
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        If DataGridView1.CurrentRow Is Nothing Then
            MsgBox("没有选择记录!", MsgBoxStyle.Information, "系统提示")
            Exit Sub
        End If
        Dim packno As String = DataGridView1.CurrentRow.Cells("colPackNo").Value.ToString.Trim
        ' The dialog offers only Yes and No, so only Yes reaches the delete.
        If MsgBox("确实要删除【" & DataGridView1.CurrentRow.Cells("colPackName").Value.ToString.Trim & "】?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "系统提示") = MsgBoxResult.No Then Exit Sub
        Try
            subBeginTransaction()
            For Each table As String In New String() {"tb_card_package", "tb_card_packagedetail", "tb_card_packagesetdetail"}
                ' Each delete is limited to this station and package number, bound as @p0 and @p1.
                ' The three deletes run between subBeginTransaction and subEndTransaction.
                subExcuteSQL("delete from " & table & " where fcmpno=@p0 and fpackno=@p1", gPara.gstrSSTCODE.Trim, packno)
            Next
            subEndTransaction()
        Catch ex As Exception
            ' On failure the user sees a short message, and the full exception text is logged
            ' under the form's title.
            MsgBox("删除套餐信息失败!", MsgBoxStyle.Critical, "系统提示")
            WriteErrorTextNew("套餐信息定义", ex.ToString.Trim)
        End Try
        ' The list is re-read after both success and failure, so it shows whatever the tables now
        ' hold.
        bind()
    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub
End Class
