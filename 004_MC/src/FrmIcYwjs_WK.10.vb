Imports System.Windows.Forms.DataGridView
Imports System.Windows.Forms.DataGridViewCell
Imports System.Windows.Forms.DataGridViewCellEventArgs
Imports System.Windows.Forms
Imports System.Data.SqlClient
Partial Public Class FrmIcYwjs_WK
    Inherits MC.FormBasePage

    ''' <summary>
    ''' Sums strColumnName over rows whose strColumName_Sel cell reads "True" as text. len is passed
    ''' on to StringToDouble. A missing grid or empty column name gives 0, and any exception makes
    ''' the whole total 0.
    ''' </summary>
    Public Function GetColumnSumByDataGridview(ByVal dgv As DataGridView, ByVal strColumName_Sel As String, ByVal strColumnName As String, ByVal len As Integer) As Double
        Try
            Dim i As Integer
            Dim m_fjehj As Double
            Dim xuanzhong, m_return As String
            If dgv Is Nothing Or strColumnName = "" Or strColumName_Sel = "" Then Return 0
            For i = 0 To dgv.Rows.Count - 1
                xuanzhong = IIf(dgv.Rows(i).Cells(strColumName_Sel) Is Nothing, "", dgv.Rows(i).Cells(strColumName_Sel).Value.ToString.Trim)
                m_return = IIf(dgv.Rows(i).Cells(strColumnName) Is Nothing, "", dgv.Rows(i).Cells(strColumnName).Value.ToString.Trim)
                If xuanzhong = "True" Then m_fjehj += StringToDouble(m_return, len)
            Next
            Return m_fjehj
        Catch
            Return 0
        End Try
    End Function

    Private Sub chkSelAll_Xlgw_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelAll_Xlgw.CheckedChanged
        Dim i As Integer
        If dgvXlgw.Rows.Count > 0 Then
            ' fsel is kept read-only between edits. It is unlocked only while the code writes, so
            ' a write to a locked column is never attempted.
            dtXlgw.Columns.Item("fsel").ReadOnly = False
            dgvXlgw.CurrentRow.Cells("colXlgw_Cyzk").ReadOnly = False
            ' Ticks or clears every row. An empty grid skips all of this, so the tab caption and
            ' the bill keep their previous values.
            If chkSelAll_Xlgw.Checked = True Then
                For i = 0 To dgvXlgw.Rows.Count - 1
                    dgvXlgw.Rows(i).Cells("colXlgw_Cyzk").Value = "True"
                Next
            Else
                For i = 0 To dgvXlgw.Rows.Count - 1
                    dgvXlgw.Rows(i).Cells("colXlgw_Cyzk").Value = "False"
                Next
            End If
            dtXlgw.Columns.Item("fsel").ReadOnly = True
            dgvXlgw.CurrentRow.Cells("colXlgw_Cyzk").ReadOnly = True
            dgvXlgw.Refresh()
            ' Totals are read from the grid after the writes, so the new ticks are counted. 1234.5
            ' shows as "维修项目(参与折扣:1234.50)".
            Dms_Cy_Wxgsf = GetColumnSumByDataGridview(dgvXlgw, "colXlgw_Cyzk", "colXlgw_Zqgsf", 2)
            tpWxxm.Text = "维修项目(参与折扣:" & Format(Dms_Cy_Wxgsf, "###0.00") & ")"
            Caculate_Je1()
        End If
    End Sub
    Private Sub chkSelAll_Wxpj_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelAll_Wxpj.CheckedChanged
        Dim i As Integer
        If dgvWxpj.Rows.Count > 0 Then '全选配件
            dtWxpj.Columns.Item("fsel").ReadOnly = False
            dgvWxpj.CurrentRow.Cells("colWxpj_Cyzk").ReadOnly = False
            If chkSelAll_Wxpj.Checked = True Then
                For i = 0 To dgvWxpj.Rows.Count - 1
                    dgvWxpj.Rows(i).Cells("colWxpj_Cyzk").Value = "True"
                Next
            Else
                For i = 0 To dgvWxpj.Rows.Count - 1
                    dgvWxpj.Rows(i).Cells("colWxpj_Cyzk").Value = "False"
                Next
            End If
            dtWxpj.Columns.Item("fsel").ReadOnly = True
            dgvWxpj.CurrentRow.Cells("colWxpj_Cyzk").ReadOnly = True
            dgvWxpj.Refresh()
            Dms_Cy_Wxclf = GetColumnSumByDataGridview(dgvWxpj, "colWxpj_Cyzk", "colWxpj_Jehj", 2)
            tpWxpj.Text = "维修配件(参与折扣:" & Format(Dms_Cy_Wxclf, "###0.00") & ")"
            Caculate_Je1()
        End If
    End Sub

    Private Sub dgvXlgw_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvXlgw.CellClick
        ' Only column 0 toggles, and header clicks (RowIndex -1) are skipped. The total is still
        ' recalculated on every click.
        If dgvXlgw.Rows.Count > 0 And e.ColumnIndex = 0 And e.RowIndex >= 0 Then
            dtXlgw.Columns.Item("fsel").ReadOnly = False
            dgvXlgw.CurrentRow.Cells("colXlgw_Cyzk").ReadOnly = False
            ' e.RowIndex indexes dtXlgw directly, so grid rows must stay in DataTable order.
            If dtXlgw.Rows(e.RowIndex).Item("fsel").ToString = "True" Then
                dtXlgw.Rows(e.RowIndex).Item("fsel") = "False"
            Else
                dtXlgw.Rows(e.RowIndex).Item("fsel") = "True"
            End If
            dtXlgw.Columns.Item("fsel").ReadOnly = True
            dgvXlgw.CurrentRow.Cells("colXlgw_Cyzk").ReadOnly = True
        End If
        dgvXlgw.Refresh()
        ' This sums fzqgsf in the DataTable, while select-all sums the grid column. Both must hold
        ' the same values.
        Dms_Cy_Wxgsf = GetColumnSumByDataTable(dtXlgw, "fzqgsf", 2, "fsel='True'")
        tpWxxm.Text = "维修项目(参与折扣:" & Format(Dms_Cy_Wxgsf, "###0.00") & ")"
        Caculate_Je1()
    End Sub

    Private Sub dgvWxpj_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvWxpj.CellClick
        If dgvWxpj.Rows.Count > 0 And e.ColumnIndex = 0 And e.RowIndex >= 0 Then
            dtWxpj.Columns.Item("fsel").ReadOnly = False
            dgvWxpj.CurrentRow.Cells("colWxpj_Cyzk").ReadOnly = False
            If dtWxpj.Rows(e.RowIndex).Item("fsel").ToString = "True" Then
                dtWxpj.Rows(e.RowIndex).Item("fsel") = "False"
            Else
                dtWxpj.Rows(e.RowIndex).Item("fsel") = "True"
            End If
            dtWxpj.Columns.Item("fsel").ReadOnly = True
            dgvWxpj.CurrentRow.Cells("colWxpj_Cyzk").ReadOnly = True
        End If
        dgvWxpj.Refresh()
        ' Same as the repair-item total, over fjehj.
        Dms_Cy_Wxclf = GetColumnSumByDataTable(dtWxpj, "fjehj", 2, "fsel='True'")
        tpWxpj.Text = "维修配件(参与折扣:" & Format(Dms_Cy_Wxclf, "###0.00") & ")"
        Caculate_Je1()
    End Sub

End Class
