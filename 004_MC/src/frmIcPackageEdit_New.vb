''' <summary>
''' Windows form for creating ("N") or editing ("U") a membership package: one header row in
''' Tb_Card_Package_New plus its item rows in Tb_Card_Packagedetail_New. On load it fills the
''' lookups and, in edit mode, the header fields, then Bind loads the item rows into
''' dtPackagedetail, which backs the grid. The add, remove and double-click handlers only change
''' that in-memory table, and intIndex records which table row was loaded for removal. Nothing
''' reaches the database until BtnOk_Click, which checks that the member class is not already used,
''' writes the header, deletes every existing item row for the package, and inserts one row per grid
''' row inside a single transaction.
''' </summary>
Public Class frmIcPackageEdit_New
    Private strUser As String = gPara.gstrUserName.Trim '当前操作员
    Private strCmpno As String = gPara.gstrSSTCODE.Trim '店号
    Private strEditType As String = "N"   ''编辑模式(N-新增  U-修改  )
    Private strPackNo As String = ""   ''入会套餐编号
    Private dtPackagedetail As DataTable ''入会套餐内容明细表
    ''' <summary>
    ''' Index in dtPackagedetail (not in the grid) of the row last loaded by a double-click; -1
    ''' means no row is loaded, so btnDel_Click does nothing.
    ''' </summary>
    Private intIndex As Integer = -1
    ''' <summary>
    ''' Class number the package had when loaded in edit mode; BtnOk_Click skips the duplicate-class
    ''' check when the chosen class still equals it.
    ''' </summary>
    Private strClsNo_Old As String = ""   ''原来的级别编号

    '-重写OnKeyPress函数,使ENTER起作用相当于TAB
    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Enter moves focus forward through all nested controls (tab stops included or not)
        ' without wrapping past the last control.
        If e.KeyChar = ChrW(Keys.Return) Then Me.SelectNextControl(Me.ActiveControl, True, False, True, False)
    End Sub

    ''' <summary>
    ''' EditType is expected to be "N" or "U"; packNo is only used in "U" mode, where it selects the
    ''' package to load and update.
    ''' </summary>
    Public Sub New(ByVal EditType As String, Optional ByVal packNo As String = "")
        InitializeComponent()
        Me.strEditType = EditType
        Me.strPackNo = packNo
    End Sub

    Private Sub frmIcPackageEdit_New_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strsql As String = ""
        Dim dsTmp As DataSet
        Dim dsPackInfo As DataSet

        '初始化项目类别下拉列表
        strsql = "select fitemtype from tb_card_itemtype where fcmpno='" & gPara.gstrSSTCODE.Trim & "' order by fpxh"
        Call subAddCmb(strsql, cmbItemType, True)

        ' The union adds one blank entry so the combo can show "no class"; because it comes from a
        ' top 1 over the same table, the blank entry only exists when the shop has at least one
        ' class.
        strsql = "select top 1 '' as Fclsno,'' as Fclsname from Tb_card_class a where a.fcmpno='" & gPara.gstrSSTCODE.Trim & "'" & vbCrLf
        strsql = strsql & "union " & vbCrLf
        strsql = strsql & "select a.Fclsno,a.Fclsname from Tb_card_class a where a.fcmpno='" & gPara.gstrSSTCODE.Trim & "'" & vbCrLf
        dsTmp = GetDataset(strsql)

        CmbClassNo.ValueMember = "Fclsno"           '值字段 
        CmbClassNo.DisplayMember = "Fclsname"       '显示内容字段 
        CmbClassNo.DataSource = dsTmp.Tables(0)

        '绑定入会套餐内容列表
        dgvPackagedetail_New.AutoGenerateColumns = False
        colItemtype.DataPropertyName = "Fitemtype"          '项目类别
        colItemName.DataPropertyName = "Fitemname"          '项目名称
        colQty.DataPropertyName = "Fqty"                    '数量
        colRemark.DataPropertyName = "Fremark"              '备注说明
        colLimit.DataPropertyName = "Flimit"                '有效期
        colLimitdate.DataPropertyName = "Flimitdate"
        colValiddays.DataPropertyName = "Fvaliddays"     '有效期天数
        colLimittype.DataPropertyName = "Flimittype"     '有效期类型

        If strEditType = "U" Then  '修改
            strsql = "select a.Fpackno,a.Fclsno, a.FCreatedUserName, a.FCreateTime, a.Fremark, a.Fenabled " & vbCrLf
            strsql = strsql & "from Tb_Card_Package_New a " & vbCrLf
            strsql = strsql & "where a.Fpackno='" & strPackNo & "' " & vbCrLf
            dsPackInfo = GetDataset(strsql)
            ' A missing result or a missing package disables the whole form, so nothing can be
            ' edited or saved for an unknown package number.
            If dsPackInfo Is Nothing Then
                Me.Enabled = False
                Exit Sub
            End If
            If dsPackInfo.Tables(0).Rows.Count <= 0 Then
                Me.Enabled = False
                Exit Sub
            End If
            ''根据编号获取默认会员等级类别
            CmbClassNo.SelectedValue = CInt(dsPackInfo.Tables(0).Rows(0)("Fclsno").ToString.Trim)   ' the list holds the class numbers as numbers
            strClsNo_Old = CmbClassNo.SelectedValue
            ' Fenabled is stored as "T" or "F"; any other value leaves the box unchecked, and
            ' BtnOk_Click writes back "T" or "F".
            chkEnabled.Checked = IIf(dsPackInfo.Tables(0).Rows(0)("Fenabled").ToString.Trim = "T", True, False)
            txtRemark.Text = dsPackInfo.Tables(0).Rows(0)("Fremark").ToString.Trim
        End If

        ' Selecting this item raises cmbLimittype_SelectedIndexChanged (if the list contains it),
        ' which sets the default 365 days and shows the day counter.
        cmbLimittype.SelectedItem = "可变日期"
        Call Bind()
        txtQty.Text = "0.00"
    End Sub

    Private Sub Bind()
        Dim sqlcom As String
        sqlcom = "select b.Fitemtype,b.FitemName,convert(varchar(20),b.Fqty) as Fqty," & vbCrLf
        ' Flimit is a display-only text, for example a 30-day item gives "入会后30天内有效" and a
        ' fixed-date item gives its date as yyyy-mm-dd; it is not written back on save.
        sqlcom = sqlcom & "case when Flimittype='可变日期' then cast('入会后'+ltrim(str(b.Fvaliddays))+'天内有效' as varchar) else cast(convert(varchar(10),b.Flimitdate,120) as varchar) end as Flimit, " & vbCrLf
        sqlcom = sqlcom & "b.Flimittype, convert(varchar(10),b.Flimitdate,120) as Flimitdate,convert(varchar(20),b.Fvaliddays) as Fvaliddays,b.Fremark " & vbCrLf
        sqlcom = sqlcom & "from Tb_card_package_New a " & vbCrLf
        sqlcom = sqlcom & "left join Tb_Card_Packagedetail_New b on a.Fpackno=b.Fpackno " & vbCrLf
        sqlcom = sqlcom & "where a.Fpackno='" & strPackNo & "' " & vbCrLf
        ''绑定入会套餐内容数据
        dtPackagedetail = GetDataset(sqlcom).Tables(0)
        dgvPackagedetail_New.DataSource = dtPackagedetail
    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
        Me.Dispose()
    End Sub

    ''文本框只能输入数字
    Private Sub txtQty_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtQty.KeyPress
        ' Only letters are blocked; digits, punctuation and control keys pass, so btnIn_Click
        ' still checks the quantity with IsNumeric.
        If Char.IsLetter(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtSl_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtQty.Validating
        txtQty.Text = QuanJiaoConvert(txtQty.Text.Trim)
        Try
            ' Normalises to two decimals, e.g. "3" becomes "3.00" and "12.5" becomes "12.50"; text
            ' that CDbl rejects gets a message and focus is sent back.
            txtQty.Text = Format(CDbl(txtQty.Text), "###0.00")
        Catch ex As Exception
            MsgBox("数量只能为数字,请重新输入!", MsgBoxStyle.Information, "系统提示")
            txtQty.Focus()
        End Try
    End Sub

    ''' <summary>
    ''' Limit type, date and day count are left as they were, so the next item starts with the
    ''' previous item's validity settings.
    ''' </summary>
    Private Sub clear()
        cmbItemType.Text = ""
        txtItemName.Text = ""
        txtQty.Text = "0.00"
        TxtRemark_Mx.Text = ""
        intIndex = -1
    End Sub

    Private Sub btnIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIn.Click
        Dim i As Integer
        Dim a() As String
        Dim item As String
        Dim itemname As String
        Dim itemqty As String

        i = 1
        If cmbItemType.Text.Trim = "" Then
            MsgBox("项目类别不能为空！", MsgBoxStyle.Information, "系统提示")
            cmbItemType.Focus()
            Exit Sub
        End If
        If txtItemName.Text.Trim = "" Then
            MsgBox("项目名称不能为空！", MsgBoxStyle.Information, "系统提示")
            txtItemName.Focus()
            Exit Sub
        End If

        ''有效期
        If cmbLimittype.Text.Trim = "" Then
            MsgBox("有效期不能为空！", MsgBoxStyle.Information, "系统提示")
            cmbLimittype.Focus()
            Exit Sub
        End If
        If cmbLimittype.Text.Trim = "可变日期" Then
            If nudValiddays.Value <= 0 Then
                MsgBox("天数不能小于等于0！", MsgBoxStyle.Information, "系统提示")
                nudValiddays.Focus()
                Exit Sub
            End If
        End If
        If cmbLimittype.Text.Trim = "指定日期" Then
            ' The chosen date is compared with GetDateTime() including the time of day.
            If dtpLimitdate.Value < GetDateTime() Then
                MsgBox("有效期不能小于当前日期！", MsgBoxStyle.Information, "系统提示")
                dtpLimitdate.Focus()
                Exit Sub
            End If
        End If

        If txtQty.Text.Trim = "" Then
            MsgBox("项目数量不能为空！", MsgBoxStyle.Information, "系统提示")
            txtQty.Focus()
            Exit Sub
        End If
        If Not IsNumeric(txtQty.Text.Trim) OrElse CDbl(txtQty.Text.Trim) <= 0 Then
            MsgBox("项目数量不能小于等于0！", MsgBoxStyle.Information, "系统提示")
            txtQty.Focus()
            Exit Sub
        End If

        ' Single quotes are doubled so names containing them do not break the DataTable filter; a
        ' duplicate type and name pair is allowed once the user confirms.
        If dtPackagedetail.Select("fitemtype='" & cmbItemType.Text.Trim.Replace("'", "''") & "' and  FitemName='" & txtItemName.Text.Trim.Replace("'", "''") & "'").Length > 0 Then
            If MsgBox("项目【" & cmbItemType.Text.Trim & "】名称【" & txtItemName.Text.Trim & "】已经存在,是否继续增加?", _
                MsgBoxStyle.Question + MsgBoxStyle.YesNo, "系统提示") = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        item = cmbItemType.Text.Trim
        itemname = txtItemName.Text.Trim
        itemqty = txtQty.Text.Trim
        ' Rows.Add fills columns by position, so this array must follow the column order from
        ' Bind; for a 365-day item the fourth value becomes "入会后365天内有效", otherwise it is the
        ' picker's text.
        a = New String() {item, itemname, itemqty, IIf(cmbLimittype.Text.Trim = "可变日期", "入会后" & nudValiddays.Value.ToString & "天内有效", dtpLimitdate.Text), _
                          cmbLimittype.Text.Trim, dtpLimitdate.Text, nudValiddays.Value.ToString, TxtRemark_Mx.Text.Trim}

        cmbItemType.Focus()
        dtPackagedetail.Rows.Add(a)
        dgvPackagedetail_New.DataSource = dtPackagedetail
        Call clear()
        ' clear() has reset intIndex, so removal is disabled until another row is double-clicked.
        btnDel.Enabled = False
    End Sub

    Private Sub btnDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDel.Click
        If intIndex < 0 Then Exit Sub
        If cmbItemType.Text.Trim = "" Then
            MsgBox("项目类别不能为空！", MsgBoxStyle.Information, "系统提示")
            cmbItemType.Focus()
            Exit Sub
        End If
        If txtItemName.Text.Trim = "" Then
            MsgBox("项目名称不能为空！", MsgBoxStyle.Information, "系统提示")
            txtItemName.Focus()
            Exit Sub
        End If
        ' The prompt names the row held by intIndex, not what is currently typed in the item
        ' fields.
        If MsgBox("确实要删除:项目【" & dtPackagedetail.Rows(intIndex)("fitemtype").ToString.Trim & "】,名称【" & _
                    dtPackagedetail.Rows(intIndex)("FitemName").ToString.Trim & "】?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "系统提示") = MsgBoxResult.No Then Exit Sub
        ' Removal happens only in the in-memory table; the database rows are replaced when the
        ' package is saved.
        dtPackagedetail.Rows.RemoveAt(intIndex)
        dgvPackagedetail_New.DataSource = dtPackagedetail
        btnDel.Enabled = False
        Call clear()
    End Sub

    Private Sub cmbItemType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbItemType.SelectedIndexChanged
        If cmbItemType.Text.Trim = "礼品" Then
            btnSelGift.Visible = True
            txtItemName.Width = 225
            txtItemName.Text = ""
        Else
            btnSelGift.Visible = False
            txtItemName.Text = cmbItemType.Text
            txtItemName.Width = 290
        End If
    End Sub

    ''项目内容双击
    Private Sub dgvPackagedetail_New_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvPackagedetail_New.CellDoubleClick
        If dgvPackagedetail_New.Rows.Count <= 0 Then Exit Sub
        If dgvPackagedetail_New.SelectedRows.Count <= 0 Then Exit Sub
        If e.RowIndex < 0 Then Exit Sub
        ' Mapping through DataBoundItem gives the row's position in dtPackagedetail even when the
        ' grid's row order differs from the table's.
        intIndex = dtPackagedetail.Rows.IndexOf(CType(dgvPackagedetail_New.Rows(e.RowIndex).DataBoundItem, DataRowView).Row)
        cmbItemType.Text = dgvPackagedetail_New.SelectedRows(0).Cells("colItemtype").Value.ToString.Trim          '项目类别
        txtItemName.Text = dgvPackagedetail_New.SelectedRows(0).Cells("colItemName").Value.ToString.Trim          '项目名称
        txtQty.Text = dgvPackagedetail_New.SelectedRows(0).Cells("colQty").Value.ToString.Trim                    '数量
        TxtRemark_Mx.Text = dgvPackagedetail_New.SelectedRows(0).Cells("colRemark").Value.ToString.Trim              '备注说明
        cmbLimittype.Text = dgvPackagedetail_New.SelectedRows(0).Cells("colLimittype").Value.ToString.Trim     '有效期类型
        dtpLimitdate.Value = DateOrToday(dgvPackagedetail_New.SelectedRows(0).Cells("colLimitdate").Value)     '有效期
        nudValiddays.Value = dgvPackagedetail_New.SelectedRows(0).Cells("colValiddays").Value.ToString.Trim     '有效期天数
        btnDel.Enabled = True
    End Sub

    ''有效期类型选择
    Private Sub cmbLimittype_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbLimittype.SelectedIndexChanged
        If cmbLimittype.Text.Trim = "可变日期" Then
            dtpLimitdate.Visible = False
            nudValiddays.Visible = True
            lblValiddaysB.Visible = True
            lblValiddaysE.Visible = True
            ' Day-based validity defaults to 365 days, and the date is set to 1900-01-01 because
            ' it is not used for this type.
            nudValiddays.Value = 365
            dtpLimitdate.Value = #1/1/1900#
        ElseIf cmbLimittype.Text.Trim = "指定日期" Then
            dtpLimitdate.Visible = True
            nudValiddays.Visible = False
            lblValiddaysB.Visible = False
            lblValiddaysE.Visible = False
            nudValiddays.Value = 0
            ' Fixed-date validity defaults to one year from GetDateTime(), and the day count is
            ' zeroed.
            dtpLimitdate.Value = GetDateTime.AddYears(1)
        End If
    End Sub

    ''选择礼品
    Private Sub btnSelGift_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelGift.Click
        Dim FrmSelGood As New frmLookItem("", "", "", "", "", "礼品")

        ' Cleared before the dialog opens, so an empty value afterwards means no gift was picked
        ' and the item name is kept.
        FrmSelGood.PWTSH_Name = ""
        FrmSelGood.ShowDialog()
        FrmSelGood.Dispose()
        If FrmSelGood.PWTSH_Name <> "" Then
            txtItemName.Text = FrmSelGood.PWTSH_Name
        End If
    End Sub

    ''保存
    Private Sub BtnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOk.Click
        If CmbClassNo.Text.Trim = "" Then
            MsgBox("适用会员级别不能为空!", MsgBoxStyle.Information, "系统提示")
            CmbClassNo.Focus()
            Exit Sub
        End If
        If dgvPackagedetail_New.Rows.Count <= 0 Then
            MsgBox("项目内容不能为空,请添加!", MsgBoxStyle.Information, "系统提示")
            btnIn.Focus()
            Exit Sub
        End If

        '入会尊享套餐中,年期卡类不能重复定义
        If strEditType = "N" Or ((Not strClsNo_Old = CmbClassNo.SelectedValue.ToString.Trim) And strEditType = "U") Then
            Dim strsql As String
            Dim dsTemp As Object
            strsql = "select count(1) from Tb_Card_Package_New with(nolock) where fclsno='" & CmbClassNo.SelectedValue.ToString.Trim & "'" & vbCrLf
            dsTemp = GetScalar(strsql)
            If Not dsTemp Is Nothing Then
                If Convert.ToInt32(dsTemp) > 0 Then
                    MsgBox("已存在会员级别为[" & CmbClassNo.Text & "]的入会套餐,不能重复定义!", MsgBoxStyle.Information, "系统提示")
                    Exit Sub
                End If
            End If
        End If

        Dim s As String
        Try
            ' A new package number is taken before the transaction starts and is kept in strPackNo
            ' for the header and item inserts.
            If strEditType = "N" Then strPackNo = GetMaxDjh("入会套餐编号")
            ' The header write, the item delete and all item inserts run between
            ' subBeginTransaction and subEndTransaction.
            subBeginTransaction()
            If strEditType = "N" Then
                ''新增入会套餐编号信息
                s = "insert into Tb_Card_Package_New(Fpackno,Fclsno,FCreatedUserName,FCreateTime,Fremark,Fenabled)" & vbCrLf
                s = s + "values('" + strPackNo + "','" + CmbClassNo.SelectedValue.ToString + "','" + gPara.gstrUserName + _
                    "',getdate(),'" & txtRemark.Text.Trim.Replace("'", "''") & "','" & IIf(chkEnabled.Checked = True, "T", "F") & "')" & vbCrLf
                subExcuteSQL(s)
            ElseIf strEditType = "U" Then
                ''更新入会套餐编号信息
                s = "update Tb_Card_Package_New " & vbCrLf
                s = s & "set " & vbCrLf
                s = s & "Fclsno = '" & CmbClassNo.SelectedValue.ToString & "', " & vbCrLf
                s = s & "Fremark = '" & txtRemark.Text.Trim.Replace("'", "''") & "', " & vbCrLf
                s = s + "Fenabled = '" & IIf(chkEnabled.Checked = True, "T", "F") & "' " & vbCrLf
                s = s & "where Fpackno='" & strPackNo & "' " & vbCrLf
                subExcuteSQL(s)
            Else
                ' An edit type other than "N" or "U" writes nothing.
                Exit Sub
            End If

            ''先删除原套餐中的内容,再重新插入 
            s = "delete from Tb_Card_Packagedetail_New where Fpackno='" & strPackNo & "'" & vbCrLf
            subExcuteSQL(s)

            ''新增入会套餐中的明细数据
            For i As Integer = 0 To dgvPackagedetail_New.Rows.Count - 1
                s = "insert into Tb_Card_Packagedetail_New(Fpackno,Fitemtype,FitemName,Fqty,Flimittype,Flimitdate,Fvaliddays,Fremark) " & vbCrLf
                '项目类别
                s = s & "values('" & strPackNo & "','" & dgvPackagedetail_New.Rows(i).Cells("colItemtype").Value.ToString.Trim.Replace("'", "''") & "'," & vbCrLf
                '项目名称, 项目数量
                s = s & "'" & dgvPackagedetail_New.Rows(i).Cells("colItemName").Value.ToString.Trim.Replace("'", "''") & "'," & dgvPackagedetail_New.Rows(i).Cells("colQty").Value.ToString.Trim & "," & vbCrLf
                '有效期类型, 有效期
                s = s & "'" & dgvPackagedetail_New.Rows(i).Cells("colLimittype").Value.ToString.Trim.Replace("'", "''") & "','" & dgvPackagedetail_New.Rows(i).Cells("colLimitdate").Value.ToString.Trim.Replace("'", "''") & "'," & vbCrLf
                '有效期天数, 备注
                s = s & "" & dgvPackagedetail_New.Rows(i).Cells("colValiddays").Value.ToString.Trim & ",'" & dgvPackagedetail_New.Rows(i).Cells("colRemark").Value.ToString.Trim.Replace("'", "''") & "') " & vbCrLf
                subExcuteSQL(s)
            Next
            subEndTransaction()
            MsgBox("保存成功!", MsgBoxStyle.Information, "系统提示")
            ' On failure the form stays open with the user's entries intact, and the exception
            ' text is logged under the package-definition heading.
            Me.Close()
        Catch ex As Exception
            MsgBox("保存失败!", MsgBoxStyle.Information, "系统提示")
            WriteErrorTextNew("入会尊享套餐定义", ex.ToString.Trim)
        End Try
    End Sub
End Class
