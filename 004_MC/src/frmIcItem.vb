''' <summary>
''' 礼品信息定义 (menu C6075): the station's gifts in tb_card_item. 新建 and 修改 (or a double-click)
''' open frmIcItemEdit, which makes gifts only, modally; the list is read again when it closes.
''' </summary>
Public Class frmIcItem
    Inherits FormBasePage

    Private Sub bind()
        DataGridView1.DataSource = GetDataset("select fitemno,fitemname,fitempydm,fremark from tb_card_item with(nolock) where fcmpno=@p0 and fitemtype='礼品' order by fitemno", gPara.gstrSSTCODE.Trim).Tables(0)
    End Sub

    Private Sub frmIcItem_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        bind()
    End Sub

    ''' <summary>An empty number opens the editor for a new gift.</summary>
    Private Sub Edit(ByVal itemno As String)
        Using frm As New frmIcItemEdit(itemno)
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
        Edit(DataGridView1.CurrentRow.Cells("colItemNo").Value.ToString.Trim)
    End Sub

    Private Sub DataGridView1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        If e.RowIndex >= 0 Then cmdModify_Click(Nothing, Nothing)
    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub
End Class
