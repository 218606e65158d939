''' <summary>
''' Picks a work order of a chassis number from the Icream DMS: PWTSH is its number and dtWts_Sel
''' its one row (with the columns the DMS gives), or PWTSH "" when cancelled.
''' </summary>
Public Class frmLookWts_Icream
    Inherits FormBasePage

    ''' <summary>
    ''' Chassis number given by the caller, applied as a VIN filter to every query; an empty value
    ''' drops that filter.
    ''' </summary>
    Dim strDph As String = ""
    Dim dtWts As DataTable
    ''' <summary>
    ''' Stays Nothing until a row is chosen; it then holds exactly that one row, with the same
    ''' columns as dtWts.
    ''' </summary>
    Public dtWts_Sel As DataTable

    Public Sub New(ByVal dph As String, ByVal MyWtsh As String)
        InitializeComponent()
        strDph = dph
        txt_wtsh.Text = MyWtsh
        ' Only the designer's columns are shown, each bound by name to the DMS column set below.
        grd_lookwts.AutoGenerateColumns = False
        col_wtsh.DataPropertyName = "fwtsh"
        colWxlx.DataPropertyName = "fxllx"
        col_pzh.DataPropertyName = "fpzh"
        colDph.DataPropertyName = "fdph"
        colXlrq.DataPropertyName = "fxlrq"
        colGsf.DataPropertyName = "fgsf"
        colClf.DataPropertyName = "fwxflje"
        colxse.DataPropertyName = "fxse"
        colZje.DataPropertyName = "fzje"
        colFwgw.DataPropertyName = "fywjd"
        colWtszt.DataPropertyName = "fwtszt"
    End Sub

    Private Sub frmLookWts_Icream_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The first query runs on opening, filtered by the chassis number and by the order number
        ' the caller passed in.
        btn_query_Click(Nothing, Nothing)
    End Sub

    Private Sub btn_query_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_query.Click
        Dim strWhere As String = ""
        ' Full-width input becomes half-width and is trimmed, and the box shows the cleaned text.
        txt_wtsh.Text = QuanJiaoConvert(txt_wtsh.Text).ToString.Trim
        ' The DMS look-up takes its filter as SQL text: quotes are doubled so a value stays inside its literal.
        If strDph.Trim <> "" Then strWhere &= " and a.VIN like '%" & strDph.Trim.Replace("'", "''") & "%'"
        If txt_wtsh.Text <> "" Then strWhere &= " and a.RO_NO like '%" & txt_wtsh.Text.Replace("'", "''") & "%'"
        ' Ticking the box keeps only orders with no BALANCE_NO.
        If chkWjs.Checked Then strWhere &= " and f.BALANCE_NO is null"
        dtWts = MiteFen.MiteFen.GetWts(strWhere)
        ' A query that returns Nothing leaves the grid empty.
        If dtWts Is Nothing Then
            grd_lookwts.DataSource = Nothing
        Else
            ' Newest repair date first.
            dtWts.DefaultView.Sort = "fxlrq desc"
            grd_lookwts.DataSource = dtWts.DefaultView
        End If
    End Sub

    Private Sub grd_lookwts_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd_lookwts.CellDoubleClick
        If grd_lookwts.SelectedRows.Count > 0 Then
            ' PWTSH is shared module state, so the caller reads it after this form closes.
            PWTSH = grd_lookwts.SelectedRows(0).Cells("col_wtsh").Value.ToString.Trim
            ' Copy and then Clear keep the columns with no rows, so the chosen row's ItemArray
            ' fits exactly.
            dtWts_Sel = dtWts.Copy
            dtWts_Sel.Clear()
            dtWts_Sel.Rows.Add(CType(grd_lookwts.SelectedRows(0).DataBoundItem, DataRowView).Row.ItemArray)
        Else
            PWTSH = ""
        End If
        Me.Close()
    End Sub

    Private Sub cmd_sure_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_sure.Click
        ' OK reuses the double-click path; it never reads its arguments.
        grd_lookwts_CellDoubleClick(Nothing, Nothing)
    End Sub

    Private Sub cmd_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_cancel.Click
        PWTSH = ""
        Me.Close()
    End Sub
End Class
