' Lookup dialog that searches tb_jswts rows with ffjsbz='F' by substring of fpzh and fwtsh, lists
' them in grd_lookwts, and hands the chosen fwtsh back through PWTSH when it closes. The
' constructor fills both search boxes and runs the query at once. Confirming or double-clicking
' reads the first selected row, and cancelling sets PWTSH to empty.
Imports MC
Namespace Global.MC
Public Class frmLookWts_PZH

    Dim str_pzh As String
    Dim str_wtsh As String
    Dim strFlag As String

    Public Sub New(ByVal MyPZH As String, ByVal MyWtsh As String, Optional ByVal flag As String = "")
        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        ' 在此处添加任何初始化。
        str_pzh = MyPZH
        str_wtsh = MyWtsh
        ' A non-blank fpzh passed in locks that box, so only the fwtsh filter can change.
        If str_pzh.Trim().Length > 0 Then
            txt_pzh.ReadOnly = True
        End If
        txt_pzh.Text = MyPZH
        txt_wtsh.Text = MyWtsh
        strFlag = flag
        ' Runs the search before the form is shown. Blank boxes become LIKE '%%', which matches
        ' every non-null value.
        btn_query_Click(Nothing, Nothing)
        ' Binds each designer column to a field name produced by the query in btn_query_Click.
        grd_lookwts.AutoGenerateColumns = False
        col_wtsh.DataPropertyName = "fwtsh"
        col_pzh.DataPropertyName = "fpzh"
        col_xllx.DataPropertyName = "fxllx"
        col_xlrq.DataPropertyName = "fxlrq"
        col_jsdjh.DataPropertyName = "fjsdjh"
        col_jsrq.DataPropertyName = "fjsrq"
        colKhmc.DataPropertyName = "fkhmc"

    End Sub

    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        '回车换一行
        If e.KeyChar = Chr(13) Then
            ' Enter moves focus to the next tab stop and wraps past the last one.
            Me.SelectNextControl(Me.ActiveControl, True, False, True, False)
        End If
    End Sub

    Private Sub txt_pzh_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_pzh.TextChanged
        txt_pzh.Text = txt_pzh.Text.ToUpper()
        ' Assigning Text moves the caret, so it is put back at the end to keep typing natural.
        txt_pzh.SelectionStart = txt_pzh.Text.Length
    End Sub

    Private Sub cmd_sure_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_sure.Click
        If grd_lookwts.SelectedRows.Count > 0 Then
            ' Only the first selected row counts, and its padding is trimmed.
            PWTSH = grd_lookwts.SelectedRows(0).Cells("col_wtsh").Value.ToString.Trim
        Else
            PWTSH = ""
        End If

        Me.Close()

    End Sub

    Private Sub cmd_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_cancel.Click
        ' An empty PWTSH tells the caller that nothing was chosen.
        PWTSH = ""
        Me.Close()
    End Sub

    Private Sub frmLookWts_PZH_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    Private Sub grd_lookwts_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd_lookwts.CellDoubleClick
        If grd_lookwts.SelectedRows.Count > 0 Then
            PWTSH = grd_lookwts.SelectedRows(0).Cells("col_wtsh").Value.ToString.Trim
        Else
            PWTSH = ""
        End If

        Me.Close()
    End Sub

    Private Sub btn_query_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_query.Click
        Dim mystrSql As String
        Dim myDs As DataSet

        str_wtsh = txt_wtsh.Text.Trim
        str_pzh = txt_pzh.Text.Trim
        ' Style 121 gives yyyy-mm-dd hh:mi:ss.mmm, and char(10) keeps only the yyyy-mm-dd part.
        mystrSql = "select fwtsh,fpzh,fkhmc,fxllx,convert(char(10),fxlrq,121) as fxlrq,fjsdjh,convert(char(10),fjsrq,121) as fjsrq " & vbCrLf
        mystrSql = mystrSql & "from " & gPara.gstrSvwName.Trim & ".dbo.tb_jswts a with(nolock) " & vbCrLf
        ' Doubling quotes keeps input inside the literal, so O'B becomes O''B. Input % and _ still
        ' act as wildcards.
        mystrSql = mystrSql & "where fpzh like'%" & str_pzh.Replace("'", "''") & "%' and fwtsh like '%" & str_wtsh.Replace("'", "''") & "%'and ffjsbz='F' " & vbCrLf
        mystrSql = mystrSql & "order by fwtsh "
        myDs = GetDataset(mystrSql)
        subBindGrid(grd_lookwts, myDs.Tables(0))
    End Sub

    Private Sub txt_pzh_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_pzh.Validating
        ' Text leaving the box goes through QuanJiaoConvert and is trimmed.
        txt_pzh.Text = QuanJiaoConvert(txt_pzh.Text).ToString.Trim
    End Sub

    Private Sub txt_wtsh_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_wtsh.Validating
        txt_wtsh.Text = QuanJiaoConvert(txt_wtsh.Text).ToString.Trim
    End Sub

    Private Sub grd_lookwts_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles grd_lookwts.RowsAdded
        Dim i As Integer
        ' Headers show 1-based numbers. Adding 2 rows at index 3 of 5 labels them "4" and "5".
        For i = 0 To e.RowCount - 1
            grd_lookwts.Rows(e.RowIndex + i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            grd_lookwts.Rows(e.RowIndex + i).HeaderCell.Value = (e.RowIndex + i + 1).ToString
        Next
        ' Rows after the inserted block are renumbered, so the old rows at 5 and 6 become "6" and
        ' "7".
        For i = e.RowIndex + e.RowCount To grd_lookwts.Rows.Count - 1
            grd_lookwts.Rows(i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            grd_lookwts.Rows(i).HeaderCell.Value = (i + 1).ToString
        Next
    End Sub
End Class
End Namespace
