' Lets the user search vehicle records and pick one, returning the choice through the shared PWTSH
' value and the public dt_Cl_Sel table. The constructor pre-fills the plate and VIN boxes and
' stores the flags. Load then binds the grid columns and runs the query at once with those values.
' btn_query_Click builds two parallel SQL filter fragments from the text boxes and passes them to
' MiteFen.MiteFen.GetCl. Double-clicking a row, the back button or any other close sets PWTSH;
' FormClosed fills it in only when no row was taken.
Imports DBUtility
Public Class frmLookCl_Icream
    ''' <summary>
    ''' Result of the last successful query. Double-click copies its schema to build dt_Cl_Sel.
    ''' </summary>
    Dim dt_Cl As DataTable
    Dim str_Pzh, strDph As String
    ''' <summary>
    ''' When "T", chkClbz is shown, and its checked state makes every close without a selected row
    ''' return "NEW" in PWTSH.
    ''' </summary>
    Dim strFlag As String
    Dim strVisibleFlag As String
    ''' <summary>
    ''' Stays Nothing until a row is double-clicked; then it holds exactly that one row with dt_Cl's
    ''' columns.
    ''' </summary>
    Public dt_Cl_Sel As DataTable

    Public Sub New(ByVal MyPZH As String, Optional ByVal flag As String = "F", Optional ByVal VisibleFlag As String = "T", Optional ByVal MyDPH As String = "")

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        str_Pzh = MyPZH
        strDph = MyDPH
        ' Only flag is trimmed, so " T" enables the option, but VisibleFlag must be exactly "F" to
        ' hide it.
        strFlag = flag.Trim
        strVisibleFlag = VisibleFlag
        txt_pzh.Text = str_Pzh
        txt_dph.Text = strDph
        ' Load runs after this, so VisibleFlag "F" hides these controls again even when flag is
        ' "T".
        If strFlag = "T" Then
            Me.lblClcz.Visible = True
            Me.chkClbz.Visible = True
        End If
    End Sub

    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = Chr(13) Then
            ' Enter moves focus forward to the next tab-stop control, wrapping past the last one.
            SelectNextControl(ActiveControl, True, False, True, False)
        End If
    End Sub

    Private Sub btn_back_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_back.Click
        If strFlag = "T" And chkClbz.Checked Then
            PWTSH = "NEW"
        Else
            PWTSH = ""
        End If
        Me.Close()
    End Sub

    Private Sub btn_query_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_query.Click

        Dim Pzh As String = ""
        Dim Dph As String = ""
        Dim Khmc As String = ""
        Dim Czpy As String = ""
        Dim Count As String = "0"

        Dim whereClause As String = ""
        Dim CustomWhere As String = ""
        ' Plate text equal to PStr_qspzhqz is treated as empty and adds no filter.
        If (txt_pzh.Text.Trim.Length > 0 And txt_pzh.Text.Trim <> PStr_qspzhqz) Then
            ' Single quotes are doubled so the text stays inside the SQL string literal.
            Pzh = txt_pzh.Text.Trim().Replace("'", "''")
            ' The plate is taken from LICENSE unless LICENSE is null or contains 无牌; then it comes
            ' from VIN positions 11 to 17 (1-based). For a 17-character VIN, that is its last 7
            ' characters.
            whereClause &= " and case when a.LICENSE is null then substr(a.vin,11,7)" & _
                           " when a.LICENSE like '%无牌%' then substr(a.vin,11,7)" & _
                           " else a.LICENSE end like '%" & Pzh & "%'"

            ' CustomWhere matches the plate only against that VIN substring and the owner against
            ' customer_name. It never gets the spelling filter.
            CustomWhere &= " and substr(a.vin, 11, 7) like '%" & Pzh & "%'"

        End If
        If txt_dph.Text.Trim.Length > 0 Then
            Dph = txt_dph.Text.Trim().Replace("'", "''")
            whereClause &= " and a.VIN like '%" & Dph & "%'"
            CustomWhere &= " and a.VIN like '%" & Dph & "%'"
        End If
        If txt_Khmc.Text.Trim.Length > 0 Then
            Khmc = txt_Khmc.Text.Trim().Replace("'", "''")
            whereClause &= " and b.OWNER_NAME like '%" & Khmc & "%'"
            CustomWhere &= " and a.customer_name like '%" & Khmc & "%'"
        End If
        If txtCzpy.Text.Trim.Length > 0 Then
            Czpy = txtCzpy.Text.Trim.Replace("'", "''")
            whereClause &= " and b.OWNER_SPELL like '%" & Czpy & "%'"
        End If

        ' Count stays "0" unless cbPageSize is checked, in which case it becomes the raw box text,
        ' possibly empty.
        If cbPageSize.Checked Then
            Count = txtPageSize.Text.Trim
        End If

        ' Because Count starts as "0", this message appears only when cbPageSize is checked with
        ' an empty txtPageSize and every text filter is blank.
        If Pzh = "" And Dph = "" And Khmc = "" And Czpy = "" And Count = "" Then
            MessageBox.Show("请至少填写一个查询条件", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim dt_New As DataTable = MiteFen.MiteFen.GetCl(whereClause, Count, CustomWhere)

        ' A Nothing result leaves dt_Cl and the grid showing the previous results.
        If dt_New Is Nothing Then
            Exit Sub
        End If

        dt_Cl = dt_New
        subBindGrid(dgv_CL, dt_Cl)
    End Sub

    Private Sub dgv_CL_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgv_CL.CellDoubleClick
        If dgv_CL.SelectedRows.Count > 0 Then
            ' Reads the selected row rather than e.RowIndex, so a double-click anywhere, headers
            ' included, takes the current selection.
            PWTSH = dgv_CL.SelectedRows(0).Cells("colPzh").Value.ToString().Trim
            ' Copy then Clear keeps the column schema with no rows, so the single added ItemArray
            ' fits column for column.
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

    Private Sub txt_pzh_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_pzh.TextChanged
        ' Assigning the text moves the caret to the start, so SelectionStart puts it back at the
        ' end for continued typing.
        txt_pzh.Text = txt_pzh.Text.ToUpper()
        txt_pzh.SelectionStart = txt_pzh.Text.Length
    End Sub


    Private Sub txt_dph_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_dph.TextChanged
        txt_dph.Text = txt_dph.Text.ToUpper()
        txt_dph.SelectionStart = txt_dph.Text.Length
    End Sub

    Private Sub txt_pydm_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_Khmc.TextChanged
        txt_Khmc.Text = txt_Khmc.Text.ToUpper()
        txt_Khmc.SelectionStart = txt_Khmc.Text.Length
    End Sub

    Private Sub frmLookCl_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' A row picked by double-click already set PWTSH and dt_Cl_Sel. Leave them alone.
        If dt_Cl_Sel IsNot Nothing Then Exit Sub
        If strFlag = "T" And chkClbz.Checked Then
            PWTSH = "NEW"
        Else
            PWTSH = ""
        End If
    End Sub

    Private Sub frmLookCl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Clears any value left from an earlier use of PWTSH before this dialog can set it.
        PWTSH = ""

        '判断显示或隐藏
        If strVisibleFlag = "F" Then
            chkClbz.Visible = False
            lblClcz.Visible = False
        End If

        ' Grid columns are declared in the designer and bound by field name, so GetC l result
        ' columns must use these names.
        dgv_CL.AutoGenerateColumns = False
        colPzh.DataPropertyName = "fpzh"
        colDph.DataPropertyName = "fdph"
        colFdjh.DataPropertyName = "ffdjh"
        colKhmc.DataPropertyName = "fkhmc"
        colLxr.DataPropertyName = "flxr"
        colCllx.DataPropertyName = "fcllx"
        colCxmc.DataPropertyName = "fcxmc"

        ' Runs the search immediately with the values passed to the constructor.
        btn_query_Click(Nothing, Nothing)

    End Sub


    Private Sub txt_dph_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_dph.Validating

        txt_dph.Text = QuanJiaoConvert(txt_dph.Text).ToString().Trim
    End Sub

    Private Sub txt_pzh_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_pzh.Validating
        txt_pzh.Text = QuanJiaoConvert(txt_pzh.Text).ToString().Trim
    End Sub

    Private Sub txtPageSize_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPageSize.KeyPress
        ' Allows digits, backspace (8) and Enter (13) only, so the box takes a plain row count.
        If Char.IsDigit(e.KeyChar) = True Or Asc(e.KeyChar) = 8 Or e.KeyChar = Chr(13) Then
            e.Handled = False
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub cbPageSize_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbPageSize.CheckedChanged
        If cbPageSize.Checked = False Then
            txtPageSize.ReadOnly = True
        Else
            txtPageSize.ReadOnly = False
        End If
    End Sub

    Private Sub dgv_CL_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles dgv_CL.RowsAdded

        Dim j As Integer = 0
        ' Numbers the new rows from 1. For example, three rows added at index 2 get headers 3, 4
        ' and 5.
        For j = 0 To (e.RowCount - 1)
            dgv_CL.Rows(e.RowIndex + j).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            dgv_CL.Rows(e.RowIndex + j).HeaderCell.Value = (e.RowIndex + j + 1).ToString
        Next

        ' Renumbers the rows after the inserted block, so in that example the row at index 5
        ' becomes 6 and numbering stays continuous.
        Dim Count As Integer = e.RowIndex + e.RowCount
        For i As Integer = Count To dgv_CL.Rows.Count - 1
            dgv_CL.Rows(i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            dgv_CL.Rows(i).HeaderCell.Value = (i + 1).ToString
        Next

    End Sub

    Private Sub txtCzpy_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtCzpy.Validating
        txtCzpy.Text = QuanJiaoConvert(txtCzpy.Text)
    End Sub

    Private Sub cmdDone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDone.Click
        ' VB's And does not short-circuit, so all three calls run even if an earlier one returns
        ' False; success needs all three True.
        If MiteFen.MiteFen.AddPp() And MiteFen.MiteFen.AddCx() And MiteFen.MiteFen.AddCllx() Then
            MessageBox.Show("获取成功！", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show("获取失败！", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

End Class
