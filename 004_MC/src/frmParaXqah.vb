''' <summary>
''' Maintains the '兴趣爱好' rows of tb_card_para for the company code in gPara.gstrSSTCODE, using a
''' grid and three text boxes for order, name and remark. bind1 reloads the grid and sets CurrentID
''' from the last row's forder. Add New and Modify unlock the boxes and switch the buttons to edit
''' mode, while Done and Cancel switch them back. IsNew tells Done whether to insert or update, and
''' str_mod holds the name captured at Modify, which the update uses as its key. Clicking a grid row
''' or releasing a key in the grid copies that row into the boxes, first asking whether to drop any
''' edit in progress.
''' </summary>
Public Class frmParaXqah
    Inherits FormBasePage

    ''' <summary>
    ''' Filled by bind1 and bound to the grid; cmdDone declares its own local ds, so its duplicate
    ''' check does not replace this one.
    ''' </summary>
    Dim ds As DataSet  '定义数据集

    ''' <summary>
    ''' Set to True by cmdAddNew and to False by cmdModify; cmdDone reads it to choose insert or
    ''' update, and the grid handlers read it to choose the cancel prompt.
    ''' </summary>
    Dim IsNew As Boolean

    ''' <summary>
    ''' Enter moves focus forward to the next control, including controls that are not tab stops,
    ''' and it does not wrap past the last control.
    ''' </summary>
    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = Chr(Keys.Return) Then
            SelectNextControl(ActiveControl, True, False, True, False)
        End If
    End Sub

    ''' <summary>
    ''' Doubles each single quote so the text can sit inside a single-quoted SQL literal, e.g.
    ''' O'Neil becomes O''Neil.
    ''' </summary>
    Private Function SqlStr(ByVal value As String) As String
        Return value.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Rows come back sorted by forder, so the last row holds the highest order and the first row
    ''' is the one shown in the text boxes.
    ''' </summary>
    Sub bind1()
        '查询记录
        ds = GetDataset("select fparaname,fremark,forder from dbo.tb_card_para where fcmpno='" & gPara.gstrSSTCODE & "' and fparatype='兴趣爱好' order by forder")

        '通过查询记录
        DataGridView1.DataSource = ds.Tables(0)

        '设置ID初始值
        If ds.Tables(0).Rows.Count > 0 Then

            '自动为名称ID赋
            Try
                ' A forder that cannot be converted to an integer throws here and falls through to
                ' 999.
                CurrentID = Convert.ToInt32(ds.Tables(0).Rows(ds.Tables(0).Rows.Count - 1)("forder"))
            Catch e As Exception
                ' At 999, cmdAddNew proposes "999" again instead of a next number.
                CurrentID = 999
            End Try

            ''''''文本框赋值（第一行）
            txtXh.Text = ds.Tables(0).Rows(0)("forder").ToString.Trim
            txtPara.Text = ds.Tables(0).Rows(0)("fparaname").ToString.Trim
            txtBzsm.Text = ds.Tables(0).Rows(0)("fremark").ToString.Trim

        Else
            '设置ID初始值
            CurrentID = 0
        End If
    End Sub

    ''' <summary>
    ''' Highest order read by bind1, or 0 when there are no rows; cmdAddNew proposes CurrentID + 1.
    ''' </summary>
    Dim CurrentID As Integer

    Private Sub cmdAddNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddNew.Click

        ' Examples: CurrentID 0 gives "01", 4 gives "05", 12 gives "13", and 999 or more gives
        ' "999".
        If CurrentID >= 999 Then
            txtXh.Text = "999"
        Else
            ' Pads one-digit numbers to two characters so they read as 01 to 09.
            If CurrentID + 1 <= 9 Then
                txtXh.Text = "0" & (CurrentID + 1).ToString
            Else
                txtXh.Text = (CurrentID + 1).ToString
            End If
        End If

        txtXh.readonly = False
        txtPara.readonly = False
        txtBzsm.readonly = False

        ' Edit mode leaves only Done and Cancel usable until one of them ends it.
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
    ''' Returns to browse mode and empties the boxes without touching the database.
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
        txtPara.readonly = True
        txtBzsm.ReadOnly = True
        cmdDone.Enabled = False
    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Name shown when Modify was pressed; cmdDone's update matches on it.
    ''' </summary>
    Dim str_mod As String = ""
    Private Sub cmdModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdModify.Click
        ' An empty name means no row has been loaded from the grid.
        If txtPara.Text.Trim = "" Then
            MsgBox("没有选择记录!", MsgBoxStyle.Exclamation, "系统提示")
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

        str_mod = txtPara.Text.Trim

    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Dim Str_Sql As String
        If txtPara.Text.Trim = "" Then
            Exit Sub
        End If
        ' DefaultButton2 makes No the default answer, so pressing Enter does not delete.
        If MsgBox("是否确定删除该兴趣爱好信息【" & txtPara.Text.Trim & "】?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "系统提示") = MsgBoxResult.No Then
            Exit Sub
        End If

        ' Matches on name alone within the company and type, so every row with that name is
        ' removed.
        Str_Sql = "delete from tb_card_para where fcmpno='" & gPara.gstrSSTCODE.Trim & "' and fparatype='兴趣爱好' and fparaname='" & SqlStr(txtPara.Text.Trim) & "' "

        If ExecuteSQLCommand(Str_Sql) = False Then
            MsgBox("删除该兴趣爱好失败!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "系统提示")
            Exit Sub
        Else
            ' The reload refreshes CurrentID and fills the boxes with the first row, and the boxes
            ' are then cleared.
            bind1()
            txtXh.Text = ""
            txtPara.Text = ""
            txtBzsm.Text = ""
        End If
    End Sub

    Private Sub cmdDone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDone.Click
        ' An empty order only moves focus back to the box and shows no message.
        If txtXh.Text.Trim = "" Then
            txtXh.Focus()
            Exit Sub
        End If
        If txtPara.Text.Trim = "" Then
            MsgBox("兴趣爱好不能为空!", MsgBoxStyle.Exclamation, "系统提示")
            txtPara.Focus()
            Exit Sub
        End If
        Dim Str_Sql As String
        If IsNew = True Then

            Dim ds As DataSet
            ' Only the insert path checks for an existing row with the same name.
            Str_Sql = "select * from tb_card_para where fcmpno='" & gPara.gstrSSTCODE.Trim & "' and fparaname='" & SqlStr(txtPara.Text.Trim) & "' and fparatype='兴趣爱好'"
            ds = GetDataset(Str_Sql)
            If ds.Tables(0).Rows.Count >= 1 Then
                MsgBox("兴趣爱好 【" & txtPara.Text.Trim & "】 已经存在!", MsgBoxStyle.Exclamation, "系统提示")
                Exit Sub
            End If

            ' forder is written as a quoted text value, with the two-digit padding from cmdAddNew.
            Str_Sql = "insert into tb_card_para(fcmpno,fparatype,fparaname,fremark,forder)values('" & gPara.gstrSSTCODE.Trim & "','兴趣爱好','" & SqlStr(txtPara.Text.Trim) & "','" & SqlStr(txtBzsm.Text.Trim) & "','" & SqlStr(txtXh.Text.Trim) & "') "

            If ExecuteSQLCommand(Str_Sql) = False Then
                MsgBox("兴趣爱好 【" & txtPara.Text.Trim & "】 新建失败!", MsgBoxStyle.Exclamation, "系统提示")
                Exit Sub
            End If
        Else

            Str_Sql = "update tb_card_para set forder='" & SqlStr(txtXh.Text.Trim) & "',fparaname='" & SqlStr(txtPara.Text.Trim) & "',fremark='" & SqlStr(txtBzsm.Text.Trim) & "' "
            ' Matches on the name saved when Modify was pressed rather than the text box,
            ' because the name itself may be the field being edited.
            Str_Sql = Str_Sql & "where fcmpno='" & gPara.gstrSSTCODE.Trim & "' and fparatype='兴趣爱好' and fparaname='" & SqlStr(str_mod) & "' "

            If ExecuteSQLCommand(Str_Sql) = False Then
                MsgBox("兴趣爱好 【" & txtPara.Text.Trim & "】 修改失败!", MsgBoxStyle.Exclamation, "系统提示")
                Exit Sub
            End If
        End If
        ' Reached only on success; after a failed command the method exits earlier and stays in
        ' edit mode so the user can retry.
        bind1()
        txtXh.Text = ""
        txtPara.Text = ""
        txtBzsm.Text = ""
        txtXh.ReadOnly = True
        txtPara.readonly = True
        txtBzsm.ReadOnly = True
        cmdDone.Enabled = False
        cmdAddNew.Enabled = True
        cmdModify.Enabled = True
        cmdDelete.Enabled = True
        cmdCancel.Enabled = False
    End Sub

    ''' <summary>
    ''' Keys such as the arrows move the grid selection, and the selected row is copied into the
    ''' boxes once the key is released.
    ''' </summary>
    Private Sub DataGridView1_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles DataGridView1.KeyUp
        Dim strinfo As String = String.Format("")
        ' txtPara being editable is the sign that an add or modify is in progress.
        If txtPara.ReadOnly = False Then
            If IsNew = False Then
                strinfo = "是否取消修改?"
            Else
                strinfo = "是否取消新建?"
            End If
            If MsgBox(strinfo, MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "系统提示") = MsgBoxResult.Yes Then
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
                ' Answering No keeps the edit and skips loading the selected row.
                Exit Sub
            End If
        End If

        Try
            If DataGridView1.SelectedRows.Count >= 1 Then
                ' A cell whose Value is Nothing makes ToString throw, and the exception is shown
                ' in a message box.
                txtXh.Text = DataGridView1.SelectedRows(0).Cells("ColXH").Value.ToString.Trim
                txtPara.Text = DataGridView1.SelectedRows(0).Cells("colPara").Value.ToString.Trim
                txtBzsm.Text = DataGridView1.SelectedRows(0).Cells("colBzsm").Value.ToString.Trim
            End If
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical, "系统提示")
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Works like the KeyUp handler but uses the clicked row instead of the selection.
    ''' </summary>
    Private Sub DataGridView1_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        Dim strinfo As String = String.Format("")
        If txtPara.ReadOnly = False Then
            If IsNew = False Then
                strinfo = "是否取消修改?"
            Else
                strinfo = "是否取消新建?"
            End If
            If MsgBox(strinfo, MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "系统提示") = MsgBoxResult.Yes Then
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
            ' Clicking a header gives RowIndex -1, which is skipped.
            If e.RowIndex >= 0 Then
                txtXh.Text = DataGridView1.Rows(e.RowIndex).Cells("colXH").Value.ToString.Trim
                txtPara.Text = DataGridView1.Rows(e.RowIndex).Cells("colPara").Value.ToString.Trim
                txtBzsm.Text = DataGridView1.Rows(e.RowIndex).Cells("colBzsm").Value.ToString.Trim
            End If
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical, "系统提示")
            Exit Sub
        End Try
    End Sub

    Private Sub frmParaXqah_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DataGridView1.AutoGenerateColumns = False
        colXh.DataPropertyName = "forder"
        colPara.DataPropertyName = "fparaname"
        colBzsm.DataPropertyName = "fremark"

        '调用bind1事件
        bind1()

        ' The form opens in browse mode with the boxes locked until Add New or Modify is pressed.
        txtXh.ReadOnly = True
        txtPara.ReadOnly = True
        txtBzsm.ReadOnly = True
        cmdDone.Enabled = False
    End Sub
End Class
