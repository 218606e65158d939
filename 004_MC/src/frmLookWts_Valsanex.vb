' Implements a lookup dialog for picking one work order, optionally limited to the VIN passed to
' the constructor. Loading the form runs the query once. The query builds a SQL filter from the
' form fields and binds the returned table to the grid. Double-clicking a row or pressing confirm
' puts the chosen order number in modPublic.PWTSH and that row in dtWts_Sel, then closes the form.
' Cancel or an empty selection leaves PWTSH empty, so the caller reads the result after the dialog
' closes.
Imports System.Data.SqlClient
Imports System.Math
Public Class frmLookWts_Valsanex
    Inherits FormBasePage
    Dim strDph As String = ""

    Dim strWtsh As String = ""
    Dim strFlag As String
    Dim dtWts As DataTable
    Public dtWts_Sel As DataTable
    ''' <summary>
    ''' An empty dph adds no VIN filter to the query. MyWtsh fills the order-number box, so the
    ''' first query already searches for it.
    ''' </summary>
    Public Sub New(ByVal dph As String, ByVal MyWtsh As String)
        MyBase.New()
        '该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()
        '在 InitializeComponent() 调用之后添加任何初始化。

        Me.strDph = dph
        Me.strWtsh = MyWtsh
        Me.txt_wtsh.Text = MyWtsh
        '设置DataGridView
        Me.grd_lookwts.AutoGenerateColumns = False
        Me.col_pzh.DataPropertyName = "fpzh"
        Me.col_wtsh.DataPropertyName = "fwtsh"
        Me.colClf.DataPropertyName = "fwxflje"
        Me.colDph.DataPropertyName = "fdph"
        Me.colFwgw.DataPropertyName = "fywjd"
        Me.colGsf.DataPropertyName = "fgsf"
        Me.colKdrq.DataPropertyName = "fxlrq"
        Me.colSxr.DataPropertyName = "DELIVERER"
        Me.colSxrdh.DataPropertyName = "DELIVERER_PHONE"
        Me.colSxrMobile.DataPropertyName = "DELIVERER_MOBILE"
        Me.colWxlx.DataPropertyName = "fxllx"
        Me.colxse.DataPropertyName = "fxse"
        Me.colZje.DataPropertyName = "fzje"
        Me.colWtszt.DataPropertyName = "fwtszt"

    End Sub



    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        '回车键，相当于Tab
        If e.KeyChar = Chr(13) Then
            ' Enter moves focus forward through tab-stop controls, wrapping from the last control
            ' back to the first.
            Me.SelectNextControl(Me.ActiveControl, True, False, True, False)
        End If
    End Sub


    Private Sub cmd_sure_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_sure.Click
        ' The double-click handler ignores its arguments, so passing Nothing is enough to reuse
        ' it.
        grd_lookwts_CellDoubleClick(Nothing, Nothing)
    End Sub

    Private Sub cmd_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_cancel.Click
        ' Clearing the shared value tells the caller nothing was chosen; dtWts_Sel is not touched
        ' here.
        modPublic.PWTSH = ""
        Me.Close()
    End Sub

    Private Sub frmLookWts_PZH_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        btn_query_Click(Nothing, Nothing)
    End Sub

    Private Sub grd_lookwts_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd_lookwts.CellDoubleClick
        If Me.grd_lookwts.SelectedRows.Count > 0 Then
            modPublic.PWTSH = Me.grd_lookwts.SelectedRows(0).Cells("col_wtsh").Value.ToString().Trim()
            ' Copy then Clear keeps dtWts's schema with no rows, so the selected row's ItemArray
            ' fits column for column.
            Me.dtWts_Sel = dtWts.Copy()
            Me.dtWts_Sel.Clear()
            Dim MyRow() As DataRow
            MyRow = dtWts.Select("fwtsh='" & modPublic.PWTSH & "'")
            ' Only the first row matching the order number is kept.
            Me.dtWts_Sel.Rows.Add(MyRow(0).ItemArray)
        Else
            modPublic.PWTSH = ""
        End If

        Me.Close()
    End Sub

    Private Sub btn_query_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_query.Click
        '获取开单日期和委托号
        Dim strFpzh, strDeliverer, strA, strB As String
        strWtsh = Me.txt_wtsh.Text.Trim()
        strFpzh = ""
        strDeliverer = ""
        strA = ""
        Dim strCondition As String = ""
        '委托书号
        If Not strWtsh = "" Then
            ' The value is wrapped in % for a contains-match, and single quotes are doubled so
            ' they stay inside the SQL literal.
            strCondition += " and a.RO_NO like '%" & strWtsh.Replace("'", "''") & "%' "
        End If
        If dtpTimeBeg.Checked = True Then
            strA = dtpTimeBeg.Text
            strCondition += " and a.RO_CREATE_DATE>='" & strA & "' "
        End If

        strB = ""
        Dim vcDate As Date
        Dim errdate As Date
        If dtpTimeEnd.Checked = True Then
            vcDate = dtpTimeEnd.Value
            ' Adding one day and comparing with "<" includes every time on the chosen end day: an
            ' end day D becomes RO_CREATE_DATE < D+1.
            errdate = vcDate.AddDays(1)
            strB = errdate.ToString("yyyy-MM-dd")

            strCondition += " and a.RO_CREATE_DATE<'" & strB & "' "
        End If
        '送修人
        strDeliverer = txtSxr.Text.Trim()
        If Not strDeliverer = "" Then
            strCondition += " and a.DELIVERER like '%" & strDeliverer.Replace("'", "''") & "%' "
        End If
        If chkWjs.Checked = False Then
            ' Unless the checkbox is ticked, only rows with this one status code are listed.
            strCondition += " and a.RO_STATUS='21021003' "
        End If
        If strDph <> "" Then
            strCondition += " and a.VIN ='" & strDph.Replace("'", "''") & "' "
        End If

        dtWts = MiteFen.MiteFen.GetWts(strCondition)
        If Not dtWts Is Nothing Then
            ' Sorting the view newest-first on fxlrq, the column bound to colKdrq, orders the grid
            ' without changing dtWts row order.
            dtWts.DefaultView.Sort = "fxlrq desc"
            Me.grd_lookwts.DataSource = dtWts.DefaultView
        Else
            Me.grd_lookwts.DataSource = Nothing

        End If


    End Sub

    Private Sub txt_wtsh_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_wtsh.Validating
        ' The converted, trimmed text replaces the box contents before btn_query_Click reads it.
        txt_wtsh.Text = modPublic.QuanJiaoConvert(txt_wtsh.Text).ToString().Trim()


    End Sub

    ''' <summary>
    ''' The first loop numbers the new rows' headers. The second renumbers every later row, so the
    ''' headers stay 1..n after an insertion in the middle.
    ''' </summary>
    Private Sub grd_lookwts_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles grd_lookwts.RowsAdded
        For Index As Integer = 0 To e.RowCount - 1
            grd_lookwts.Rows(e.RowIndex + Index).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            grd_lookwts.Rows(e.RowIndex + Index).HeaderCell.Value = (e.RowIndex + Index + 1).ToString()
        Next

        For Index As Integer = e.RowIndex + e.RowCount To Me.grd_lookwts.Rows.Count - 1
            grd_lookwts.Rows(Index).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            grd_lookwts.Rows(Index).HeaderCell.Value = (Index + 1).ToString()
        Next

    End Sub
End Class
