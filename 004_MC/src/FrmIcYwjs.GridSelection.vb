' Keeps a per-row selection flag in two grids, dgvXlgw and dgvWxpj, and keeps each grid's selected
' total current. The select-all checkboxes write "True" or "False" into every row's selection cell
' and then sum the grid cells. A click on column 0 flips the bound table's fsel field and then
' sums the table with a row filter. Both paths briefly clear the read-only flags, write, and
' restore them. They then store the total in a field, show it in the tab caption and call
' Caculate_Je1.
Partial Public Class FrmIcYwjs
    Inherits FormBasePage

    ''' <summary>
    ''' Adds strColumnName over rows whose selection cell reads exactly "True" (case-sensitive),
    ''' converting through StringToDouble with len. Example: rows ("True","12.5"), ("False","3"),
    ''' ("True","7") give 19.5. A Nothing grid or an empty column name gives 0.
    ''' </summary>
    Function GetColumnSumByDataGridview(ByVal dgv As DataGridView, ByVal strColumName_Sel As String, ByVal strColumnName As String, ByVal len As Integer) As Double
        Try
            Dim total As Double
            If dgv Is Nothing Or strColumnName = "" Or strColumName_Sel = "" Then
                Return 0
            End If
            For i As Integer = 0 To dgv.Rows.Count - 1
                ' A cell whose Value is Nothing or DBNull reads as "". Any other exception in the
                ' loop is caught below and makes the whole sum 0 rather than a partial total.
                Dim ceValue_Sel As String = IIf(dgv.Rows(i).Cells(strColumName_Sel) Is Nothing, "", Convert.ToString(dgv.Rows(i).Cells(strColumName_Sel).Value).Trim)
                Dim ceValue As String = IIf(dgv.Rows(i).Cells(strColumnName) Is Nothing, "", Convert.ToString(dgv.Rows(i).Cells(strColumnName).Value).Trim)
                If ceValue_Sel = "True" Then
                    total = total + StringToDouble(ceValue, len)
                End If
            Next
            Return total
        Catch ex As Exception
            Return 0
        End Try
    End Function

    Private Sub chkSelAll_Xlgw_CheckedChanged(sender As Object, e As EventArgs) Handles chkSelAll_Xlgw.CheckedChanged
        If dgvXlgw.Rows.Count > 0 Then
            ' Writing into a read-only DataColumn throws, so the flag is lifted for the writes and
            ' set again afterwards. Between clicks, edits can only come through these handlers.
            dtXlgw.Columns("fsel").ReadOnly = False
            ' Assumes the grid has a current row. Rows.Count > 0 is the only guard here.
            dgvXlgw.CurrentRow.Cells("colXlgw_Cyzk").ReadOnly = False
            If chkSelAll_Xlgw.Checked Then
                For i As Integer = 0 To dgvXlgw.Rows.Count - 1
                    dgvXlgw.Rows(i).Cells("colXlgw_Cyzk").Value = "True"
                Next
            Else
                For i As Integer = 0 To dgvXlgw.Rows.Count - 1
                    dgvXlgw.Rows(i).Cells("colXlgw_Cyzk").Value = "False"
                Next
            End If
            dtXlgw.Columns("fsel").ReadOnly = True
            dgvXlgw.CurrentRow.Cells("colXlgw_Cyzk").ReadOnly = True
            dgvXlgw.Refresh()
            ' The total is rebuilt from the grid cells after Refresh. The field is set before the
            ' caption and Caculate_Je1 run.
            Dms_Cy_Wxgsf = GetColumnSumByDataGridview(dgvXlgw, "colXlgw_Cyzk", "colXlgw_Zqgsf", 2)
            ' The format "###0.00" turns 1234.5 into "1234.50".
            tpWxxm.Text = "维修项目(参与折扣:" & Format(Dms_Cy_Wxgsf, "###0.00") & ")"
            Caculate_Je1()
        End If
    End Sub

    ''' <summary>
    ''' Same steps as the dgvXlgw handler, but for dgvWxpj, summing colWxpj_Jehj into Dms_Cy_Wxclf.
    ''' </summary>
    Private Sub chkSelAll_Wxpj_CheckedChanged(sender As Object, e As EventArgs) Handles chkSelAll_Wxpj.CheckedChanged
        If dgvWxpj.Rows.Count > 0 Then
            dtWxpj.Columns("fsel").ReadOnly = False
            dgvWxpj.CurrentRow.Cells("colWxpj_Cyzk").ReadOnly = False
            If chkSelAll_Wxpj.Checked Then
                For i As Integer = 0 To dgvWxpj.Rows.Count - 1
                    dgvWxpj.Rows(i).Cells("colWxpj_Cyzk").Value = "True"
                Next
            Else
                For i As Integer = 0 To dgvWxpj.Rows.Count - 1
                    dgvWxpj.Rows(i).Cells("colWxpj_Cyzk").Value = "False"
                Next
            End If
            dtWxpj.Columns("fsel").ReadOnly = True
            dgvWxpj.CurrentRow.Cells("colWxpj_Cyzk").ReadOnly = True
            dgvWxpj.Refresh()
            Dms_Cy_Wxclf = GetColumnSumByDataGridview(dgvWxpj, "colWxpj_Cyzk", "colWxpj_Jehj", 2)
            tpWxpj.Text = "维修配件(参与折扣:" & Format(Dms_Cy_Wxclf, "###0.00") & ")"
            Caculate_Je1()
        End If
    End Sub

    Private Sub dgvXlgw_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvXlgw.CellClick
        ' RowIndex >= 0 skips the header row, and only column 0 toggles. The steps after End If
        ' run on every click, so any click recomputes the total.
        If dgvXlgw.Rows.Count > 0 And e.ColumnIndex = 0 And e.RowIndex >= 0 Then
            dtXlgw.Columns("fsel").ReadOnly = False
            dgvXlgw.CurrentRow.Cells("colXlgw_Cyzk").ReadOnly = False
            ' Any value other than "True", including DBNull, which reads as "", becomes "True".
            If dtXlgw.Rows(e.RowIndex).Item("fsel").ToString = "True" Then
                dtXlgw.Rows(e.RowIndex).Item("fsel") = "False"
            Else
                dtXlgw.Rows(e.RowIndex).Item("fsel") = "True"
            End If
            dtXlgw.Columns("fsel").ReadOnly = True
            dgvXlgw.CurrentRow.Cells("colXlgw_Cyzk").ReadOnly = True
        End If
        dgvXlgw.Refresh()
        ' This path sums the DataTable column fzqgsf through the filter "fsel='True'", not through
        ' the grid cells.
        Dms_Cy_Wxgsf = GetColumnSumByDataTable(dtXlgw, "fzqgsf", 2, "fsel='True'")
        tpWxxm.Text = "维修项目(参与折扣:" & Format(Dms_Cy_Wxgsf, "###0.00") & ")"
        Caculate_Je1()
    End Sub


    ''' <summary>
    ''' Same steps as dgvXlgw_CellClick, but toggling dtWxpj and summing fjehj into Dms_Cy_Wxclf.
    ''' </summary>
    Private Sub dgvWxpj_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvWxpj.CellClick
        If dgvWxpj.Rows.Count > 0 And e.ColumnIndex = 0 And e.RowIndex >= 0 Then
            dtWxpj.Columns("fsel").ReadOnly = False
            dgvWxpj.CurrentRow.Cells("colWxpj_Cyzk").ReadOnly = False
            If dtWxpj.Rows(e.RowIndex).Item("fsel").ToString = "True" Then
                dtWxpj.Rows(e.RowIndex).Item("fsel") = "False"
            Else
                dtWxpj.Rows(e.RowIndex).Item("fsel") = "True"
            End If
            dtWxpj.Columns("fsel").ReadOnly = True
            dgvWxpj.CurrentRow.Cells("colWxpj_Cyzk").ReadOnly = True
        End If
        dgvWxpj.Refresh()
        Dms_Cy_Wxclf = GetColumnSumByDataTable(dtWxpj, "fjehj", 2, "fsel='True'")
        tpWxpj.Text = "维修配件(参与折扣:" & Format(Dms_Cy_Wxclf, "###0.00") & ")"
        Caculate_Je1()
    End Sub


End Class
