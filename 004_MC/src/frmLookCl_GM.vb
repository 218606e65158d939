' Searches records through GMCls.GetCl using the two text boxes, lists them in dgv_CL and hands
' the result back through the shared PWTSH value and the public dt_Cl_Sel table. Load clears
' PWTSH, maps the grid columns and runs the first query with the texts passed to the constructor.
' Double-clicking a row sets PWTSH to that row's colDph text and fills dt_Cl_Sel. Any other close
' sets PWTSH to "NEW" when flag is "T" and chkClbz is checked, and to "" otherwise. cmdDone
' separately runs three GMCls calls and reports their combined outcome.
Imports VALRABEX
Imports System.Windows.Forms
Imports System.Data
Public Class frmLookCl_GM
    Dim dt_Cl As DataTable
    Dim str_Pzh As String
    Dim strDph As String
    Dim strFlag As String
    Dim strVisibleFlag As String
    Public dt_Cl_Sel As DataTable

    ''' <summary>
    ''' A flag of "T" shows the checkbox pair, but Load runs later, so a VisibleFlag of "F" hides
    ''' them again even then. The texts set here pass through the TextChanged handlers, which
    ''' upper-case them.
    ''' </summary>
    Public Sub New(ByVal MyPZH As String, Optional ByVal flag As String = "F", Optional ByVal VisibleFlag As String = "T", Optional ByVal MyDPH As String = "")
        InitializeComponent()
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
        ' Chr(13) is Enter. It moves focus forward to the next control and does not wrap past the
        ' last one.
        If e.KeyChar = Chr(13) Then
            Me.SelectNextControl(Me.ActiveControl, True, False, True, False)
        End If
    End Sub


    Private Sub btn_back_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_back.Click
        ' FormClosed runs the same test again after Close, so the two places must stay in step.
        If strFlag = "T" And chkClbz.Checked = True Then
            PWTSH = "NEW"
        Else
            PWTSH = ""
        End If
        Me.Close()
    End Sub

    '===================================================================================================================
    '===================================================================================================================
    '查询车辆
    Private Sub btn_query_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_query.Click
        Dim str_Pzh As String = "" : Dim str_Dph As String = ""
        ' A text equal to PStr_qspzhqz counts as empty, so it does not narrow the query.
        If txt_pzh.Text.Trim.Length > 0 And txt_pzh.Text.Trim() <> PStr_qspzhqz Then
            str_Pzh = txt_pzh.Text.Trim()
        End If

        If txt_dph.Text.Trim.Length > 0 Then
            str_Dph = txt_dph.Text.Trim()
        End If
        Dim dt_New As DataTable = GMCls.GetCl(str_Pzh, str_Dph)
        ' A Nothing result leaves dt_Cl and the grid as they were.
        If dt_New Is Nothing Then
            Exit Sub
        Else
            dt_Cl = dt_New
            subBindGrid(dgv_CL, dt_Cl)
        End If

    End Sub

    Private Sub dgv_CL_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgv_CL.CellDoubleClick
        If dgv_CL.SelectedRows.Count > 0 Then
            ' The caller reads this trimmed colDph value. Setting dt_Cl_Sel is what keeps
            ' FormClosed from overwriting it.
            PWTSH = dgv_CL.SelectedRows(0).Cells("colDph").Value.ToString.Trim
            dt_Cl_Sel = dt_Cl.Copy
            dt_Cl_Sel.Clear()
            ' Copy keeps the schema, and Clear empties it, so dt_Cl_Sel holds only the
            ' double-clicked row. The row is taken from the grid's bound item, so the chassis
            ' number needs no filter expression.
            dt_Cl_Sel.Rows.Add(DirectCast(dgv_CL.SelectedRows(0).DataBoundItem, DataRowView).Row.ItemArray)
        Else
            ' With no selected row, the double-click acts like the close button.
            If strFlag = "T" And chkClbz.Checked = True Then
                PWTSH = "NEW"
            Else
                PWTSH = ""
            End If
        End If
        Me.Close()
    End Sub


    Private Sub txt_pzh_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_pzh.TextChanged
        txt_pzh.Text = txt_pzh.Text.ToUpper
        ' Replacing Text puts the caret at the start, so it is moved back to the end and typing
        ' continues normally.
        txt_pzh.SelectionStart = txt_pzh.Text.Length
    End Sub

    Private Sub txt_dph_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_dph.TextChanged
        txt_dph.Text = txt_dph.Text.ToUpper
        txt_dph.SelectionStart = txt_dph.Text.Length
    End Sub

    Private Sub frmLookCl_GM_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' This also runs after the double-click and the close button. After a row was
        ' double-clicked, it exits so the value set in PWTSH is kept.
        If dt_Cl_Sel IsNot Nothing Then
            Exit Sub
        End If
        If strFlag = "T" And chkClbz.Checked = True Then
            PWTSH = "NEW"
        Else
            PWTSH = ""
        End If
    End Sub

    Private Sub frmLookCl_GM_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Cleared so that a value left by an earlier use of the form is not read as this one's
        ' result.
        PWTSH = ""
        If strVisibleFlag = "F" Then
            chkClbz.Visible = False
            lblClcz.Visible = False
        End If
        ' Turned off so only the designed columns show, each bound by field name. This must be set
        ' before the query below binds data.
        Me.dgv_CL.AutoGenerateColumns = False
        Me.colPzh.DataPropertyName = "fpzh"
        Me.colDph.DataPropertyName = "fdph"
        Me.colFdjh.DataPropertyName = "ffdjh"
        Me.colKhmc.DataPropertyName = "fkhmc"
        Me.colLxr.DataPropertyName = "flxr"
        Me.colCllx.DataPropertyName = "fcllx"
        Me.colCxmc.DataPropertyName = "fcxmc"
        btn_query_Click(Nothing, Nothing)


    End Sub

    Private Sub txt_dph_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_dph.Validating
        ' Runs when focus leaves the box, so the query reads the converted, trimmed text.
        txt_dph.Text = QuanJiaoConvert(txt_dph.Text).ToString.Trim
    End Sub

    Private Sub txt_pzh_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_pzh.Validating
        txt_pzh.Text = QuanJiaoConvert(txt_pzh.Text).ToString.Trim
    End Sub

    Private Sub txtPageSize_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If Char.IsDigit(e.KeyChar) Or e.KeyChar = Chr(8) Or e.KeyChar = Chr(13) Then
            e.Handled = False
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub dgv_CL_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles dgv_CL.RowsAdded

        ' Numbers the row headers from 1. Example: three rows added at index 2 of a six-row grid
        ' get 3, 4 and 5 here, and the next loop renumbers row 5 as 6.
        For i As Integer = 0 To e.RowCount - 1 Step 1
            dgv_CL.Rows(e.RowIndex + i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            dgv_CL.Rows(e.RowIndex + i).HeaderCell.Value = (e.RowIndex + i + 1).ToString
        Next

        For rowIndex As Integer = e.RowIndex + e.RowCount To Me.dgv_CL.Rows.Count - 1 Step 1
            dgv_CL.Rows(rowIndex).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            dgv_CL.Rows(rowIndex).HeaderCell.Value = (rowIndex + 1).ToString
        Next
    End Sub

    '===================================================================================================================
    '===================================================================================================================
    Private Sub cmdDone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDone.Click
        ' And, not AndAlso, so all three calls run even when one returns False. Success needs all
        ' three to return True.
        If GMCls.AddPp() And GMCls.AddCx() And GMCls.AddCllx() Then
            MessageBox.Show("获取成功！", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        MessageBox.Show("获取失败！", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub




End Class
