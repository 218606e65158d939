' Adds, replaces and removes the line items of a package held in the in-memory table mdtPackage.
' The add handler first reads the chosen reward method and its amounts, building a description
' string as it goes. It then asks the user to confirm the validity period and looks the item up in
' tb_card_item for the current company. The matching row is then appended, duplicated or
' overwritten, keyed on item number plus calculation type. The delete handler removes the row
' matching the grid's selected row. Both handlers finish by resetting the entry controls through
' InitValue and clearing mstrMod.
Imports MC.modPublic

Partial Public Class frmIcPackageEdit
    Inherits FormBasePage

    ''' <summary>
    ''' Builds one package line from the entry controls. Whether it appends a row or edits an
    ''' existing one depends on whether mdtPackage already holds a row with the same fitemno and
    ''' fcalctype.
    ''' </summary>
    Private Sub btnZhIn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnZhIn.Click
        Dim strsql As String = ""
        Dim strFc As String = ""
        Dim strHid As String
        Dim dcslje As Double = 0
        Dim cyje As Double = 0
        Dim minje As Double = 0
        Dim maxje As Double = 0

        Dim strcalctype As String = ""

        Dim dtset As DataSet
        Dim drs As DataRow()
        Dim inarow2(), rowvalueString() As String


        ' Each reward method sets strcalctype, which becomes the fcalctype key, and dcslje, stored
        ' as fcalcrate. Every CDbl throws if its text box is empty or not numeric.
        If rbtC.Checked = True Then
            dcslje = CDbl(txtdcsl.Text.Trim)
            strcalctype = "按次"
            strFc = "固定值每次【" & txtdcsl.Text.Trim() & "】个"
        End If
        If rbtC.Checked = True And CDbl(txtdcsl.Text.Trim) = 0 Then
            MsgBox("固定值每次不能为0!", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "系统提示")
            txtdcsl.Focus()
            Exit Sub
        End If

        ' For example, min 100, max 500 and reward 2 give strFc = "业务实际每消费金额【100】元至【500】元奖励【2】个".
        If rbtFw.Checked = True Then
            dcslje = CDbl(txtdcslFw.Text.Trim)
            minje = CDbl(txtmin.Text.Trim)
            maxje = CDbl(txtmax.Text.Trim)
            strcalctype = "范围"
            strFc = "业务实际每消费金额【" & txtmin.Text.Trim() & "】元至【" & txtmax.Text.Trim() & "】元奖励【" & txtdcslFw.Text.Trim & "】个"
        End If
        If rbtFw.Checked = True And CDbl(txtdcslFw.Text.Trim) = 0 Then
            MsgBox("奖励个数不能为空!", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "系统提示")
            txtdcslFw.Focus()
            Exit Sub
        End If
        If rbtBl.Checked = True Then
            dcslje = CDbl(txtdcslbl.Text.Trim)
            minje = CDbl(txtminBl.Text.Trim)
            maxje = CDbl(txtMaxBl.Text.Trim)
            strcalctype = "比率"
            strFc = "业务实际每消费金额【" & txtminBl.Text.Trim() & "】元至【" & txtMaxBl.Text.Trim() & "】元奖励【" & txtdcslbl.Text.Trim & "%】"
        End If
        If rbtBl.Checked = True And CDbl(txtdcslbl.Text.Trim) = 0 Then
            MsgBox("奖励比率不能为空!", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "系统提示")
            txtdcslbl.Focus()
            Exit Sub
        End If
        ' Only this method fills cyje, stored as fcalcmoney. Only the range and rate methods fill
        ' minje and maxje. Fields that no method fills stay 0.
        If rbtJe.Checked = True Then
            dcslje = CDbl(txtDcslJe.Text.Trim)
            cyje = CDbl(txtcyje.Text.Trim)
            strcalctype = "金额"
            strFc = "业务实际每消费金额【" & txtcyje.Text.Trim() & "】元奖励【" & txtDcslJe.Text.Trim & "】个,不满【" & txtcyje.Text.Trim & "】元不奖励"
        End If
        If rbtJe.Checked = True And CDbl(txtDcslJe.Text.Trim) = 0 Then
            MsgBox("奖励个数不能为空!", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "系统提示")
            txtDcslJe.Focus()
            Exit Sub
        End If
        ' If no reward radio button is checked, strcalctype is still "" here and the add stops.
        If strcalctype = "" Then
            MsgBox("请选择奖励办法!", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "系统提示")
            Exit Sub
        End If

        If txtxmbh.Text.Trim = "" Then
            MsgBox("项目编号为空!", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "系统提示")
            txtxmbh.Focus()
            Exit Sub
        End If
        If txtxmmc.Text.Trim = "" Then
            MsgBox("项目名称为空!", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "系统提示")
            txtxmmc.Focus()
            Exit Sub
        End If

        ' Items of type "现金" skip the validity prompt. Any other item needs a Yes on a prompt
        ' showing either the day count for "可变日期" or the cutoff date.
        If txtxmlb.Text.Trim <> "现金" Then
            strHid = "[" & txtxmmc.Text.Trim & "]"
            If cmbxzfs.Text.Trim = "可变日期" Then
                strHid = strHid & "发放后【" & NumericUpDown1.Value.ToString.Trim & "】天内有效,是否录入?"
            Else
                strHid = strHid & "在【" & dtpjzrq.Value.ToString("yyyy-MM-dd").Trim & "】前有效,是否录入?"
            End If
            If MsgBox(strHid, MsgBoxStyle.YesNo + MsgBoxStyle.Question, "系统提示") = MsgBoxResult.No Then Exit Sub
        End If


        ' Single quotes are doubled so they can't end the SQL string literal. The with(nolock)
        ' hint reads without taking shared locks.
        strsql = "select fitemno,fitemname,fitemtype,fgwh,fpjdm,fremark from tb_card_item with(nolock) " & vbCrLf & _
                 "where fcmpno='" & gPara.gstrSSTCODE.Trim.Replace("'", "''") & "' and fitemno='" & txtxmbh.Text.Trim.Replace("'", "''") & "'" & vbCrLf

        dtset = GetDataset(strsql)
        ' An item number that is not in tb_card_item for this company ends the add without any
        ' message.
        If dtset.Tables(0).Rows.Count = 0 Then Exit Sub

        ' An existing row with the same item and calculation type is handled by the item type:
        ' "工时券" may be added again after a Yes, and any other type is replaced after a Yes.
        If mdtPackage.Select("fitemno='" & txtxmbh.Text.Trim & "' and fcalctype='" & strcalctype.Trim & "'").Length > 0 Then
            If txtxmlb.Text.Trim = "工时券" Then
                If MsgBox("该项目代码已经存在,是否继续增加?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "系统提示") = MsgBoxResult.No Then Exit Sub
                ' ReDim to 27 gives 28 slots, indices 0 to 27. DataRowCollection.Add maps values
                ' by column position, so this order must match the column order of mdtPackage.
                ReDim rowvalueString(27)
                rowvalueString(0) = "0"
                rowvalueString(1) = dtset.Tables(0).Rows(0).Item("fitemno").ToString.Trim
                rowvalueString(2) = dtset.Tables(0).Rows(0).Item("fitemtype").ToString.Trim
                rowvalueString(3) = dtset.Tables(0).Rows(0).Item("fitemname").ToString.Trim
                rowvalueString(4) = txtdj.Text.Trim
                rowvalueString(5) = txtsl.Text.Trim
                ' Line amount is quantity times price at two decimals. For example, quantity 3 and
                ' price 12.5 give "37.50", and 0.5 gives "0.50" because of the 0 before the point.
                rowvalueString(6) = (CDbl(txtsl.Text.Trim) * CDbl(txtdj.Text.Trim)).ToString("##0.00").Trim
                rowvalueString(7) = txtyhbl.Text.Trim
                rowvalueString(8) = txtyhje.Text.Trim
                rowvalueString(9) = txtzhje.Text.Trim()
                rowvalueString(10) = strcalctype.Trim
                ' Double values are converted to strings on assignment because the array is typed
                ' String.
                rowvalueString(11) = cyje
                rowvalueString(12) = dcslje
                rowvalueString(13) = dtset.Tables(0).Rows(0).Item("fremark").ToString.Trim()
                If ckbxmyxqxz.Checked = True Then
                    rowvalueString(14) = "是"
                Else
                    rowvalueString(14) = ""
                End If
                rowvalueString(15) = cmbxzfs.Text.Trim()
                rowvalueString(16) = (NumericUpDown1.Value.ToString.Trim())
                rowvalueString(17) = (dtpjzrq.Value.ToString("yyyy-MM-dd").Trim)
                rowvalueString(18) = txtxmsyyw.Text.Trim()
                rowvalueString(19) = txtxllx.Text.Trim()
                rowvalueString(20) = txtxmhyjb.Text.Trim()
                rowvalueString(21) = minje
                rowvalueString(22) = maxje
                ' Convert.ToInt32 throws a FormatException on empty or non-integer text such as
                ' "1.5". The replace branch below stores these two texts unconverted.
                rowvalueString(23) = Convert.ToInt32(txtJesx.Text.Trim())
                rowvalueString(24) = Convert.ToInt32(txtjexx.Text.Trim())
                rowvalueString(25) = strFc.Trim
                ' Slot 26 is display text: either "套餐发放后【N】天内有效" or just the yyyy-MM-dd date.
                If cmbxzfs.Text.Trim = "可变日期" Then
                    rowvalueString(26) = "套餐发放后【" & NumericUpDown1.Value.ToString.Trim & "】天内有效"
                Else
                    rowvalueString(26) = dtpjzrq.Value.ToString("yyyy-MM-dd").Trim
                End If
                rowvalueString(27) = IIf(chkCylj.Checked, "是", "")
                mdtPackage.Rows.Add(rowvalueString)
            Else
                If MsgBox("该项目代码已经存在,是否替换?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "系统提示") = MsgBoxResult.No Then Exit Sub
                ' If more than one row matches, only the first returned row is overwritten.
                drs = mdtPackage.Select("fitemno='" & txtxmbh.Text.Trim & "' and fcalctype='" & strcalctype.Trim & "'")
                ' BeginEdit holds the column changes as a proposed version until EndEdit, so the
                ' row is committed once rather than per field.
                drs(0).BeginEdit()
                drs(0).Item("fno") = "0"
                drs(0).Item("fitemno") = dtset.Tables(0).Rows(0).Item("fitemno").ToString.Trim
                drs(0).Item("fitemname") = dtset.Tables(0).Rows(0).Item("fitemname").ToString.Trim
                drs(0).Item("fitemtype") = dtset.Tables(0).Rows(0).Item("fitemtype").ToString.Trim
                ' This branch sets columns by name, so its order does not matter, unlike the
                ' positional arrays.
                drs(0).Item("fqty") = txtsl.Text.Trim
                drs(0).Item("fprice") = txtdj.Text.Trim
                drs(0).Item("fbmoney") = (CDbl(txtsl.Text.Trim) * CDbl(txtdj.Text.Trim)).ToString("##0.00").Trim
                drs(0).Item("fdiscrate") = txtyhbl.Text.Trim
                drs(0).Item("fdiscmoney") = txtyhje.Text.Trim()
                drs(0).Item("famoney") = txtzhje.Text.Trim()
                drs(0).Item("fcalctype") = strcalctype.Trim
                drs(0).Item("fcalcmoney") = cyje
                drs(0).Item("fcalcrate") = dcslje
                drs(0).Item("fremark") = dtset.Tables(0).Rows(0).Item("fremark").ToString.Trim
                If ckbxmyxqxz.Checked = True Then
                    drs(0).Item("fvalidlimit") = "是"
                Else
                    drs(0).Item("fvalidlimit") = ""
                End If
                drs(0).Item("flimittype") = cmbxzfs.Text.Trim()
                drs(0).Item("fvaliddays") = (NumericUpDown1.Value.ToString.Trim())
                drs(0).Item("flimitdate") = (dtpjzrq.Value.ToString("yyyy-MM-dd").Trim)
                drs(0).Item("fopername") = txtxmsyyw.Text.Trim()
                drs(0).Item("fxllx") = txtxllx.Text.Trim()
                drs(0).Item("fclsno") = txtxmhyjb.Text.Trim()
                drs(0).Item("fminmoney") = minje
                drs(0).Item("fmaxmoney") = maxje
                drs(0).Item("fjesx") = txtJesx.Text.Trim()
                drs(0).Item("fjexx") = txtjexx.Text.Trim()
                drs(0).Item("fyhsm") = strFc
                If cmbxzfs.Text.Trim = "可变日期" Then
                    drs(0).Item("fyxq") = "套餐发放后【" & NumericUpDown1.Value.ToString.Trim & "】天内有效"
                Else
                    drs(0).Item("fyxq") = (dtpjzrq.Value.ToString("yyyy-MM-dd").Trim)
                End If
                drs(0).Item("fIsTotalPoint") = IIf(chkCylj.Checked, "是", "")
                drs(0).EndEdit()
            End If
        Else
            ' This is the path for an item/method pair that is new to the package. It fills the
            ' same 28 positions as the "工时券" duplicate path.
            ReDim inarow2(27)  '新增加行
            inarow2(0) = "0"
            inarow2(1) = dtset.Tables(0).Rows(0).Item("fitemno").ToString.Trim
            inarow2(2) = dtset.Tables(0).Rows(0).Item("fitemtype").ToString.Trim
            inarow2(3) = dtset.Tables(0).Rows(0).Item("fitemname").ToString.Trim
            inarow2(4) = txtdj.Text.Trim
            inarow2(5) = txtsl.Text.Trim
            inarow2(6) = (CDbl(txtsl.Text.Trim) * CDbl(txtdj.Text.Trim)).ToString("##0.00").Trim
            inarow2(7) = txtyhbl.Text.Trim
            inarow2(8) = txtyhje.Text.Trim()
            inarow2(9) = txtzhje.Text.Trim()
            inarow2(10) = strcalctype.Trim
            inarow2(11) = cyje
            inarow2(12) = dcslje
            inarow2(13) = dtset.Tables(0).Rows(0).Item("fremark").ToString.Trim
            If ckbxmyxqxz.Checked = True Then
                inarow2(14) = "是"
            Else
                inarow2(14) = ""
            End If
            inarow2(15) = cmbxzfs.Text.Trim()
            inarow2(16) = (NumericUpDown1.Value.ToString.Trim())
            inarow2(17) = (dtpjzrq.Value.ToString("yyyy-MM-dd").Trim)
            inarow2(18) = txtxmsyyw.Text.Trim()
            inarow2(19) = txtxllx.Text.Trim()
            inarow2(20) = txtxmhyjb.Text.Trim()
            inarow2(21) = minje
            inarow2(22) = maxje
            inarow2(23) = Convert.ToInt32(txtJesx.Text.Trim())
            inarow2(24) = Convert.ToInt32(txtjexx.Text.Trim())
            inarow2(25) = strFc.Trim
            If cmbxzfs.Text.Trim = "可变日期" Then
                inarow2(26) = "套餐发放后【" & NumericUpDown1.Value.ToString.Trim & "】天内有效"
            Else
                inarow2(26) = dtpjzrq.Value.ToString("yyyy-MM-dd").Trim
            End If
            inarow2(27) = IIf(chkCylj.Checked, "是", "")
            mdtPackage.Rows.Add(inarow2)
        End If
        ' Resetting after a successful add clears the item number before InitValue runs. It also
        ' unchecks every reward radio button, so the next add has to choose a method again.
        txtxmbh.Text = ""
        InitValue()
        txtdj.ReadOnly = False
        txtsl.ReadOnly = False
        txtyhbl.ReadOnly = False
        txtyhje.ReadOnly = False
        txtxmmc.ReadOnly = True
        ckbxmyxqxz.Enabled = False
        NumericUpDown1.ReadOnly = True
        cmbxzfs.Enabled = False
        dtpjzrq.Enabled = False
        txtdcsl.ReadOnly = True
        txtcyje.ReadOnly = True

        rbtC.Checked = False
        rbtJe.Checked = False
        rbtFw.Checked = False
        rbtBl.Checked = False
        btnZhIn.Enabled = False
        txtxmbh.Focus()
        mstrMod = ""
    End Sub
    ''' <summary>
    ''' Removes the package row for the grid's current selection. It needs at least one selected row
    ''' in DGViewQuery, or SelectedRows(0) throws.
    ''' </summary>
    Private Sub btnZhDel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnZhDel.Click
        Dim drs As DataRow()

        ' The guard tests txtxmbh, but the row to delete comes from the grid's selected row, not
        ' from this text box.
        If txtxmbh.Text.Trim = "" Then
            MsgBox("项目编号为空!", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "系统提示")
            Exit Sub
        End If


        ' A row is found by the same key the add uses: item number plus calculation type, both
        ' taken from the selected grid cells.
        drs = mdtPackage.Select("fitemno='" & DGViewQuery.SelectedRows(0).Cells("colitemno").Value.ToString.Trim & "' and fcalctype='" & DGViewQuery.SelectedRows(0).Cells("colcalctype").Value.ToString.Trim & "'")
        If drs.Length > 0 Then
            If MsgBox("确实要删除【" & DGViewQuery.SelectedRows(0).Cells("colitemname").Value.ToString & "】?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "系统提示") = MsgBoxResult.No Then Exit Sub
            ' DataRow.Delete removes a row that was added and not yet accepted outright. A row
            ' loaded earlier is only marked Deleted, so a later save can still see it.
            drs(0).Delete()
        End If
        ' Cleanup runs even when no matching row was found. It locks the reward inputs and
        ' disables both buttons, so the next item has to be entered afresh.
        txtxmbh.Text = ""
        InitValue()
        ckbxmyxqxz.Enabled = False

        rbtC.Enabled = False
        rbtFw.Enabled = False
        rbtBl.Enabled = False
        rbtJe.Enabled = False
        txtdcsl.ReadOnly = True
        txtcyje.ReadOnly = True
        txtmax.ReadOnly = True
        txtmin.ReadOnly = True
        txtJesx.ReadOnly = True
        txtjexx.ReadOnly = True
        btnZhDel.Enabled = False
        btnZhIn.Enabled = False

        ' Passes "F" to the helper for each of the four reward methods, matching the four radio
        ' buttons unchecked below.
        EnableC("F")
        EnableFw("F")
        EnableBl("F")
        EnableJe("F")

        rbtC.Checked = False
        rbtJe.Checked = False
        rbtFw.Checked = False
        rbtBl.Checked = False
        txtxmbh.Focus()
        mstrMod = ""
    End Sub
End Class
