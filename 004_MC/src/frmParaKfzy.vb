' Maintains the occupation entries ('职业' type) in tb_card_para for the current company code, using
' a grid and three text boxes. Load binds the grid through bind1, which also records the last
' row's order number. Add New and Modify unlock the boxes and set IsNew, and Done then inserts or
' updates before rebinding. Cancel, a grid click or a key-up in the grid returns the form to
' read-only browsing, asking first if an edit is open. Every value placed in the SQL text first
' passes through SqlStr.
Imports System.Windows.Forms
Imports System.Data.SqlClient

Public Class frmParaKfzy:Inherits MC.FormBasePage

    ''' <summary>
    ''' Result of the latest bind1; the grid is bound to its first table.
    ''' </summary>
    Private ds As DataSet
    ''' <summary>
    ''' Chooses insert or update in cmdDone_Click and picks the wording of the discard prompt.
    ''' </summary>
    Private IsNew As Boolean
    ''' <summary>
    ''' Name shown when Modify was pressed; it is the update key, so a rename in the text box still
    ''' finds the original row.
    ''' </summary>
    Private str_mod As String = ""
    ''' <summary>
    ''' Order number of the last loaded row, used to propose the next one. It is 0 when there are no
    ''' rows and 999 when the value cannot be converted.
    ''' </summary>
    Private CurrentID As Integer
    ''' <summary>
    ''' Enter moves focus to the next control in tab order, without wrapping past the last one.
    ''' </summary>
    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = ChrW(Keys.Enter) Then
            SelectNextControl(Me.ActiveControl(), True, False, True, False)
        End If
    End Sub
    ''' <summary>
    ''' Doubles single quotes so the value can sit inside a quoted SQL literal, e.g. O'Neil becomes
    ''' O''Neil.
    ''' </summary>
    Private Function SqlStr(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function
    Public Sub bind1()
        ds = GetDataset("select fparaname,fremark,forder from dbo.tb_card_para where fcmpno='" & SqlStr(MC.modPublic.gPara.gstrSSTCODE) & "' and fparatype='职业' order by forder")
        DataGridView1.DataSource = ds.Tables(0)
        If ds.Tables(0).Rows.Count > 0 Then
            Try
                ' With the query sorted by forder, the last row carries the highest order number.
                CurrentID = Convert.ToInt32(ds.Tables(0).Rows(ds.Tables(0).Rows.Count - 1)("forder"))
            Catch ex As Exception
                CurrentID = 999
            End Try
            ' After every rebind, the boxes show the first row.
            txtXh.Text = ds.Tables(0).Rows(0)("forder").ToString.Trim
            txtPara.Text = ds.Tables(0).Rows(0)("fparaname").ToString.Trim
            txtBzsm.Text = ds.Tables(0).Rows(0)("fremark").ToString.Trim
        Else
            CurrentID = 0
        End If
       
    End Sub
    Private Sub cmdAddNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddNew.Click
        ' Examples: CurrentID 7 gives "08", 9 gives "10", 998 gives "999", and 999 or more stays
        ' "999".
        If CurrentID >= 999 Then
            txtXh.Text = "999"
        Else
            If CurrentID + 1 <= 9 Then
                txtXh.Text = "0" & (CurrentID + 1).ToString
            Else
                txtXh.Text = (CurrentID + 1).ToString
            End If
        End If
        ' The proposed order number stays editable, so the user can override it.
        txtXh.ReadOnly = False
        txtPara.ReadOnly = False
        txtBzsm.ReadOnly = False
        cmdDone.Enabled = True

        cmdAddNew.Enabled = False
        cmdModify.Enabled = False
        cmdDelete.Enabled = False
        cmdCancel.Enabled = True
        IsNew = True
        txtPara.Text = ""
        txtBzsm.Text = ""
        txtPara.Focus()
    End Sub
    ''' <summary>
    ''' Returns to browse mode. The boxes are cleared rather than reloaded, so the user must pick a
    ''' row again.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        txtPara.Text = ""
        txtXh.Text = ""
        txtBzsm.Text = ""
        cmdAddNew.Enabled = True
        cmdModify.Enabled = True
        cmdDelete.Enabled = True
        cmdCancel.Enabled = False

        txtXh.ReadOnly = True
        txtPara.ReadOnly = True
        txtBzsm.ReadOnly = True

        cmdDone.Enabled = False
    End Sub
    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub
    Private Sub cmdModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdModify.Click
        ' Modify needs a name already shown, from a grid click, a key-up or the first row after
        ' bind1.
        If txtPara.Text.Trim = "" Then
            MsgBox("没有选择记录!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "系统提示")
            Exit Sub
        End If
        txtXh.ReadOnly = False
        txtPara.ReadOnly = False
        txtBzsm.ReadOnly = False
        cmdDone.Enabled = True
        cmdCancel.Enabled = True

        cmdAddNew.Enabled = False
        cmdModify.Enabled = False
        cmdDelete.Enabled = False
        IsNew = False
        txtPara.SelectAll()
        txtPara.Focus()
        ' Captured after trimming, to match the trimmed names stored by insert and update.
        str_mod = txtPara.Text.Trim
    End Sub
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Dim sql As String
        ' Deletion matches only company, type and name, so every row with that name in this
        ' company goes.
        If txtPara.Text.Trim = "" Then Exit Sub
        ' DefaultButton2 makes No the default answer, so pressing Enter does not delete.
        If MsgBox("是否确定删除该客户职业信息【" & txtPara.Text.Trim & "】?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "系统提示") = MsgBoxResult.No Then
            Exit Sub
        End If
        sql = "delete from tb_card_para where fcmpno='" & SqlStr(gPara.gstrSSTCODE.Trim) & "' and fparatype='职业' and fparaname='" & SqlStr(txtPara.Text.Trim) & "' "
        If ExecuteSQLCommand(sql) = False Then
            MsgBox("删除该客户职业失败!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "系统提示")
        Else
            ' Rebinding refills the boxes with the first row; they are then cleared so no row
            ' looks selected.
            bind1()
            txtXh.Text = ""
            txtPara.Text = ""
            txtBzsm.Text = ""
        End If

    End Sub
    Private Sub cmdDone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDone.Click
        ' This local shadows the field, so the duplicate check does not replace the dataset behind
        ' the grid.
        Dim ds As DataSet
        Dim sql As String
        ' An empty order number only refocuses that box, without a message.
        If txtXh.Text.Trim = "" Then
            txtXh.Focus()
            Exit Sub
        End If
        If txtPara.Text.Trim = "" Then
            MsgBox("职业名称不能为空!", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "系统提示")
            txtPara.Focus()
            Exit Sub
        End If

        If IsNew = True Then
            ' Names must be unique per company and type before an insert.
            sql = "select * from tb_card_para where fcmpno='" & SqlStr(gPara.gstrSSTCODE.Trim) & "' and fparaname='" & SqlStr(txtPara.Text.Trim) & "' and fparatype='职业'"
            ds = GetDataset(sql)
            If ds.Tables(0).Rows.Count >= 1 Then
                MsgBox("职业名称 【" & txtPara.Text.Trim & "】 已经存在!", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "系统提示")
                Exit Sub
            End If
            ' forder is written as a quoted literal, the same as the text fields.
            sql = "insert into tb_card_para(fcmpno,fparatype,fparaname,fremark,forder)values('" & SqlStr(gPara.gstrSSTCODE.Trim) & "','职业','" & SqlStr(txtPara.Text.Trim) & "','" & SqlStr(txtBzsm.Text.Trim) & "','" & SqlStr(txtXh.Text.Trim) & "') "
            If ExecuteSQLCommand(sql) = False Then
                MsgBox("职业名称 【" & txtPara.Text.Trim & "】 新建失败!", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "系统提示")
                Exit Sub
            End If
        Else
            sql = "update tb_card_para set forder='" & SqlStr(txtXh.Text.Trim) & "',fparaname='" & SqlStr(txtPara.Text.Trim) & "',fremark='" & SqlStr(txtBzsm.Text.Trim) & "' "
            ' The row to update is found by the name that was loaded into the text boxes when
            ' Modify was pressed. A rename replaces that name.
            sql = sql & "where fcmpno='" & SqlStr(gPara.gstrSSTCODE.Trim) & "' and fparatype='职业' and fparaname='" & SqlStr(str_mod) & "' "
            If ExecuteSQLCommand(sql) = False Then
                MsgBox("职业名称 【" & txtPara.Text.Trim & "】 修改失败!", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "系统提示")
                Exit Sub
            End If
        End If
        ' Reached only on success. On failure the method exits earlier and leaves the form in edit
        ' mode so the user can retry.
        bind1()
        txtXh.Text = ""
        txtPara.Text = ""
        txtBzsm.Text = ""
        txtXh.ReadOnly = True
        txtPara.ReadOnly = True
        txtBzsm.ReadOnly = True
        cmdDone.Enabled = False
        cmdAddNew.Enabled = True
        cmdModify.Enabled = True
        cmdDelete.Enabled = True
        cmdCancel.Enabled = False
    End Sub
    ''' <summary>
    ''' Keeps the boxes in step with keyboard navigation in the grid.
    ''' </summary>
    Private Sub DataGridView1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridView1.KeyUp
        Dim str As String = String.Format("")
        ' While an edit is open, the user must confirm discarding it. Answering No keeps the edit
        ' and skips loading the row.
        If txtPara.ReadOnly = False Then
            If IsNew = False Then
                str = "是否取消修改?"
            Else
                str = "是否取消新建?"
            End If
            If MsgBox(str, MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "系统提示") = MsgBoxResult.Yes Then
                txtPara.ReadOnly = True
                txtPara.Text = ""
                txtXh.Text = ""
                txtBzsm.Text = ""

                txtXh.ReadOnly = True
                txtBzsm.ReadOnly = True
                cmdAddNew.Enabled = True
                cmdModify.Enabled = True
                cmdDelete.Enabled = True
                cmdCancel.Enabled = False
                cmdDone.Enabled = False
            Else
                Exit Sub
            End If
        End If
        Try
            ' Reads the first selected row through the grid's own columns, not the dataset.
            If DataGridView1.SelectedRows.Count >= 1 Then
                txtXh.Text = DataGridView1.SelectedRows(0).Cells("ColXH").Value.ToString.Trim
                txtPara.Text = DataGridView1.SelectedRows(0).Cells("colPara").Value.ToString.Trim
                txtBzsm.Text = DataGridView1.SelectedRows(0).Cells("colBzsm").Value.ToString.Trim
            End If
        Catch ex As Exception
            ' Errors such as a null cell value are shown as the full exception text.
            MsgBox(ex.ToString, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "系统提示")
        End Try
    End Sub
    ''' <summary>
    ''' Same flow as the key-up handler, but it loads the clicked row.
    ''' </summary>
    Private Sub DataGridView1_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        Dim str As String = String.Format("")
        If txtPara.ReadOnly = False Then
            If IsNew = False Then
                str = "是否取消修改?"
            Else
                str = "是否取消新建?"
            End If
            If MsgBox(str, MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "系统提示") = MsgBoxResult.Yes Then
                txtPara.ReadOnly = True
                txtPara.Text = ""
                txtXh.Text = ""
                txtBzsm.Text = ""
                txtBzsm.ReadOnly = True
                txtXh.ReadOnly = True
                cmdAddNew.Enabled = True
                cmdModify.Enabled = True
                cmdDelete.Enabled = True
                cmdDone.Enabled = False
                cmdCancel.Enabled = False
            Else
                Exit Sub
            End If
        End If
        Try
            ' A RowIndex of -1 is a header click and loads nothing.
            If e.RowIndex >= 0 Then
                txtXh.Text = DataGridView1.Rows(e.RowIndex).Cells("colXH").Value.ToString.Trim
                txtPara.Text = DataGridView1.Rows(e.RowIndex).Cells("colPara").Value.ToString.Trim
                txtBzsm.Text = DataGridView1.Rows(e.RowIndex).Cells("colBzsm").Value.ToString.Trim
            End If
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "系统提示")
        End Try
    End Sub
    Private Sub frmParaKfzy_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Columns must be mapped before bind1 sets DataSource. Otherwise the grid would generate
        ' its own columns and the colXh, colPara and colBzsm lookups would find no data.
        DataGridView1.AutoGenerateColumns = False
        colXh.DataPropertyName = "forder"
        colPara.DataPropertyName = "fparaname"
        colBzsm.DataPropertyName = "fremark"
        bind1()
        ' The form opens in browse mode, with edits unlocked only by Add New or Modify.
        txtXh.ReadOnly = True
        txtPara.ReadOnly = True
        txtBzsm.ReadOnly = True
        cmdDone.Enabled = False
    End Sub


End Class
