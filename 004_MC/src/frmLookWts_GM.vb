''' <summary>
''' A lookup dialog that fetches records through VALRABEX.GMCls.GetWts, filtered by the dph given to
''' the constructor, an optional number typed into txt_wtsh and optional begin and end dates. It
''' shows them newest-first by fjsrq and hands the chosen record back. Loading the form runs the
''' query once. Confirming or double-clicking writes the selected row's fwtsh into PWTSH and a
''' one-row copy into dtWts_Sel, then closes the form. Cancel, or having nothing selected, sets
''' PWTSH to an empty string instead. dtWts is filled by the query and read by the selection.
''' </summary>
Public Class frmLookWts_GM
    Inherits MC.FormBasePage
    Dim strDph As String = "", strWtsh As String = ""
    Dim strFlag As String
    Dim dtWts As DataTable
    Public dtWts_Sel As DataTable '选中的委托书信息

    Public Sub New(ByVal dph As String, ByVal MyWtsh As String)
        InitializeComponent()
        strDph = dph
        strWtsh = MyWtsh
        txt_wtsh.Text = MyWtsh
        ' Only the designer's columns are shown, each bound to a source field below; col_wtsh
        ' supplies the value that selection reads back.
        grd_lookwts.AutoGenerateColumns = False
        col_pzh.DataPropertyName = "fpzh"
        col_wtsh.DataPropertyName = "fwtsh"
        colClf.DataPropertyName = "fwxflje"
        colDph.DataPropertyName = "fdph"
        colGsf.DataPropertyName = "fgsf"
        colJsrq.DataPropertyName = "fjsrq"
        colKhmc.DataPropertyName = "fsxr"
        colWxlx.DataPropertyName = "fxllx"
        colxse.DataPropertyName = "fxse"
        colZje.DataPropertyName = "fzje"
    End Sub

    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Enter moves focus forward to the next control, including ones that are not tab stops,
        ' without wrapping past the last control.
        If e.KeyChar = Chr(13) Then
            SelectNextControl(ActiveControl, True, False, True, False)
        End If
    End Sub

    Private Sub cmd_sure_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_sure.Click

        ' The double-click handler ignores its arguments, so passing Nothing works.
        grd_lookwts_CellDoubleClick(Nothing, Nothing)
    End Sub

    Private Sub cmd_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_cancel.Click
        PWTSH = ""
        Me.Close()
    End Sub

    Private Sub frmLookWts_PZH_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        btn_query_Click(Nothing, Nothing)
    End Sub

    Private Sub grd_lookwts_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd_lookwts.CellDoubleClick
        '选择行 双击 关闭
        If grd_lookwts.SelectedRows.Count > 0 Then '单元格双击时
            PWTSH = grd_lookwts.SelectedRows.Item(0).Cells("col_wtsh").Value.ToString.Trim()
            ' Copying and then clearing keeps dtWts's columns with no rows, so the matching row's
            ' values fit exactly. Quotes are doubled for the filter, so O'1 becomes O''1, and
            ' index 0 assumes at least one match.
            dtWts_Sel = dtWts.Copy
            dtWts_Sel.Clear()
            dtWts_Sel.Rows.Add(dtWts.Select("fwtsh='" & PWTSH.Replace("'", "''") & "'")(0).ItemArray)
        Else
            PWTSH = ""
        End If
        Me.Close()

    End Sub

    Private Sub btn_query_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_query.Click
        Dim dtpBeg As String = "", dtpEnd As String = ""

        strWtsh = txt_wtsh.Text.Trim
        If dtpTimeBeg.Checked Then
            ' An unchecked picker leaves an empty string. The end date is moved one day later and
            ' formatted yyyy-MM-dd, so picking the 5th sends the 6th.
            dtpBeg = dtpTimeBeg.Text
        End If

        If dtpTimeEnd.Checked Then
            dtpEnd = dtpTimeEnd.Value.AddDays(1).ToString("yyyy-MM-dd")
        End If

        dtWts = VALRABEX.GMCls.GetWts(dtpBeg, dtpEnd, strDph, strWtsh)

        If Not dtWts Is Nothing Then
            dtWts.DefaultView.Sort = "fjsrq desc"
            grd_lookwts.DataSource = dtWts.DefaultView
        Else
            grd_lookwts.DataSource = Nothing
        End If
    End Sub

    Private Sub txt_wtsh_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_wtsh.Validating
        '全角转半角
        Me.txt_wtsh.Text = QuanJiaoConvert(Me.txt_wtsh.Text).ToString.Trim
    End Sub

    Private Sub grd_lookwts_RowsAdded(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles grd_lookwts.RowsAdded
        ' Header numbers are 1-based. Inserting 2 rows at index 3 labels them 4 and 5, and the
        ' second loop renumbers the rows from index 5 onward as 6 and up.
        For i As Integer = 0 To e.RowCount - 1
            grd_lookwts.Rows(e.RowIndex + i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            grd_lookwts.Rows(e.RowIndex + i).HeaderCell.Value = (e.RowIndex + i + 1).ToString                ' 增加行标题
        Next

        For i As Integer = e.RowIndex + e.RowCount To grd_lookwts.Rows.Count - 1
            grd_lookwts.Rows(i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft         ' 重新编排行标题
            grd_lookwts.Rows(i).HeaderCell.Value = (i + 1).ToString
        Next
    End Sub
End Class
