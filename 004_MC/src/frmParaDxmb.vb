''' <summary>
''' Maintains SMS message templates in Sys_info_model, grouped by SMS category, for the current
''' company code. On load it fills the category list from tb_card_para. Choosing a category loads
''' that category's insertable fields and calls bind, which fills the grid and copies the first
''' template into the editor. Clicking a grid row reloads one template through bindMx, and picking a
''' field appends its value to the content. Saving runs inside a transaction and either updates or
''' inserts the template keyed by category plus subject, after first clearing the default flag for
''' that category when the default box is checked.
''' </summary>
Public Class frmParaDxmb
    Dim ds As DataSet
    Private Sub frmParaDxmb_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The super-user account may not use this form, so the whole form is disabled and loading
        ' stops before any list is filled.
        If gPara.gstrUserName.Trim() = "超级用户" Then
            MsgBox("超级用户不能开展会员业务,请用其他用户登录!", MsgBoxStyle.Information, "系统提示")
            Me.Enabled = False
            Exit Sub
        End If

        ' Categories are the fparaname values of tb_card_para rows whose type is 短信类别 and whose
        ' fcmpno is the current company code.
        Dim ds As DataSet = GetDataset("select fparaname from tb_card_para where fparatype='短信类别' and fcmpno='" + SqlText(gPara.gstrSSTCODE.Trim()) + "'")

        For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
            cboType.Items.Add(ds.Tables(0).Rows(i).Item("fparaname"))
        Next
        ' Columns are bound by hand to the aliases returned by the queries in bind and bindMx, so
        ' fstatus shows the text 默认 rather than T or F.
        dgvmb.AutoGenerateColumns = False
        colYwlb.DataPropertyName = "ftype"
        colDxzt.DataPropertyName = "fsubject"
        colNr.DataPropertyName = "fcontent"
        colCjsj.DataPropertyName = "fcreatetime"
        colCjr.DataPropertyName = "fcreater"
        colStatus.DataPropertyName = "fstatus"
    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' Checks run in this order: category, subject, then content. The first failure focuses its
        ' control and stops the save.
        If cboType.Text = "" Then
            MsgBox("请选择短信类别!", MsgBoxStyle.Exclamation, "系统提示")
            cboType.Focus()
            Exit Sub
        ElseIf txtSubject.Text.Trim = "" Then
            MsgBox("短信主题不能为空!", MsgBoxStyle.Exclamation, "系统提示")
            txtSubject.Focus()
            Exit Sub
        ElseIf txtContent.Text.Trim = "" Then
            MsgBox("短信内容不能为空!", MsgBoxStyle.Exclamation, "系统提示")
            txtContent.Focus()
            Exit Sub
        ElseIf Fun_LenString(txtContent.Text.Trim()) > 140 Then
            ' Content over 140 by Fun_LenString needs confirmation, and DefaultButton2 makes No
            ' the default answer, so pressing Enter cancels.
            If MsgBox("短信内容如果超过140个字符将分两条短信发送!", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "系统提示") = MsgBoxResult.No Then
                Exit Sub
            End If
        End If
        Dim strsql As String
        Dim cmpno As Object = gPara.gstrSSTCODE.Trim
        Dim dxlb As Object = cboType.Text.Trim
        Dim subject As Object = txtSubject.Text.Trim
        Dim content As Object = txtContent.Text.Trim
        Dim czr As Object = gPara.gstrUserName.Trim
        Dim status As Object = IIf(cbStatus.Checked, "T", "F")
        Try
            subBeginTransaction()
            ' Setting every template of this category to F before the write means that after a
            ' save with T, the saved template is the only default in that category.
            If status = "T" Then
                strsql = "update Sys_info_model set fstatus = 'F' where ftype='" & SqlText(dxlb) & "'"
                subExcuteSQL(strsql)
            End If
            ' Category and subject together act as the key. A matching row is overwritten with new
            ' content, company, creator, time and status; otherwise a new row is inserted.
            strsql = "select ftype,fsubject,fcontent from sys_info_model where ftype='" & SqlText(dxlb) & "' and fsubject='" & SqlText(subject) & "'"
            If funGetDataSet(strsql).Tables(0).Rows.Count > 0 Then
                strsql = "update Sys_info_model set fcmpno = '" & SqlText(cmpno) & "',ftype ='" & SqlText(dxlb) & "',fsubject = '" & SqlText(subject) & "',fcontent = '" & SqlText(content) & "',fcreatetime = getdate()," & _
                "fcreater = '" & SqlText(czr) & "',fstatus = '" & SqlText(status) & "' "
                strsql &= "where ftype='" & SqlText(dxlb) & "' and fsubject='" & SqlText(subject) & "'"
                subExcuteSQL(strsql)
            Else
                strsql = "insert into sys_info_model(fcmpno,ftype,fsubject,fcontent,fcreatetime,fcreater,fstatus)values('" & SqlText(cmpno) & "','" & SqlText(dxlb) & "','" & SqlText(subject) & "','" & SqlText(content) & "',getdate(),'" & SqlText(czr) & "','" & SqlText(status) & "') "
                subExcuteSQL(strsql)
            End If
            subEndTransaction()
            MsgBox("保存成功!", MsgBoxStyle.Information, "系统提示")
            ' This reloads the saved category, and bind refills the editor from the first returned
            ' row, which need not be the template just saved.
            bind(dxlb)
        Catch ex As Exception
            MsgBox("保存失败!", MsgBoxStyle.Exclamation, "系统提示")
        End Try


    End Sub

    Private Sub cboType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboType.SelectedIndexChanged
        Dim ltype As Object = cboType.Text
        ' The chosen category name is reused as a parameter type. Its rows give field names
        ' (fparaname) and values (fremark), added in the same order so that the indexes of the two
        ' lists match.
        Dim ds As DataSet = GetDataset("select fparaname,fremark from tb_card_para where fparatype='" + SqlText(ltype) + "' and fcmpno='" & SqlText(gPara.gstrSSTCODE.Trim()) & "'")
        cboKbzd.Items.Clear()
        cbokbzdz.Items.Clear()
        For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
            cboKbzd.Items.Add(ds.Tables(0).Rows(i).Item("fparaname"))
            cbokbzdz.Items.Add(ds.Tables(0).Rows(i).Item("fremark"))
        Next
        bind(ltype)


    End Sub

    Private Sub cboKbzd_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboKbzd.SelectedIndexChanged
        ' This relies on the matching indexes: the chosen field's fremark value is appended to the
        ' end of the content.
        cbokbzdz.SelectedIndex = cboKbzd.SelectedIndex
        txtContent.Text = txtContent.Text + cbokbzdz.Text
    End Sub

    Private Sub bind(ByVal strtype As String)
        ' When rows come back, the grid shows them all and the editor takes row 0. With no rows,
        ' the grid and editor are cleared but the category stays selected.
        Dim ds As DataSet = GetDataset("select ftype,fsubject,fcontent,convert(varchar(10),fcreatetime,120) as fcreatetime,fcreater," + _
        "case when fstatus='T' then '默认' else '' end as fstatus from Sys_info_model with(nolock) where ftype='" + SqlText(strtype) + "'")
        If ds.Tables(0).Rows.Count > 0 Then
            dgvmb.DataSource = ds.Tables(0)
            txtSubject.Text = ds.Tables(0).Rows(0).Item("fsubject").ToString
            txtContent.Text = ds.Tables(0).Rows(0).Item("fcontent").ToString
            cboType.SelectedItem = ds.Tables(0).Rows(0).Item("ftype").ToString
            ' The query turns T into 默认, so the check compares the display text.
            If ds.Tables(0).Rows(0).Item("fstatus").ToString = "默认" Then
                cbStatus.Checked = True
            Else
                cbStatus.Checked = False
            End If
        Else
            dgvmb.DataSource = Nothing
            cboType.SelectedItem = strtype
            txtSubject.Text = ""
            txtContent.Text = ""
            cbStatus.Checked = False
        End If
    End Sub

    Private Sub dgvmb_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvmb.CellClick
        ' A header click gives RowIndex -1 and is ignored, as is a click on an empty grid.
        If dgvmb.Rows.Count = 0 Or e.RowIndex < 0 Then
            Exit Sub
        Else
            ' Category and subject are read from the first selected row, and the template is
            ' fetched again from the database.
            bindMx(dgvmb.SelectedRows(0).Cells("colYwlb").Value.ToString.Trim, dgvmb.SelectedRows(0).Cells("colDxzt").Value.ToString.Trim)
        End If
    End Sub

    Private Sub bindMx(ByVal strtype As String, ByVal strzt As String)
        ' This is the same query as bind but narrowed to one category and subject. Only the editor
        ' is filled and the grid is left alone, and a miss also clears the category text.
        Dim ds As DataSet = GetDataset("select ftype,fsubject,fcontent,convert(varchar(10),fcreatetime,120) as fcreatetime,fcreater," + _
        "case when fstatus='T' then '默认' else '' end as fstatus from Sys_info_model with(nolock) where ftype='" + SqlText(strtype) + "' and fsubject='" + SqlText(strzt) + "'")
        If ds.Tables(0).Rows.Count > 0 Then
            txtSubject.Text = ds.Tables(0).Rows(0).Item("fsubject").ToString
            txtContent.Text = ds.Tables(0).Rows(0).Item("fcontent").ToString
            cboType.SelectedItem = ds.Tables(0).Rows(0).Item("ftype").ToString
            If ds.Tables(0).Rows(0).Item("fstatus").ToString = "默认" Then
                cbStatus.Checked = True
            Else
                cbStatus.Checked = False
            End If
        Else
            cboType.Text = ""
            txtSubject.Text = ""
            txtContent.Text = ""
            cbStatus.Checked = False
        End If
    End Sub

    Private Function SqlText(ByVal value As Object) As String
        ' Single quotes are doubled so the value can sit inside a quoted SQL literal; for example,
        ' O'Neil becomes O''Neil.
        Return Replace(CStr(value), "'", "''")
    End Function
End Class
