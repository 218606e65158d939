Partial Public Class frmCustomerCarManage_Edit
    Inherits MC.FormBasePage

    ''' <summary>
    ''' Validates the form, checks the plate and VIN against existing cars, then writes to tb_kh,
    ''' tb_cl and tb_crmkhxxls according to strtype. Each failed check shows a message, moves focus
    ''' to the offending control and exits before anything is written.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click

        Dim dr() As DataRow

        Dim _mdst As DataSet

        Dim strJtbh As String = ""
        Dim strJtmc As String = ""

        ' Checks run top to bottom, so only the first empty required field is reported on each
        ' click.
        If txtKhh.Text.Trim() = "" Then
            MsgBox("客户号码不能为空!", MsgBoxStyle.Exclamation, "系统提示")
            txtKhh.Focus()

            Exit Sub
        End If

        If txtKhmc.Text.Trim() = "" Then
            MsgBox("客户名称不能为空值!", MsgBoxStyle.Exclamation, "系统提示")
            txtKhmc.Focus()
            Exit Sub
        End If

        If txtKhmc.Text.Trim() = "" Then
            MsgBox("客户名称不能为空值!", MsgBoxStyle.Exclamation, "系统提示")
            txtKhmc.Focus()
            Exit Sub
        End If

        If cmbProvince.Text.Trim() = "" Then
            MsgBox("省自治区不能为空!", MsgBoxStyle.Exclamation, "系统提示")
            cmbProvince.Focus()
            Exit Sub
        End If
        If cmbArea.Text.Trim() = "" Then
            MsgBox("地市不能为空!", MsgBoxStyle.Exclamation, "系统提示")
            cmbArea.Focus()
            Exit Sub
        End If
        If txtYb.Text.Trim() = "" Then
            MsgBox("客户邮编不能为空!", MsgBoxStyle.Exclamation, "系统提示")
            txtYb.Focus()
            Exit Sub
        End If
        If txtDz.Text.Trim() = "" Then
            MsgBox("客户地址不能为空值!", MsgBoxStyle.Exclamation, "系统提示")
            txtDz.Focus()
            Exit Sub
        End If

        ' Car fields become required only once a VIN is entered; a customer with no VIN skips
        ' every check in this block.
        If Not (txtVin.Text.Trim() = "") Then
            If txtPzh.Text.Trim() = "" Then
                MsgBox("车辆牌照号不能为空!", MsgBoxStyle.Exclamation, "系统提示")
                txtPzh.Focus()
                Exit Sub
            End If
            If cmbCllx.Text.Trim() = "" Then
                MsgBox("车型不能为空!", MsgBoxStyle.Exclamation, "系统提示")
                cmbCllx.Focus()
                Exit Sub
            End If

            If cmb_clxz.Text.Trim() = "" Then
                MsgBox("车辆性质不能为空!", MsgBoxStyle.Exclamation, "系统提示")
                cmb_clxz.Focus()
                Exit Sub
            End If

            If cmbClyt.Text.Trim() = "" Then
                MsgBox("车辆用途不能为空!", MsgBoxStyle.Exclamation, "系统提示")
                cmbClyt.Focus()
                Exit Sub
            End If
            If txtLxr_CL.Text.Trim() = "" Then
                MsgBox("车辆联系人不能为空!", MsgBoxStyle.Exclamation, "系统提示")
                txtLxr_CL.Focus()
                Exit Sub
            End If
            ' Passes when the mobile is filled, or when both area code and landline are filled.
            ' For example, area code "010" with an empty landline and an empty mobile gives (True
            ' Or False) And True, so the message is shown.
            If (txtLxdh_Cl.Text.Trim() = "" Or txtDhqh_cl.Text.Trim = "") And txtMobile_CL.Text = "" Then
                MsgBox("车辆联系人电话不能为空!", MsgBoxStyle.Exclamation, "系统提示")
                txtMobile_CL.Focus()
                Exit Sub
            End If
            ' This is a string comparison, so it orders dates correctly only when the picker text
            ' is zero-padded year-month-day; "1989-12-31" sorts below "1990-01-01" and is
            ' rejected.
            If dtpGcrq.Text.Trim() < "1990-01-01" Then
                MsgBox("购车日期填写有误!", MsgBoxStyle.Exclamation, "系统提示")
                dtpGcrq.Focus()
                Exit Sub
            End If
        End If

        ' Runs even without a VIN. A registration date of "1900-01-01" is treated as not set.
        ' Purchase "2020-05-01" against registration "2019-12-01" compares greater as text, so the
        ' save is blocked.
        If Not (dtpSprq.Text.Trim() = "1900-01-01") And dtpGcrq.Text.Trim() > dtpSprq.Text.Trim() Then
            MsgBox("上牌日期不能小于购车日期", MsgBoxStyle.Exclamation, "系统提示")
            dtpGcrq.Focus()
            Exit Sub
        End If

        ' The group combo text is split on "|" into code (part 0) and name (part 1); text with no
        ' "|" has no part 1 and the indexing throws. An empty combo leaves both values as empty
        ' strings.
        If Not cmbJtxx.Text.Trim() = "" Then
            strJtmc = cmbJtxx.Text.Trim().Split("|"c)(1).ToString.Trim
            strJtbh = cmbJtxx.Text.Trim().Split("|"c)(0).ToString.Trim
        End If

        ' One query loads every car with this plate, plus cars with this VIN under a different
        ' plate; all later duplicate and existence checks filter this single DataSet in memory.
        ' The plate and VIN are passed in the order of @p0 and @p1.
        strsql = "select * from tb_cl with(nolock) where fpzh =@p0 or (fdph =@p1 and fpzh<>@p0)"

        _mdst = GetDataset(strsql, txtPzh.Text.Trim, txtVin.Text.Trim)
        ' Single quotes are doubled so that values containing an apostrophe stay valid inside the
        ' DataTable filter expression. A match means the plate already belongs to a different
        ' customer number.
        dr = _mdst.Tables(0).Select("fpzh='" & txtPzh.Text.Trim.Replace("'", "''") & "' and fkhh<>'" & txtKhh.Text.Trim.Replace("'", "''") & "'")
        If dr.Length > 0 Then
            MsgBox("牌照号[" & txtPzh.Text.Trim & "] 已经对应客户[" & dr(0)("fkhh").ToString.Trim & "]!", MsgBoxStyle.Exclamation, "系统提示")
            Exit Sub
        Else
            ' The VIN conflict check needs both plate and VIN; it reports the first other plate
            ' already carrying this VIN.
            If Not (txtPzh.Text.Trim() = "") And Not (txtVin.Text.Trim() = "") Then
                dr = _mdst.Tables(0).Select("fpzh<>'" & txtPzh.Text.Trim.Replace("'", "''") & "' and fdph='" & txtVin.Text.Trim.Replace("'", "''") & "'")
                If dr.Length > 0 Then
                    MsgBox("底盘号[" & txtVin.Text.Trim & "] 已经对应车辆 [" & dr(0)("fpzh").ToString.Trim & "],请核对!", MsgBoxStyle.Exclamation, "系统提示")
                    Exit Sub
                End If
            End If
        End If

        ' The customer's values, @p0 to @p21 of every statement below; the car's follow from @p22 on.
        Dim khValues() As Object = {txtKhh.Text.Trim(), txtKhmc.Text.Trim(), txtKhpy.Text.Trim(), cmbProvince.Text.Trim(), _
            cmbArea.Text.Trim(), cmbCity.Text, txtYb.Text.Trim(), txtDz.Text.Trim(), txtLxr.Text.Trim(), txtDhqh.Text.Trim(), txtLxdh.Text.Trim(), TxtSFZH.Text, _
            cmbKhlx.Text.Trim(), cmbKhlb.Text.Substring(0, 1).ToString.Trim, txtsh.Text, txtZh.Text, cmbxsj.Text.Trim(), txtRate.Text.ToString.Trim, _
            cmbwxfljj.Text.Trim, txtwxfljjl.Text.ToString.Trim, strJtbh.Trim, strJtmc.Trim}

        ' strtype picks the write. "KH" updates the customer and "CL" updates customer and car,
        ' both closing the form on success. "NK" inserts a customer and "NC" inserts a car, both
        ' keeping the form open.
        Select Case strtype
            Case "KH"

                strsql = "update tb_kh set fkhmc=@p1,fpydm=@p2,fprovince=@p3,"
                strsql = strsql & "farea=@p4,fcity=@p5,fyb=@p6,fdz=@p7,"
                strsql = strsql & "flxr=@p8,fdhqh=@p9,fdh=@p10,fsfzh=@p11,"
                strsql = strsql & vbCrLf
                strsql = strsql & "fkhlx=@p12,flb=@p13,fsh=@p14,fzh=@p15,"
                ' The reminder flag is written inline as 'Y' or 'N' rather than as a parameter,
                ' which is why the numbering goes straight from @p15 to @p16 around it.
                strsql = strsql & "fremind ='" & IIf(chkFwtx.Checked = True, "Y", "N") & "',fxsj=@p16,frate=@p17,"
                strsql = strsql & "fwxfljj=@p18,fwxfljjl=@p19," & vbCrLf
                strsql = strsql & "fjtbh=@p20,fjtmc=@p21 " & vbCrLf
                strsql = strsql & " where fkhh=@p0 " & vbCrLf

                ' ExecuteSQLCommand reports success as a Boolean. On failure the form stays open
                ' with its entries intact; on success it closes.
                If Not ExecuteSQLCommand(strsql, khValues) Then
                    MsgBox("编辑客户信息失败!", MsgBoxStyle.Exclamation, "系统提示")
                    Exit Sub
                Else
                    Me.Close()
                End If

            Case "CL"

                ' The loaded rows include every tb_cl row with this plate, so no match here means
                ' the car to edit does not exist.
                dr = _mdst.Tables(0).Select("fpzh='" & txtPzh.Text.Trim().Replace("'", "''") & "'")
                If dr.Length = 0 Then
                    MsgBox("要修改的车辆[" & txtPzh.Text.Trim() & "]不存在!", MsgBoxStyle.Exclamation, "系统提示")
                    Exit Sub
                Else
                    ' The customer update and the car update go out as one batch in a single
                    ' command, sharing the customer values @p0 to @p21.
                    strsql = "update tb_kh set fkhmc=@p1,fpydm=@p2,fprovince=@p3,"
                    strsql = strsql & "farea=@p4,fcity=@p5,fyb=@p6,fdz=@p7,"
                    strsql = strsql & "flxr=@p8,fdhqh=@p9,fdh=@p10,fsfzh=@p11,"
                    strsql = strsql & vbCrLf
                    strsql = strsql & "fkhlx=@p12,flb=@p13,fsh=@p14,fzh=@p15,"
                    strsql = strsql & "fremind ='" & IIf(chkFwtx.Checked = True, "Y", "N") & "',fxsj=@p16,frate=@p17,"
                    strsql = strsql & "fwxfljj=@p18,fwxfljjl=@p19," & vbCrLf
                    strsql = strsql & "fjtbh=@p20,fjtmc=@p21 " & vbCrLf
                    strsql = strsql & " where fkhh=@p0 " & vbCrLf
                    ' The car row is found by plate (@p47) and takes the customer name from @p1.
                    ' The check boxes are written inline as 1 or 0, and fcfdphbz is reset to 'F'
                    ' on every edit.
                    strsql = strsql & "update tb_cl set fkhmc=@p1,fdph=@p22,fcllx=@p23,"
                    strsql = strsql & "ffdjh=@p24,fclxz=@p25,fclyt=@p26,"
                    strsql = strsql & "flzrq=@p27,fgcrq=@p28,fgls=@p29,"
                    strsql = strsql & "fhbgl=@p30,fxsgls=@p31,fbxkh=@p32,"
                    strsql = strsql & "fbygls=@p33,fbytxrq=@p34,"
                    strsql = strsql & "fesc=" & IIf(chkEsc.Checked = True, 1, 0).ToString.Trim & ","
                    strsql = strsql & "fys=@p35,fbzxsbz=" & IIf(chkBzxs.Checked = True, 1, 0).ToString.Trim & ","
                    strsql = strsql & "fsbbz=" & IIf(chkSbbz.Checked = True, 1, 0).ToString.Trim & ",fxlbz=" & IIf(chkxlbz.Checked = True, 1, 0).ToString.Trim & ","
                    strsql = strsql & "fspbz=" & IIf(chkSp.Checked = True, 1, 0).ToString.Trim & ",flxr=@p36,fsfzh=@p37,"
                    strsql = strsql & "fmobile=@p38,fdhqh=@p39,flxdh=@p40,fprovince=@p41,"
                    strsql = strsql & "farea=@p42,fcity=@p43,fyb=@p44,"
                    strsql = strsql & "flxdz=@p45,femail=@p46,fcfdphbz='F' "
                    strsql = strsql & "where fpzh=@p47 " & vbCrLf

                    ' The 22 customer values are followed by 26 car values. The VIN becomes @p22
                    ' and the plate last becomes @p47. The vehicle type combo contributes only the
                    ' text before its "|".
                    If Not ExecuteSQLCommand(strsql, khValues.Concat(New Object() {
                        txtVin.Text, cmbCllx.Text.Trim.Split("|"c)(0).Trim, TxtFDJH.Text.Trim, cmb_clxz.Text.Trim, cmbClyt.Text.Trim, dtpGcrq.Text.Trim(), dtpSprq.Text.Trim(), _
                        txtGls.Text.ToString.Trim(), txtHbgls.Text.ToString.Trim, txtXslc.Text.Trim, txtBxkh.Text.Trim(), txt_txbygls.Text.ToString.Trim, txt_txbyrq.Text.Trim, cmbYs.Text.Trim, _
                        txtLxr_CL.Text.Trim, txtSfzh_CL.Text.Trim, txtMobile_CL.Text.Trim, txtDhqh_cl.Text.Trim, txtLxdh_Cl.Text.Trim, cmbProvince_CL.Text.Trim(), _
                        cmbArea_CL.Text.Trim(), cmbCity_CL.Text.Trim(), txtYb_CL.Text.Trim(), txtLxdz_cl.Text.Trim(), txtEmail_CL.Text.Trim(), txtPzh.Text.Trim()}).ToArray()) Then
                        MsgBox("编辑车辆信息失败!", MsgBoxStyle.Exclamation, "系统提示")
                        Exit Sub
                    Else
                        Me.Close()
                    End If

                End If
            ' A new customer is inserted with the same 22 values. On success the customer fields
            ' are cleared and btnNewKh is enabled again, ready for the next entry.
            Case "NK"
                strsql = "insert into tb_kh (fkhh,fkhmc,fpydm,fprovince,farea,fcity,fyb,fdz,flxr,fdhqh,fdh,fsfzh,fkhlx,flb,fsh,fzh,"
                strsql = strsql & "fremind,fxsj,frate,fwxfljj,fwxfljjl,fjtbh,fjtmc)values("
                strsql = strsql & "@p0,@p1,@p2,@p3,"
                strsql = strsql & "@p4,@p5,@p6,@p7,"
                strsql = strsql & "@p8,@p9,@p10,@p11,"
                strsql = strsql & "@p12,@p13,@p14,@p15,"
                strsql = strsql & "'" & IIf(chkFwtx.Checked = True, "Y", "N") & "',@p16,@p17,"
                strsql = strsql & "@p18,@p19,"

                strsql = strsql & "@p20,@p21) " & vbCrLf

                If Not ExecuteSQLCommand(strsql, khValues) Then
                    MsgBox("新建客户信息失败!", MsgBoxStyle.Exclamation, "系统提示")
                    Exit Sub
                Else
                    ShowOffKH(True)
                    ClearKh()
                    btnNewKh.Enabled = True
                End If

            Case "NC"  ''新车辆
                ' A plate is required here even without a VIN, because the new car row and the
                ' duplicate check are both keyed on it.
                If txtPzh.Text.Trim = "" Then
                    MsgBox("牌照号不能为空!", MsgBoxStyle.Exclamation, "系统提示")
                    Exit Sub
                Else
                    ' Any loaded row with this exact plate means the car already exists, whichever
                    ' customer owns it.
                    dr = _mdst.Tables(0).Select("fpzh='" & txtPzh.Text.Trim().Replace("'", "''") & "'")
                    If dr.Length > 0 Then
                        MsgBox("要新加的车辆[" & txtPzh.Text.Trim() & "] 已经存在!", MsgBoxStyle.Exclamation, "系统提示")
                        Exit Sub
                    ElseIf btnNewKh.Enabled = False Then
                        strsql = "insert into tb_kh (fkhh,fkhmc,fpydm,fprovince,farea,fcity,fyb,fdz,flxr,fdhqh,fdh,fsfzh,fkhlx,flb,fsh,fzh,"
                        strsql = strsql & "fremind,fxsj,frate,fwxfljj,fwxfljjl,fjtbh,fjtmc)values("
                        strsql = strsql & "@p0,@p1,@p2,@p3,"
                        strsql = strsql & "@p4,@p5,@p6,@p7,"
                        strsql = strsql & "@p8,@p9,@p10,@p11,"
                        strsql = strsql & "@p12,@p13,@p14,@p15,"
                        strsql = strsql & "'" & IIf(chkFwtx.Checked = True, "Y", "N") & "',@p16,@p17,"
                        strsql = strsql & "@p18,@p19,"

                        strsql = strsql & "@p20,@p21) " & vbCrLf
                        ' The history row uses @p22 (plate) and @p23 (trimmed VIN), records the
                        ' logged-in user's name inline, and takes the time from the server's
                        ' getdate().
                        strsql = strsql & "insert into tb_crmkhxxls(fkhh,fpzh,fdph,fbgmk,fbgnr,fczy,fbgsj) values " & vbCrLf
                        strsql = strsql & "(@p0,@p22,@p23,'车辆信息新建'," & vbCrLf
                        strsql = strsql & "'新建客户','" & gPara.gstrUserName.Trim & "',getdate())" & vbCrLf
                    Else
                        strsql = "update tb_kh set fkhmc=@p1,fpydm=@p2,fprovince=@p3,"
                        strsql = strsql & "farea=@p4,fcity=@p5,fyb=@p6,fdz=@p7,"
                        strsql = strsql & "flxr=@p8,fdhqh=@p9,fdh=@p10,fsfzh=@p11,"
                        strsql = strsql & vbCrLf
                        strsql = strsql & "fkhlx=@p12,flb=@p13,fsh=@p14,fzh=@p15,"
                        strsql = strsql & "fremind ='" & IIf(chkFwtx.Checked = True, "Y", "N") & "',fxsj=@p16,frate=@p17,"
                        strsql = strsql & "fwxfljj=@p18,fwxfljjl=@p19," & vbCrLf
                        strsql = strsql & "fjtbh=@p20,fjtmc=@p21 " & vbCrLf
                        strsql = strsql & " where fkhh=@p0 " & vbCrLf
                    End If
                    ' The car insert is appended after either customer statement, so both run in
                    ' one command. Here @p23 is used only by the history row: the car values start
                    ' at @p24, one place later than in the "CL" update.
                    strsql = strsql & "insert into tb_cl(fkhh,fkhmc,fpzh,fdph,fcllx,ffdjh,fclxz,fclyt,flzrq,fgcrq,fgls,fhbgl,fxsgls,fbxkh,fbygls,fbytxrq,fesc,fys,"
                    strsql = strsql & "fbzxsbz,fsbbz,fxlbz,fspbz,flxr,fsfzh,fmobile,fdhqh,flxdh,fprovince,farea,fcity,fyb,flxdz,femail,fjlr,fjlrq)values("
                    ' fdph takes @p24, the untrimmed VIN text, and not the trimmed @p23.
                    strsql = strsql & "@p0,@p1,@p22,@p24,@p25," & vbCrLf
                    strsql = strsql & "@p26,@p27,@p28," & vbCrLf
                    strsql = strsql & "@p29,@p30,@p31," & vbCrLf
                    strsql = strsql & "@p32,@p33,@p34,"
                    strsql = strsql & "@p35,@p36," & IIf(chkEsc.Checked = True, 1, 0).ToString.Trim & ","
                    strsql = strsql & "@p37," & IIf(chkBzxs.Checked = True, 1, 0).ToString.Trim & "," & vbCrLf
                    strsql = strsql & IIf(chkSbbz.Checked = True, 1, 0).ToString.Trim & "," & IIf(chkxlbz.Checked = True, 1, 0).ToString.Trim & "," & vbCrLf
                    strsql = strsql & IIf(chkSp.Checked = True, 1, 0).ToString.Trim & ",@p38,@p39," & vbCrLf
                    strsql = strsql & "@p40,@p41,@p42,@p43," & vbCrLf
                    strsql = strsql & "@p44,@p45,@p46," & vbCrLf
                    ' fjlr and fjlrq record the current user and the server time for the new car.
                    strsql = strsql & "@p47,@p48,'" & gPara.gstrUserName.Trim() & "',getdate()) " & vbCrLf

                    ' The array holds 22 customer values plus 27 car values, @p0 to @p48. The
                    ' plate and trimmed VIN lead, then the same car fields as in "CL" but without
                    ' the trailing plate.
                    If Not ExecuteSQLCommand(strsql, khValues.Concat(New Object() {
                        txtPzh.Text.Trim(), txtVin.Text.Trim(), _
                        txtVin.Text, cmbCllx.Text.Trim.Split("|"c)(0).Trim, TxtFDJH.Text.Trim, cmb_clxz.Text.Trim, cmbClyt.Text.Trim, dtpGcrq.Text.Trim(), dtpSprq.Text.Trim(), _
                        txtGls.Text.ToString.Trim(), txtHbgls.Text.ToString.Trim, txtXslc.Text.Trim, txtBxkh.Text.Trim(), txt_txbygls.Text.ToString.Trim, txt_txbyrq.Text.Trim, cmbYs.Text.Trim, _
                        txtLxr_CL.Text.Trim, txtSfzh_CL.Text.Trim, txtMobile_CL.Text.Trim, txtDhqh_cl.Text.Trim, txtLxdh_Cl.Text.Trim, cmbProvince_CL.Text.Trim(), _
                        cmbArea_CL.Text.Trim(), cmbCity_CL.Text.Trim(), txtYb_CL.Text.Trim(), txtLxdz_cl.Text.Trim(), txtEmail_CL.Text.Trim()}).ToArray()) Then
                        MsgBox("新建车辆信息失败!", MsgBoxStyle.Exclamation, "系统提示")
                        Exit Sub
                    Else
                        ' After a successful insert the car and contact fields are cleared and
                        ' both "new" buttons are enabled again. The form stays open for the next
                        ' car.
                        ClearCl()
                        ClearClLxr()
                        ShowOffKH(True)
                        ShowOffCl(True)
                        ShowOffClLxr(True)
                        btnNewKh.Enabled = True
                        btnNewcl.Enabled = True

                    End If
                End If

        End Select
    End Sub

End Class
