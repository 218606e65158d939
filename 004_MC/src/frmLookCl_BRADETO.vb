' Lookup dialog that fetches records through BRADETO.BRADETOCls.GetCl using three text filters,
' shows them in dgv_CL and hands the result back through the shared PWTSH value and the public
' dt_Cl_Sel table. The constructor pre-fills the filters and flags, and Load clears PWTSH, maps
' grid columns to data fields and runs a first query. Double-clicking a row puts that row's colDph
' value in PWTSH and copies the row into dt_Cl_Sel. Any other close sets PWTSH to "NEW" when flag
' is "T" and chkClbz is ticked, otherwise to an empty string.
Option Explicit On
Imports System.ComponentModel

Public Class frmLookCl_BRADETO
    Dim dt_Cl As DataTable
    Private str_Pzh As String
    Private strDph As String
    Private strFlag As String
    Private strVisibleFlag As String
    Public dt_Cl_Sel As DataTable
    ''' <summary>
    ''' flag "T" shows chkClbz and lblClcz. VisibleFlag "F" hides them again in Load, which runs
    ''' after this constructor, so "F" wins over flag. Only flag is trimmed before comparison.
    ''' </summary>
    Sub New(ByVal MyPZH As String, Optional ByVal flag As String = "F", Optional ByVal VisibleFlag As String = "T", Optional ByVal MyDPH As String = "")
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        str_Pzh = MyPZH
        strDph = MyDPH
        strFlag = flag.Trim
        strVisibleFlag = VisibleFlag
        txt_pzh.Text = str_Pzh
        txt_dph.Text = strDph
        If strFlag = "T" Then
            lblClcz.Visible = True
            chkClbz.Visible = True
        End If
    End Sub
    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Enter moves focus forward, ignoring TabStop and not wrapping past the last control.
        ' MyBase.OnKeyPress is not called here.
        If e.KeyChar = vbCr Then
            Me.SelectNextControl(Me.ActiveControl, True, False, True, False)
        End If
    End Sub
    Private Sub btn_back_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_back.Click
        ' The closing sets PWTSH here, and FormClosed then recomputes the same value because no
        ' row was chosen.
        If strFlag = "T" And chkClbz.Checked Then
            PWTSH = "NEW"
        Else
            PWTSH = ""
        End If
        Me.Close()
    End Sub
    Private Sub btn_query_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_query.Click
        Dim strPzh As String = ""
        Dim strDph As String = ""
        Dim strKhmc As String = ""
        ' A plate filter equal to PStr_qspzhqz is treated like an empty one, so that text alone
        ' does not narrow the query. Unused filters go to GetCl as empty strings.
        If txt_pzh.Text.Trim.Length > 0 And txt_pzh.Text.Trim <> PStr_qspzhqz Then strPzh = txt_pzh.Text.Trim
        If txt_dph.Text.Trim.Length > 0 Then strDph = txt_dph.Text.Trim
        If txt_Khmc.Text.Trim.Length > 0 Then strKhmc = txt_Khmc.Text().Trim
        Dim dtResult As DataTable = BRADETO.BRADETOCls.GetCl(strPzh, strDph, strKhmc)
        ' A Nothing result leaves the previous grid contents and dt_Cl in place.
        If dtResult Is Nothing Then Exit Sub
        dt_Cl = dtResult
        modPublic.subBindGrid(dgv_CL, dt_Cl)
    End Sub
    Private Sub dgv_CL_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgv_CL.CellDoubleClick
        If dgv_CL.SelectedRows.Count > 0 Then
            ' Reads the selected row rather than e.RowIndex, so a double-click on a header still
            ' acts on the current selection.
            PWTSH = dgv_CL.SelectedRows(0).Cells("colDph").Value.ToString.Trim
            ' Copy followed by Clear yields an empty table with dt_Cl's columns, ready to hold
            ' just the chosen row.
            dt_Cl_Sel = dt_Cl.Copy
            dt_Cl_Sel.Clear()
            ' Takes the data row bound to the selected grid row.
            dt_Cl_Sel.Rows.Add(DirectCast(dgv_CL.SelectedRows(0).DataBoundItem, DataRowView).Row.ItemArray)
        Else
            If strFlag = "T" And chkClbz.Checked Then
                PWTSH = "NEW"
            Else
                PWTSH = ""
            End If
        End If
        Me.Close()
    End Sub
    Private Sub txt_pzh_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        '限定大写并使光标移向尾部
        txt_pzh.Text = txt_pzh.Text.ToUpper
        ' Reassigning Text puts the caret at the start, so it is moved back to the end.
        txt_pzh.SelectionStart = txt_pzh.Text.Length
    End Sub
    Private Sub txt_dph_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        '限定大写并使光标移向尾部
        txt_dph.Text = txt_dph.Text.ToUpper
        txt_dph.SelectionStart = txt_dph.Text.Length
    End Sub
    Private Sub txt_pydm_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        '限定大写并使光标移向尾部
        txt_Khmc.Text = txt_Khmc.Text.ToUpper
        txt_Khmc.SelectionStart = txt_Khmc.Text.Length
    End Sub
    Private Sub frmLookCl_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' After a row was double-clicked, PWTSH is left as set by that handler.
        If dt_Cl_Sel IsNot Nothing Then Exit Sub
        ' Reached when the form closes without a double-clicked row.
        If strFlag = "T" And chkClbz.Checked Then
            PWTSH = "NEW"
        Else
            PWTSH = ""
        End If
    End Sub
    Private Sub frmLookCl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Clears any value left from an earlier use of the dialog before the user chooses.
        PWTSH = "" '初始化
        If strVisibleFlag = "F" Then
            chkClbz.Visible = False
            lblClcz.Visible = False
        End If
        ' Only the designer columns are shown, and each one reads the named field of dt_Cl.
        dgv_CL.AutoGenerateColumns = False
        colPzh.DataPropertyName = "fpzh"
        colDph.DataPropertyName = "fdph"
        colFdjh.DataPropertyName = "ffdjh"
        colKhmc.DataPropertyName = "fkhmc"
        colLxr.DataPropertyName = "flxr"
        colCllx.DataPropertyName = "fcllx"
        colCxmc.DataPropertyName = "fcxmc"
        ' Runs the first query with the values passed to the constructor.
        btn_query_Click(Nothing, Nothing)
    End Sub
    Private Sub txt_dph_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs)
        ' Applies QuanJiaoConvert to the text and trims it when focus leaves the box.
        txt_dph.Text = QuanJiaoConvert(txt_dph.Text).ToString.Trim
    End Sub
    Private Sub txt_pzh_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs)
        txt_pzh.Text = QuanJiaoConvert(txt_pzh.Text).ToString.Trim
    End Sub
    Private Sub txtPageSize_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        ' Lets only digits, Backspace and Enter through, and swallows every other key.
        If (Char.IsDigit(e.KeyChar) = True) Or (e.KeyChar = ControlChars.Back) Or (e.KeyChar = ControlChars.Cr) Then
            e.Handled = False
        Else
            e.Handled = True
        End If
    End Sub
    Private Sub dgv_CL_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles dgv_CL.RowsAdded
        Dim index As Integer = 0
        ' Numbers the new rows from 1. The second loop renumbers the rows after them; for example,
        ' 2 rows inserted at index 3 of 10 rows get "4" and "5", and rows 5 to 9 get "6" to "10".
        For index = 0 To e.RowCount - 1
            dgv_CL.Rows(e.RowIndex + index).HeaderCell.Style.Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleLeft
            dgv_CL.Rows(e.RowIndex + index).HeaderCell.Value = (e.RowIndex + index + 1).ToString()
        Next
        For index = e.RowIndex + e.RowCount To dgv_CL.Rows.Count - 1
            dgv_CL.Rows(index).HeaderCell.Style.Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleLeft
            dgv_CL.Rows(index).HeaderCell.Value = (index + 1).ToString()
        Next
    End Sub
    Private Sub cmdDone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDone.Click
        ' And does not short-circuit, so all three calls run, and success is shown only when each
        ' one returns True.
        If BRADETO.BRADETOCls.AddPp = True And BRADETO.BRADETOCls.AddCx = True And BRADETO.BRADETOCls.AddCllx = True Then
            MessageBox.Show("获取成功！", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show("获取失败！", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub
End Class
