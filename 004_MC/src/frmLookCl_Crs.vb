' Looks up vehicles by plate number, chassis number and customer name through CrsCls.GetCl and
' lists them in a grid. The result goes back to the caller through the shared PWTSH value and the
' public dt_Cl_Sel table. A double-click stores the chosen plate and a one-row copy of that
' record. Otherwise closing sets PWTSH to "NEW" when the flag is "T" and the checkbox is ticked,
' else to empty. Load clears PWTSH, binds the columns and runs one query.
Imports Crs

Public Class frmLookCl_Crs
    ''' <summary>
    ''' Holds the last non-Nothing table from GetCl; dt_Cl_Sel copies its schema.
    ''' </summary>
    Dim dt_Cl As DataTable
    Dim str_Pzh As String
    Dim strDph As String
    Dim strFlag As String
    ''' <summary>
    ''' Load hides the checkbox and label when this is "F", which overrides the constructor showing
    ''' them for flag "T".
    ''' </summary>
    Dim strVisibleFlag As String

    Public dt_Cl_Sel As DataTable   '选择的记录

    Public Sub New(ByVal MyPZH As String, Optional ByVal flag As String = "F", _
                                          Optional ByVal VisibleFlag As String = "T", _
                                          Optional ByVal MyDPH As String = "")
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        str_Pzh = MyPZH
        strDph = MyDPH
        ' Only flag is trimmed; VisibleFlag is compared exactly as passed.
        strFlag = flag.Trim()
        strVisibleFlag = VisibleFlag

        txt_pzh.Text = str_Pzh
        txt_dph.Text = strDph

        If strFlag = "T" Then
            lblClcz.Visible = True
            chkClbz.Visible = True
        End If

    End Sub

    '回车控制
    Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
        If e.KeyChar = Chr(13) Then
            ' Moves focus forward over all controls, nested ones included, whether or not they are
            ' tab stops, without wrapping at the end.
            MyBase.SelectNextControl(Me.ActiveControl, True, False, True, False)
        End If
    End Sub

    '关闭
    Private Sub btn_back_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_back.Click
        If strFlag = "T" And chkClbz.Checked Then
            PWTSH = "NEW"
        Else
            PWTSH = ""
        End If

        Me.Close()
    End Sub

    '查询
    Private Sub btn_query_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_query.Click
        Dim str_Pzh As String = ""
        Dim strDph As String = ""
        Dim str_Khmc As String = ""

        '牌照号
        If txt_pzh.Text.Trim().Length > 0 And txt_pzh.Text.Trim() <> PStr_qspzhqz Then
            ' A plate box holding exactly PStr_qspzhqz is treated as empty, so GetCl gets "" for
            ' every unused filter.
            str_Pzh = txt_pzh.Text.Trim()
        End If

        '底盘号
        If txt_dph.Text.Trim().Length > 0 Then strDph = txt_dph.Text.Trim()

        '客户名称
        If txt_Khmc.Text.Trim().Length > 0 Then str_Khmc = txt_Khmc.Text.Trim()

        '查询
        Dim dt_Result As DataTable = CrsCls.GetCl(str_Pzh, strDph, str_Khmc)
        ' A Nothing result leaves dt_Cl and the grid showing the previous rows.
        If dt_Result Is Nothing Then Exit Sub
        dt_Cl = dt_Result

        '绑定
        subBindGrid(dgv_CL, dt_Cl)
    End Sub


    '选择车辆
    Private Sub dgv_CL_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgv_CL.CellDoubleClick
        If dgv_CL.SelectedRows.Count > 0 Then
            ' Reads the plate from the first selected row, not necessarily the clicked cell's row.
            PWTSH = dgv_CL.SelectedRows(0).Cells("colPzh").Value.ToString().Trim()
            ' Copy then Clear keeps the columns and drops the rows, so the added ItemArray yields
            ' a one-row table with the same schema.
            dt_Cl_Sel = dt_Cl.Copy()
            dt_Cl_Sel.Clear()
            ' Takes the data row bound to the selected grid row.
            dt_Cl_Sel.Rows.Add(DirectCast(dgv_CL.SelectedRows(0).DataBoundItem, DataRowView).Row.ItemArray)
        Else
            ' With no row selected this follows the same rule as the Back button.
            If strFlag = "T" And chkClbz.Checked Then
                PWTSH = "NEW"
            Else
                PWTSH = ""
            End If
        End If

        Me.Close()
    End Sub

    Private Sub txt_pzh_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Setting Text moves the caret, so it is put back at the end to let typing continue.
        txt_pzh.Text = txt_pzh.Text.ToUpper()

        txt_pzh.SelectionStart = txt_pzh.Text.Length
    End Sub

    Private Sub txt_dph_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        txt_dph.Text = txt_dph.Text.ToUpper()

        txt_dph.SelectionStart = txt_dph.Text.Length
    End Sub

    Private Sub txt_pydm_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        txt_Khmc.Text = txt_Khmc.Text.ToUpper()

        txt_Khmc.SelectionStart = txt_Khmc.Text.Length
    End Sub

    Private Sub frmLookCl_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' A double-clicked row leaves PWTSH as it was already set. Otherwise the not-on-file
        ' checkbox decides between "NEW" and empty.
        If dt_Cl_Sel IsNot Nothing Then
            Exit Sub
        Else
            If strFlag = "T" And chkClbz.Checked Then
                PWTSH = "NEW"
            Else
                PWTSH = ""
            End If
        End If
    End Sub


    Private Sub frmLookCl_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Clears any plate left from an earlier lookup before the user chooses.
        PWTSH = ""

        If strVisibleFlag = "F" Then
            chkClbz.Visible = False
            lblClcz.Visible = False
        End If

        ' Only the designer columns are shown, each bound by name to a field of GetCl's table.
        dgv_CL.AutoGenerateColumns = False
        colPzh.DataPropertyName = "fpzh"
        colDph.DataPropertyName = "fdph"
        colFdjh.DataPropertyName = "ffdjh"
        colKhmc.DataPropertyName = "fkhmc"
        colLxr.DataPropertyName = "flxr"
        colCllx.DataPropertyName = "fcllx"
        colCxmc.DataPropertyName = "fcxmc"

        ' Runs the first query with the plate and chassis given to the constructor.
        btn_query_Click(Nothing, Nothing)
    End Sub

    Private Sub txt_dph_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        ' Runs the text through QuanJiaoConvert and trims it before focus leaves.
        txt_dph.Text = QuanJiaoConvert(txt_dph.Text).ToString().Trim()
    End Sub

    Private Sub txt_pzh_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        txt_pzh.Text = QuanJiaoConvert(txt_pzh.Text).ToString().Trim()
    End Sub

    'KeyPress只在键盘操作时有效
    Private Sub txtPageSize_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If Char.IsDigit(e.KeyChar) = True Or e.KeyChar = ControlChars.Back Or e.KeyChar = ControlChars.Cr Then '如果不是数字键和删除键就处理（enter键是控制键）
            e.Handled = False                              '不处理
        Else
            e.Handled = True                                '处理 
        End If
    End Sub

    Private Sub dgv_CL_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles dgv_CL.RowsAdded
        Dim p As Integer = 0
        ' Numbers the added rows from 1; for example, 3 rows added at index 5 get headers 6, 7 and
        ' 8.
        For p = 0 To e.RowCount - 1
            dgv_CL.Rows(e.RowIndex + p).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            dgv_CL.Rows(e.RowIndex + p).HeaderCell.Value = (e.RowIndex + p + 1).ToString
        Next
        ' Renumbers the rows after the inserted block; in a 10-row grid that is rows 8 and 9,
        ' which become 9 and 10.
        For p = e.RowIndex + e.RowCount To dgv_CL.Rows.Count - 1
            dgv_CL.Rows(p).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            dgv_CL.Rows(p).HeaderCell.Value = (p + 1).ToString
        Next
    End Sub

    Private Sub cmdDone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDone.Click
        ' And does not short-circuit, so all three calls run, and success is reported only if each
        ' returns True.
        If CrsCls.AddPp() And CrsCls.AddCx() And CrsCls.AddCllx() Then
            MessageBox.Show("获取成功！", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show("获取失败！", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub
End Class
