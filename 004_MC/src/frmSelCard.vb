''' <summary>
''' Shows active, unexpired member cards in a grid, filtered by the plate, second number and
''' customer-name boxes, so the user can pick one. Load sets up the columns and calls Bind, and the
''' query button calls Bind again. Double-clicking a row or pressing OK copies the selected row's
''' card number into strCardNo and closes the form. The back button closes without setting it, so
''' the caller reads strCardNo after closing, and empty means nothing was chosen.
''' </summary>
Public Class frmSelCard

    Public strCardNo As String = "" '当选择后保存会员卡号

    Private Sub frmSelCard_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.dgv_CL.AutoGenerateColumns = False
        Me.col_khmc.DataPropertyName = "fkhmc"
        Me.colPzh.DataPropertyName = "fpzh"
        Me.colDph.DataPropertyName = "fdph"
        Me.colCardno.DataPropertyName = "fmcardno"
        ' Reset so that reopening the same instance returns empty unless a row is picked again.
        strCardNo = ""
        Bind()
    End Sub

    Private Sub Bind()

        Dim sqltext As String
        sqltext = "select fkhmc,fpzh,fdph,fmcardno from tb_card_member with(nolock) " & vbCrLf
        sqltext = sqltext & "where fstate='正常'" & vbCrLf
        ' Style 120 truncated to 10 characters compares yyyy-mm-dd text, so a card valid through
        ' today still matches at any time of day.
        sqltext = sqltext & "and convert(varchar(10),fvaliddate,120)>=convert(varchar(10),getdate(),120)" & vbCrLf
        ' Quotes are doubled to keep typed text inside the literal, and an empty box gives '%%',
        ' which matches any non-null value.
        sqltext = sqltext & "and fpzh like '%" & txtPzh.Text.Trim.Replace("'", "''") & "%'" & vbCrLf
        sqltext = sqltext & "and fdph like '%" & txtDph.Text.Trim.Replace("'", "''") & "%'" & vbCrLf
        sqltext = sqltext & "and fkhmc like '%" & txtKhmc.Text.Trim.Replace("'", "''") & "%'" & vbCrLf
        Dim dt As DataSet = modPublic.GetDataset(sqltext)
        ' On failure the grid keeps its previous rows.
        If dt Is Nothing Then
            MsgBox("查询失败", MsgBoxStyle.Exclamation, "系统提示")
            Return
        End If
        Me.dgv_CL.DataSource = dt.Tables(0)

    End Sub

    Private Sub dgv_CL_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles dgv_CL.RowsAdded
        Dim i As Integer = 0
        For i = 0 To e.RowCount - 1


            Me.dgv_CL.Rows(e.RowIndex + i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

            ' 给DataGridViewRowHeaderCell赋值
            Me.dgv_CL.Rows(e.RowIndex + i).HeaderCell.Value = (e.RowIndex + i + 1).ToString()
        Next

        ' Rows after the inserted block shift down, so they are renumbered too; inserting 2 rows
        ' at index 3 renumbers rows from index 5 as 6, 7 and so on.
        For i = e.RowIndex + e.RowCount To Me.dgv_CL.Rows.Count - 1

            Me.dgv_CL.Rows(i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

            Me.dgv_CL.Rows(i).HeaderCell.Value = (i + 1).ToString()
        Next
    End Sub

    Private Sub dgv_CL_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgv_CL.CellDoubleClick
        If e.RowIndex < 0 Then Return
        If dgv_CL.SelectedRows.Count < 0 Then Return
        strCardNo = dgv_CL.SelectedRows(0).Cells("colCardno").Value.ToString()
        Me.Close()
    End Sub

    Private Sub btn_query_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_query.Click
        Bind()
    End Sub

    Private Sub BtnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOk.Click
        If dgv_CL.Rows.Count < 0 Then Return
        If dgv_CL.SelectedRows.Count < 1 Then Return
        strCardNo = dgv_CL.SelectedRows(0).Cells("colCardno").Value.ToString()
        Me.Close()
    End Sub

    Private Sub btn_back_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_back.Click
        Me.Close()
    End Sub
End Class
