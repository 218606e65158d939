' A lookup dialog that queries records for the pzh value passed to the constructor, filtered by an
' optional date range, wtsh and sxr text and a checkbox flag, and lists them newest-first. Load
' runs the query once, and the query button repeats it with the current filters. The OK button and
' a grid double-click share one handler that writes the chosen fwtsh into modPublic.PWTSH, copies
' that row into dtWts_Sel and closes the form. Cancel, or confirming with no row selected, sets
' PWTSH to empty instead.
#Region "命名空间"
Imports DBUtility '包含了本系统的数据库联接
Imports MC.CPublic '包含了自己写的函数
#End Region

Public Class frmLookWts_Crs
    Private strPzh As String = ""
    Private strWtsh As String = ""
    Dim strFlag As String
    Dim dtWts As DataTable
    ''' <summary>
    ''' Filled only when a row was confirmed; otherwise it keeps its earlier value, which is Nothing
    ''' on a new form.
    ''' </summary>
    Public dtWts_Sel As DataTable

    Public Sub New(ByVal pzh As String, ByVal MyWtsh As String)
        Me.InitializeComponent()
        Me.strPzh = pzh
        Me.strWtsh = MyWtsh
        txt_wtsh.Text = MyWtsh
        ' With auto-generation off, the grid shows only the columns bound to field names here.
        Me.grd_lookwts.AutoGenerateColumns = False
        Me.col_pzh.DataPropertyName = "fpzh"
        Me.col_wtsh.DataPropertyName = "fwtsh"
        Me.colClf.DataPropertyName = "fwxflje"
        Me.colDph.DataPropertyName = "fdph"
        Me.colFwgw.DataPropertyName = "fywjd"
        Me.colGsf.DataPropertyName = "fgsf"
        Me.colXlrq.DataPropertyName = "fxlrq"
        Me.colSxr.DataPropertyName = "fsxr"
        Me.colWxlx.DataPropertyName = "fxllx"
        Me.colxse.DataPropertyName = "fxse"
        Me.colZje.DataPropertyName = "fzje"
        Me.colWtszt.DataPropertyName = "fwtszt"
    End Sub

    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = ControlChars.Cr Then
            ' Enter moves focus forward, also to controls that are not tab stops, and does not
            ' wrap past the last control.
            Me.SelectNextControl(Me.ActiveControl, True, False, True, False)
        End If
    End Sub

    Private Sub cmd_sure_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_sure.Click
        grd_lookwts_CellDoubleClick(Nothing, Nothing)
    End Sub

    Private Sub cmd_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_cancel.Click
        modPublic.PWTSH = ""
        Me.Close()
    End Sub

    Private Sub frmLookWts_PZH_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        btn_query_Click(Nothing, Nothing)
    End Sub

    Private Sub grd_lookwts_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd_lookwts.CellDoubleClick
        If grd_lookwts.SelectedRows.Count > 0 Then
            modPublic.PWTSH = grd_lookwts.SelectedRows(0).Cells("col_wtsh").Value.ToString().Trim()

            ' Copy then Clear keeps the column schema so the matching row's values can be added.
            ' Quotes are doubled for the filter, so O'K becomes 'O''K'.
            dtWts_Sel = dtWts.Copy()
            dtWts_Sel.Clear()
            dtWts_Sel.Rows.Add(dtWts.Select("fwtsh='" & modPublic.PWTSH.Replace("'", "''") & "'")(0).ItemArray)
        Else
            modPublic.PWTSH = ""
        End If

        Me.Close()
    End Sub

#Region "查询事件"
    Private Sub btn_query_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_query.Click
        Dim tmpStrWtsh As Object
        Dim tmpStrSxr As Object
        Dim tmpStrWjs As Object

        Dim tmpStrBeg As Object = IIf(dtpTimeBeg.Checked, dtpTimeBeg.Text.Trim(), "")
        ' An unchecked picker sends an empty string. The end bound is the day after the picked
        ' date, while the start uses the picker's displayed text.
        Dim tmpStrEnd As Object = IIf(dtpTimeEnd.Checked, dtpTimeEnd.Value.AddDays(1).ToString("yyyy-MM-dd"), "")
        tmpStrWtsh = txt_wtsh.Text.Trim()
        tmpStrSxr = txtSxr.Text.Trim()
        tmpStrWjs = IIf(chkWjs.Checked, "T", "F")

        dtWts = Crs.CrsCls.GetWts(Me.strPzh, tmpStrBeg, tmpStrEnd, tmpStrWtsh, tmpStrSxr, tmpStrWjs)
        If Not dtWts Is Nothing Then
            ' The grid binds to the sorted default view, not to the table itself.
            dtWts.DefaultView.Sort = "fxlrq desc"

            grd_lookwts.DataSource = dtWts.DefaultView
        Else
            grd_lookwts.DataSource = Nothing
        End If
    End Sub
#End Region

    Private Sub txt_wtsh_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_wtsh.Validating
        txt_wtsh.Text = QuanJiaoConvert(txt_wtsh.Text).ToString().Trim()
    End Sub

    Private Sub grd_lookwts_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles grd_lookwts.RowsAdded
        Dim i As Integer = 0
        Dim j As Integer = 0
        For i = 0 To e.RowCount - 1
            grd_lookwts.Rows(e.RowIndex + i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            ' Row headers show 1-based positions, and the second loop renumbers the rows after the
            ' insertion. Adding 2 rows at index 3 labels them 4 and 5, and the old row at index 5
            ' becomes 6.
            grd_lookwts.Rows(e.RowIndex + i).HeaderCell.Value = (e.RowIndex + i + 1).ToString
        Next
        For j = e.RowIndex + e.RowCount To grd_lookwts.Rows.Count - 1
            grd_lookwts.Rows(j).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            grd_lookwts.Rows(j).HeaderCell.Value = (j + 1).ToString
        Next
    End Sub
End Class
