''' <summary>
''' Maintains the list of SMS accounts for the current company code, held as tb_card_para rows whose
''' fparatype is '短信', with the name in fparaname, the encrypted password in fremark and a sequence
''' in forder. bind1 reloads the grid and records the last sequence in CurrentID, which
''' cmdAddNew_Click uses to propose the next one. The IsNew flag and the ReadOnly state of the text
''' boxes carry the edit mode between the add, save, cancel and grid-click handlers. Each successful
''' save or delete ends with bind1, so the grid and CurrentID follow the table.
''' </summary>
Public Class frmParaDxzh
    Dim ds As DataSet
    Dim IsNew As Boolean
    Private str_mod As String = ""
    Dim CurrentID As Integer

    ''' <summary>
    ''' Enter moves focus to the next control in tab order without wrapping, and controls without
    ''' TabStop are included; Enter alone never submits the form.
    ''' </summary>
    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = Chr(13) Then
            Me.SelectNextControl(Me.ActiveControl, True, False, True, False)
        End If
    End Sub

    ''' <summary>
    ''' Because the query sorts by forder, the last row carries the sequence used as CurrentID; with
    ''' no rows CurrentID is 0, so the first proposed sequence is "01".
    ''' </summary>
    Sub bind1()
        ds = GetDataset("select fparaname,fremark,forder from dbo.tb_card_para where fcmpno='" & Replace(gPara.gstrSSTCODE, "'", "''") & "' and fparatype='短信' order by forder")
        DataGridView1.DataSource = ds.Tables(0)

        If ds.Tables(0).Rows.Count > 0 Then
            Try
                ' forder is converted to an integer; a value that will not convert falls to 999,
                ' which caps every later proposal at "999".
                CurrentID = Convert.ToInt32(ds.Tables(0).Rows(ds.Tables(0).Rows.Count - 1).Item("forder"))
            Catch ex As Exception
                CurrentID = 999
            End Try

            ' The first row is shown in the text boxes, and both password boxes receive the stored
            ' fremark value, which is the encrypted text.
            txtXh.Text = ds.Tables(0).Rows(0).Item("forder").ToString.Trim
            txtPara.Text = ds.Tables(0).Rows(0).Item("fparaname").ToString.Trim
            txtBzsm.Text = ds.Tables(0).Rows(0).Item("fremark").ToString.Trim
            txtPwd.Text = ds.Tables(0).Rows(0).Item("fremark").ToString.Trim
        Else
            CurrentID = 0
        End If
    End Sub

    ''' <summary>
    ''' Proposes CurrentID + 1, zero-padded below 10: a last sequence of 7 gives "08", 12 gives
    ''' "13", and 999 or more always gives "999". The field stays editable, so the user may override
    ''' it.
    ''' </summary>
    Private Sub cmdAddNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddNew.Click
        If CurrentID >= 999 Then
            txtXh.Text = "999"
        Else
            If CurrentID + 1 <= 9 Then
                txtXh.Text = "0" + (CurrentID + 1).ToString
            Else
                txtXh.Text = (CurrentID + 1).ToString
            End If
        End If
        txtXh.ReadOnly = False
        txtPara.ReadOnly = False
        txtBzsm.ReadOnly = False
        txtPwd.ReadOnly = False
        cmdDone.Enabled = True
        cmdAddNew.Enabled = False
        cmdAddNew.Enabled = False
        cmdDelete.Enabled = False
        cmdCancel.Enabled = True
        IsNew = True

        txtPara.Text = ""
        txtBzsm.Text = ""
        txtPwd.Text = ""
        txtPara.Focus()
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        If txtPara.Text.Trim = "" Then Exit Sub
        If MsgBox("是否确定删除该短信帐号信息【" & txtPara.Text.Trim & "】?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "系统提示") = MsgBoxResult.No Then Exit Sub

        ' Rows are matched on company code, type and account name, so every row with that name
        ' under this company is removed, whatever its forder.
        Dim tsql As String = "delete from tb_card_para where fcmpno='" & Replace(gPara.gstrSSTCODE.Trim, "'", "''") & "' and fparatype='短信' and fparaname='" & Replace(txtPara.Text.Trim, "'", "''") & "' "
        If Not ExecuteSQLCommand(tsql) Then
            MsgBox("删除该短信帐号失败!", MsgBoxStyle.Critical, "系统提示") : Exit Sub
        Else
            bind1()
            txtXh.Text = ""
            txtPara.Text = ""
            txtBzsm.Text = ""
            txtPwd.Text = ""
        End If

    End Sub

    Private Sub cmdDone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDone.Click
        ' All four fields must be non-empty and both password entries must match before anything
        ' is written.
        If txtXh.Text.Trim = "" Then txtXh.Focus() : Exit Sub
        If txtPara.Text.Trim = "" Then MsgBox("短信帐号不能为空!", MsgBoxStyle.Exclamation, "系统提示") : txtPara.Focus() : Exit Sub
        If txtBzsm.Text.Trim = "" Then MsgBox("短信密码不能为空!", MsgBoxStyle.Exclamation, "系统提示") : txtBzsm.Focus() : Exit Sub
        If txtPwd.Text.Trim = "" Then MsgBox("确认密码不能为空!", MsgBoxStyle.Exclamation, "系统提示") : txtPwd.Focus() : Exit Sub
        If txtPwd.Text.Trim <> txtBzsm.Text.Trim Then MsgBox("两次密码不一致!", MsgBoxStyle.Exclamation, "系统提示") : txtPara.Focus() : Exit Sub
        If IsNew Then
            Dim sql As String = "select * from tb_card_para where fcmpno='" & Replace(gPara.gstrSSTCODE.Trim, "'", "''") & "' and fparaname='" & Replace(txtPara.Text.Trim, "'", "''") & "' and fparatype='短信'"
            Dim ds As DataSet = GetDataset(sql)
            ' The insert is refused when exactly one row with this name already exists for the
            ' company.
            If ds.Tables(0).Rows.Count = 1 Then
                MsgBox("短信帐号 【" & txtPara.Text.Trim & "】 已经存在!", MsgBoxStyle.Exclamation, "系统提示") : Exit Sub
            End If

            ' Only the encrypted password is stored; the sequence is written as entered in txtXh.
            Dim tsql As String = "insert into tb_card_para(fcmpno,fparatype,fparaname,fremark,forder)values('" & Replace(gPara.gstrSSTCODE.Trim, "'", "''") & "','短信','" & Replace(txtPara.Text.Trim, "'", "''") & "','" & Replace(DBUtility.DESEncrypt.Encrypt(txtBzsm.Text.Trim), "'", "''") & "','" & Replace(txtXh.Text.Trim, "'", "''") & "') "
            If Not ExecuteSQLCommand(tsql) Then
                MsgBox("短信帐号 【" & txtPara.Text.Trim & "】 新建失败!", MsgBoxStyle.Exclamation, "系统提示") : Exit Sub
            End If
        Else
            ' If the password box still equals the grid's fremark value, that value is already
            ' encrypted and is written back unchanged; any other text is treated as a new plain
            ' password and encrypted first.
            Dim strPwd As String = txtBzsm.Text.Trim
            If strPwd <> DataGridView1.CurrentRow.Cells("colBzsm").Value.ToString.Trim Then strPwd = DBUtility.DESEncrypt.Encrypt(strPwd)
            Dim tsql As String = "update tb_card_para set forder='" & Replace(txtXh.Text.Trim, "'", "''") & "',fparaname='" & Replace(txtPara.Text.Trim, "'", "''") & "',fremark='" & Replace(strPwd, "'", "''") & "' "
            ' The row is located by the account name shown in the selected grid row, so renaming
            ' an account works because the old name is used as the key.
            tsql = tsql & "where fcmpno='" & Replace(gPara.gstrSSTCODE.Trim, "'", "''") & "' and fparatype='短信' and fparaname='" & Replace(DataGridView1.CurrentRow.Cells("colpara").Value.ToString.Trim, "'", "''") & "' "
            If Not ExecuteSQLCommand(tsql) Then
                MsgBox("短信帐号 【" & txtPara.Text.Trim & "】 修改失败!", MsgBoxStyle.Exclamation, "系统提示") : Exit Sub
            End If
        End If

        ' After a successful write the grid is reloaded, the fields are cleared and the form
        ' returns to browse mode; a failed write exits earlier and keeps the entered values.
        bind1()
        txtXh.Text = ""
        txtPara.Text = ""
        txtBzsm.Text = ""
        txtPwd.Text = ""
        txtXh.ReadOnly = True
        txtPara.ReadOnly = True
        txtBzsm.ReadOnly = True
        txtPwd.ReadOnly = True
        cmdDone.Enabled = False
        cmdAddNew.Enabled = True
        cmdDelete.Enabled = True
        cmdCancel.Enabled = False
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        txtPara.Text = ""
        txtXh.Text = ""
        txtBzsm.Text = ""
        txtPwd.Text = ""
        cmdAddNew.Enabled = True
        cmdAddNew.Enabled = True
        cmdDelete.Enabled = True
        cmdCancel.Enabled = False
        txtXh.ReadOnly = True
        txtPara.ReadOnly = True
        txtBzsm.ReadOnly = True
        txtPwd.ReadOnly = True
        cmdDone.Enabled = False
    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub

    Private Sub frmParaDxzh_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The columns are bound by DataPropertyName before bind1 sets the data source, so only the
        ' three designed columns are shown.
        DataGridView1.AutoGenerateColumns = False
        colXh.DataPropertyName = "forder"
        colPara.DataPropertyName = "fparaname"
        colBzsm.DataPropertyName = "fremark"

        bind1()

        txtXh.ReadOnly = True
        txtPara.ReadOnly = True
        txtBzsm.ReadOnly = True
        txtPwd.ReadOnly = True
        cmdDone.Enabled = False

    End Sub

    Private Sub DataGridView1_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        Dim stitle As String = String.Format("")
        ' A writable txtPara means an add or edit is in progress; answering No keeps it and
        ' ignores the click, while Yes discards it before the clicked row is loaded.
        If txtPara.ReadOnly = False Then
            If IsNew = False Then
                stitle = "是否取消修改?"
            Else
                stitle = "是否取消新建?"
            End If
            If MsgBox(stitle, MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "系统提示") = MsgBoxResult.Yes Then
                txtPara.ReadOnly = True
                txtPara.Text = ""
                txtXh.Text = ""
                txtBzsm.Text = ""
                txtPwd.Text = ""
                txtBzsm.ReadOnly = True
                txtPwd.ReadOnly = True
                txtXh.ReadOnly = True
                cmdAddNew.Enabled = True
                cmdAddNew.Enabled = True
                cmdDelete.Enabled = True
                cmdDone.Enabled = False
                cmdCancel.Enabled = False
            Else
                Exit Sub
            End If
        End If


        Try
            ' A header click has RowIndex -1 and loads nothing; both password boxes get the stored
            ' fremark value, so an untouched save keeps the existing password.
            If e.RowIndex >= 0 Then
                txtXh.Text = DataGridView1.Rows(e.RowIndex).Cells("colXH").Value.ToString().Trim()
                txtPara.Text = DataGridView1.Rows(e.RowIndex).Cells("colPara").Value.ToString().Trim()
                txtBzsm.Text = DataGridView1.Rows(e.RowIndex).Cells("colBzsm").Value.ToString().Trim()
                txtPwd.Text = DataGridView1.Rows(e.RowIndex).Cells("colBzsm").Value.ToString().Trim()
            End If

        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical, "系统提示")
            Exit Sub
        End Try

    End Sub
End Class
