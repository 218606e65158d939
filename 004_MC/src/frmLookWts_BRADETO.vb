' A lookup dialog that fetches records for one key from BRADETO.BRADETOCls.GetWts, shows them
' newest first in a grid and hands the user's pick back to the caller. Loading the form runs the
' query once, using the number passed to the constructor. The confirm button and a grid
' double-click share one handler: it sets PWTSH to the chosen row's number, fills dtWts_Sel with a
' one-row copy of that record, then closes. Cancel, or confirming with no row selected, leaves
' PWTSH empty.
Imports MC
Imports System.ComponentModel

Namespace Global.MC
Public Class frmLookWts_BRADETO
    Private strDph As String = ""
    Private strWtsh As String = ""
    Private strFlag As String
    Private dtWts As DataTable
    ''' <summary>
    ''' Holds the chosen record for the caller after the dialog closes. It is assigned only when a
    ''' row was selected.
    ''' </summary>
    Public dtWts_Sel As DataTable

    Public Sub New(ByVal dph As String, ByVal MyWtsh As String)

        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()


        ' 在 InitializeComponent() 调用之后添加任何初始化。

        strDph = dph
        strWtsh = MyWtsh
        txt_wtsh.Text = MyWtsh

        ' Only the designer columns are shown, and each reads the result column named in its
        ' DataPropertyName.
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
        ' Enter moves focus forward to the next control, counting non-tab-stop controls too. Focus
        ' does not wrap past the last control.
        If e.KeyChar = Chr(13) Then
            Me.SelectNextControl(Me.ActiveControl, True, False, True, False)
        End If
    End Sub

    Private Sub cmd_sure_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_sure.Click
        ' Reuses the double-click handler, which ignores its sender and event arguments.
        Call grd_lookwts_CellDoubleClick(Nothing, Nothing)
    End Sub

    Private Sub cmd_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_cancel.Click
        PWTSH = ""
        Me.Close()
    End Sub

    Private Sub frmLookWts_PZH_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call btn_query_Click(Nothing, Nothing)

    End Sub

    Private Sub grd_lookwts_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd_lookwts.CellDoubleClick
        If grd_lookwts.SelectedRows.Count > 0 Then
            PWTSH = grd_lookwts.SelectedRows(0).Cells("col_wtsh").Value.ToString().Trim()

            ' Copy then Clear keeps the schema with no rows, so the chosen row can be re-added
            ' with all its columns. Quotes are doubled for the Select filter, so A'1 becomes
            ' fwtsh='A''1'. If several rows share the number, the first match is used.
            Me.dtWts_Sel = Me.dtWts.Copy()
            Me.dtWts_Sel.Clear()
            Me.dtWts_Sel.Rows.Add(dtWts.Select("fwtsh='" & PWTSH.Replace("'", "''") & "'")(0).ItemArray)
        Else
            PWTSH = ""
        End If
        Me.Close()
    End Sub

    Private Sub btn_query_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_query.Click

        Dim dtb, dte, vWtsh, vSxr, vWjs As Object
        ' An unchecked picker sends an empty string.
        dtb = IIf(dtpTimeBeg.Checked, dtpTimeBeg.Text.ToString().Trim(), "") '起始日期
        ' The end bound is the day after the chosen end date.
        dte = IIf(dtpTimeEnd.Checked, dtpTimeEnd.Value.AddDays(1).ToString("yyyy-MM-dd"), "") '截至日期

        vWtsh = Me.txt_wtsh.Text.Trim()
        vSxr = Me.txtSxr.Text.Trim()
        vWjs = IIf(chkWjs.Checked, "T", "F")

        ' The filter sends "T" or "F" depending on chkWjs.
        Me.dtWts = BRADETO.BRADETOCls.GetWts(strDph, dtb, dte, vWtsh, vSxr, vWjs)

        If Me.dtWts IsNot Nothing Then
            ' Sorting the default view by fxlrq puts the newest rows first in the grid.
            dtWts.DefaultView.Sort = "fxlrq desc"
            Me.grd_lookwts.DataSource = dtWts.DefaultView
        Else
            Me.grd_lookwts.DataSource = Nothing
        End If
    End Sub

    Private Sub txt_wtsh_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_wtsh.Validating
        ' Runs when the box loses focus, so the next query reads the converted text.
        Me.txt_wtsh.Text = QuanJiaoConvert(Me.txt_wtsh.Text).ToString().Trim()

    End Sub

    Private Sub grd_lookwts_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles grd_lookwts.RowsAdded
        Dim i, j As Integer

        ' Row headers show 1-based positions. If 3 rows are added at index 2, they get 3, 4 and 5,
        ' and the second loop renumbers the later rows from 6.
        For i = 0 To e.RowCount - 1
            grd_lookwts.Rows(e.RowIndex + i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            grd_lookwts.Rows(e.RowIndex + i).HeaderCell.Value = (e.RowIndex + i + 1).ToString
        Next

        For j = e.RowIndex + e.RowCount To grd_lookwts.Rows.Count - 1
            grd_lookwts.Rows(j).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            grd_lookwts.Rows(j).HeaderCell.Value = (j + 1).ToString
        Next

     End Sub

End Class
End Namespace
