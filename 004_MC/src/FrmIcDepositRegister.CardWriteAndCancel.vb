Imports VALRABEX
Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports System.Runtime.InteropServices.Marshal
Imports System.Security.Cryptography


Partial Public Class FrmIcDepositRegister
    Inherits FormBasePage

    Private Sub BtnWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnWrite.Click
        ' This timestamp is what the operation record stores as Fdate.
        Dim Strdj_rq As Date = GetDateTime()
        Dim dblMoney As Double = 0
        ' IIf returns text here, which VB converts to Double on assignment, so non-numeric text in
        ' TxtZje throws.
        dblMoney = IIf(TxtZje.Text.Trim = "", "0", TxtZje.Text.Trim)
        Dim i, j, m As Integer
        Dim yn As Boolean
        ' This local strTckx hides the form's field of the same name, so the tick check below
        ' leaves the package's choose flag untouched.
        Dim strTckx As String

        ' The four boxes ending in 2 hold the balances after the issue, which the print shows as
        ' the after columns. An empty box counts as 0, non-numeric text makes CDbl throw, and any
        ' negative balance stops the save before anything is written.
        If CDbl(IIf(TxtJf2.Text.ToString.Trim = "", "0", TxtJf2.Text.ToString.Trim)) < 0 Then
            MsgBox("积分小于0，不可以保存！", MsgBoxStyle.Exclamation, "系统提示")
            Exit Sub
        End If

        If CDbl(IIf(TxtDjq2.Text.ToString.Trim = "", "0", TxtDjq2.Text.ToString.Trim)) < 0 Then
            MsgBox("代金券金额小于0，不可以保存！", MsgBoxStyle.Exclamation, "系统提示")
            Exit Sub
        End If

        If CDbl(IIf(TxtGsq2.Text.ToString.Trim = "", "0", TxtGsq2.Text.ToString.Trim)) < 0 Then
            MsgBox("工时券金额小于0，不可以保存！", MsgBoxStyle.Exclamation, "系统提示")
            Exit Sub
        End If

        If CDbl(IIf(TxtJe2.Text.ToString.Trim = "", "0", TxtJe2.Text.ToString.Trim)) < 0 Then
            MsgBox("金额小于0，不可以保存！", MsgBoxStyle.Exclamation, "系统提示")
            Exit Sub
        End If

        If DgvTcxs.Rows.Count = 0 Then
            MsgBox("套餐发放明细为空，不可以保存！", MsgBoxStyle.Exclamation, "系统提示")
            Exit Sub
        End If

        strTckx = "F"
        ' At least one grid row must carry the tick mark "√", or nothing is saved.
        For i = 0 To DgvTcxs.Rows.Count - 1
            If DgvTcxs.Rows(i).Cells("colSel").Value.ToString.Trim() = "√" Then
                strTckx = "T"
                Exit For
            End If
        Next
        If strTckx = "F" Then
            MsgBox("没有选择发放套餐明细，不可以保存！", MsgBoxStyle.Information, "系统提示")
            Exit Sub
        End If

        ' strNeedDjh comes from the business type's fIsNeedDjh value, read when the type is
        ' chosen. With "是" a document number is required. Otherwise an empty number only needs a
        ' confirmation, and No is the default button.
        If strNeedDjh.Trim = "是" Then
            If TxtDjh.Text.ToString.Trim = "" Then
                MsgBox("请输入套餐发放依据的单据号!", MsgBoxStyle.Exclamation, "系统提示")
                TxtDjh.Focus()
                Exit Sub
            End If
        Else
            If TxtDjh.Text.ToString.Trim = "" Then
                If MsgBox("套餐发放依据的单据号为空，是否继续?", MsgBoxStyle.Question + vbYesNo + vbDefaultButton2, "系统提示") = MsgBoxResult.No Then
                    Exit Sub
                End If
            End If
        End If

        ' Val returns 0 for non-numeric text as well as for empty text, so 会员储值 cannot be saved
        ' with either.
        If CmbYwType.Text.Trim = "会员储值" And Val(TxtConsumeMoney.Text.Trim) = 0 Then
            MsgBox("会员储值金额不能为空!", MsgBoxStyle.Exclamation, "系统提示")
            TxtConsumeMoney.Focus()
            Exit Sub
        End If

        Dim strSJ As String = ""
        ' The confirmation lists only ticked rows whose quantity is above 0, one line each; for
        ' example, 【洗车】 with quantity 2 gives "【洗车】发放数量:2". Ticked rows with quantity 0 are still
        ' inserted below, even though they are left out of this list.
        For m = 0 To DgvTcxs.Rows.Count - 1
            If DgvTcxs.Rows(m).Cells("colSel").Value.ToString.Trim() = "√" Then
                If Not DgvTcxs.Rows(m).Cells("Colxmsl").Value Is Nothing Then
                    If Convert.ToDouble(DgvTcxs.Rows(m).Cells("Colxmsl").Value.ToString.Trim()) > 0 Then
                        strSJ = strSJ & "【" & DgvTcxs.Rows(m).Cells("Colxmmc").Value.ToString.Trim() & "】发放数量:" & DgvTcxs.Rows(m).Cells("Colxmsl").Value.ToString.Trim() & vbCrLf
                    End If
                End If
            End If
        Next

        '检查工时券已发放量[20140216]
        Dim dsChk As DataSet
        ' Adds up today's labour vouchers already issued to this card in this company, taken from
        ' stored-value flow rows whose bill number contains A. Each row contributes price times
        ' quantity, rounded by numeric(18,0), so rows of 50 × 2 and 30 × 1 report 130. Dates are
        ' compared as yyyy-mm-dd text using style 120.
        strSql = "select fitemtype,convert(char(10),fconsumetime,120),cast(sum(fprice*fqty) as numeric(18,0)) as fsl "
        strSql = strSql & "from tb_card_itemdetail_flow with(nolock)"
        strSql = strSql & "where fcmpno='" & gPara.gstrSSTCODE.Trim & "' and fdjh like '%A%' and convert(char(10),fconsumetime,120)=convert(char(10),getdate(),120) "
        strSql = strSql & "and fitemtype='工时券' and fconsumetype='储值' and fmcardno='" & PIcStart.Trim & TxtIckh.Text.ToString.Trim.Replace("'", "''") & "' "
        strSql = strSql & "group by fitemtype,convert(char(10),fconsumetime,120)"
        dsChk = GetDatasetNoSchema(strSql)
        If dsChk.Tables(0).Rows.Count > 0 Then
            ' yn is True only when the user answers No, which cancels the save.
            yn = MsgBox("该卡于当天已发送过【" & dsChk.Tables(0).Rows(0)("fsl").ToString.Trim() & "】元工时券，是否继续?", MsgBoxStyle.Question + vbYesNo + vbDefaultButton2, "系统提示") = MsgBoxResult.No
            If yn Then Exit Sub
        End If

        yn = MsgBox("确认发放以下套餐：" & vbCrLf & strSJ & "吗?", MsgBoxStyle.Question + vbYesNo + vbDefaultButton2, "系统提示") = MsgBoxResult.No
        If yn Then Exit Sub


        ' One new bill number ties together the operation record, every item row and every flow
        ' row written below.
        strHyCzDjh = F_CreatMaxDjh("储值登记")
        ' Everything from here to subEndTransaction, the operation record, the item and flow rows
        ' and the member update, runs inside one transaction.
        subBeginTransaction()

        '插入会员操作流水
        strSql = " insert into Tb_card_operate(fmcardno, Foperno,Fopertype, Fdate, Fuser, fcmpno,fvaliddate,fclsno,fdjh,"
        strSql = strSql & "fmoney,fknmoney,fgsmoney,fdjmoney,fpoint,fconsumeMoney,ftjcs,fremark,fdpstType)"
        strSql = strSql & " values('" & PIcStart.Trim & TxtIckh.Text.ToString.Trim.Replace("'", "''") & "','" & strHyCzDjh & "','" & CmbYwType.Text.ToString.Trim & "','" & Strdj_rq & "',"
        strSql = strSql & "  '" & strUser & "','" & gPara.gstrSSTCODE.Trim & "','" & strValidate.ToString.Trim & "'," & intClass & ",'" & TxtDjh.Text.ToString.Trim.Replace("'", "''") & "',"
        ' The new balances come from form fields already filled before this click. fmoney gets the
        ' new money balance minus the form's dblMoney field, and fknmoney gets the full new
        ' balance.
        strSql = strSql & "  " & dblNowMoney - Me.dblMoney & "," & dblNowMoney & "," & dblNowGsMoney & "," & dblNowDjMoney & ","
        ' ftjcs is written without quotes, so NumericUpDown1 must hold a number. The type handler
        ' sets it to 1 and leaves it editable only for 业务介绍.
        strSql = strSql & " " & dblNowPoint & "," & Val(TxtConsumeMoney.Text.Trim()) & "," & NumericUpDown1.Text.ToString.Trim() & ",'" & TxtRemark.Text.Trim().Replace("'", "''") & "','储值')" & vbCrLf

        funExcuteSQL(strSql)


        ' Each ticked row copies its package item, found by fno from the Colxh cell, into a detail
        ' row and then a flow row. The price, quantity, validity date, calc type and set number
        ' come from the grid.
        For j = 0 To DgvTcxs.RowCount - 1
            If DgvTcxs.Rows(j).Cells("colSel").Value.ToString.Trim() = "√" Then
                '会员套餐消售明细表
                strSql = " insert into tb_card_itemdetail(Fdjh,Fpackno,Fpackname,Fmcardno,Fitemno,Fitemtype,Fitemname,Fprice,Fqty,Fbmoney," & vbCrLf
                strSql = strSql & " Fdiscrate,Fdiscmoney,Famoney,Fremark,Fcmpno,Fvalidlimit,Flimitdate,flimittype,fvaliddays,fopername,fxllx,fgwh,fpjdm,fcalctype,fsetno,fsetNum)" & vbCrLf
                strSql = strSql & "select '" & strHyCzDjh.Trim & "',a.fpackno,a.Fpackname,'" & PIcStart.Trim & TxtIckh.Text.ToString.Trim.Replace("'", "''") & "',a.fitemno," & vbCrLf
                strSql = strSql & "a.fitemtype,a.fitemname," & DgvTcxs.Rows(j).Cells("coldj").Value.ToString.Trim() & "," & DgvTcxs.Rows(j).Cells("colxmsl").Value.ToString.Trim() & ",a.fbmoney," & vbCrLf
                ' charindex is above 0 when the item type text occurs inside '积分', for example
                ' when the type is '积分' itself. Those points items get 0.00 as their discount
                ' money.
                strSql = strSql & " a.fdiscrate,(case when charindex(a.fitemtype,'积分')>0 then 0.00 else a.fdiscmoney end),a.famoney," & vbCrLf
                strSql = strSql & " '【" & CmbYwType.Text.Trim() & "】环节发放的套餐',a.fcmpno,a.fvalidlimit,'" & DgvTcxs.Rows(j).Cells("colyxq").Value.ToString.Trim() & "',a.flimittype,a.fvaliddays,a.fopername,a.fxllx," & vbCrLf
                ' The set-number column fsetNum takes the package row's fcalcrate.
                strSql = strSql & " a.fgwh,a.fpjdm,'" & DgvTcxs.Rows(j).Cells("colcalctype").Value.ToString.Trim() & "','" & DgvTcxs.Rows(j).Cells("colsetno").Value.ToString.Trim() & "',fcalcrate " & vbCrLf
                strSql = strSql & " from tb_card_packagesetdetail a with(nolock) " & vbCrLf
                strSql = strSql & " where a.fno=" & DgvTcxs.Rows(j).Cells("Colxh").Value.ToString.Trim()

                funExcuteSQL(strSql)

                '理发销售流水
                strSql = "insert into tb_card_itemdetail_flow(Fdjh,Fpackno,Fpackname,Fmcardno,Fitemno,Fitemtype,Fitemname,Fprice,Fqty,Fbmoney,Fdiscrate,Fdiscmoney,Famoney,Fremark," & vbCrLf
                ' The flow row is written like the detail row but adds the consume time, the
                ' operator and the type 储值. Its fopername holds the business type name rather than
                ' the package's value. These are the rows the labour-voucher check above adds up.
                strSql = strSql & "Fcmpno,Fvalidlimit,Flimitdate,flimittype,fvaliddays,fopername,fxllx,fconsumetime,fczy,fconsumetype,fgwh,fpjdm,fcalctype,fsetno)" & vbCrLf
                strSql = strSql & "select '" & strHyCzDjh.Trim & "',a.fpackno,a.Fpackname,'" & PIcStart.Trim & TxtIckh.Text.ToString.Trim.Replace("'", "''") & "',a.fitemno,a.fitemtype,a.fitemname," & vbCrLf
                strSql = strSql & DgvTcxs.Rows(j).Cells("coldj").Value.ToString.Trim() & "," & DgvTcxs.Rows(j).Cells("colxmsl").Value.ToString.Trim() & ",a.fbmoney," & vbCrLf
                strSql = strSql & "a.fdiscrate,(case when charindex(a.fitemtype,'积分')>0 then 0.00 else a.fdiscmoney end)," & vbCrLf
                strSql = strSql & "a.famoney,'【" & CmbYwType.Text.Trim() & "】环节发放的套餐', a.fcmpno,a.fvalidlimit,'" & DgvTcxs.Rows(j).Cells("colyxq").Value.ToString.Trim() & "',a.flimittype,a.fvaliddays,'" & CmbYwType.Text.Trim() & "',a.fxllx," & vbCrLf
                strSql = strSql & "getdate(),'" & gPara.gstrUserName.Trim & "','储值'," & vbCrLf
                strSql = strSql & "a.fgwh,a.fpjdm,'" & DgvTcxs.Rows(j).Cells("colcalctype").Value.ToString.Trim() & "','" & DgvTcxs.Rows(j).Cells("colsetno").Value.ToString.Trim() & "' " & vbCrLf
                strSql = strSql & "from tb_card_packagesetdetail a with(nolock) " & vbCrLf
                strSql = strSql & " where a.fno=" & DgvTcxs.Rows(j).Cells("Colxh").Value.ToString.Trim()

                funExcuteSQL(strSql)

            End If
        Next

        '更新会员信息
        strSql = "update tb_card_member set fpoint=" & dblNowPoint & ",fgsmoney=" & dblNowGsMoney & ",fdjmoney=" & dblNowDjMoney & ",fmoney=" & dblNowMoney & ",fTotalPoint=" & dblNowTotalPoint & ""
        strSql = strSql & " where fmcardno='" & PIcStart.Trim & TxtIckh.Text.ToString.Trim.Replace("'", "''") & "' and fcmpno='" & gPara.gstrSSTCODE.Trim & "' "

        funExcuteSQL(strSql)

        subEndTransaction()
        ' The write button is disabled as soon as the commit is done, so the same bill cannot be
        ' saved twice even if writing the card fails below.
        BtnWrite.Enabled = False

        ' The card is written only after the database commit. Any Exit Sub in this block leaves
        ' the saved data in place but skips the success message, the field locks and the final
        ' device close.
        If PIcType = "T" Then
            If IcDevice_Prepare() = False Then Exit Sub
            rd_beep(10)
            ' The writes run in order and stop at the first one that fails. The last argument
            ' names the balance being written.
            If Not rd_swr4428("PP", 120, 8, strWritePoint, "积分") Then Exit Sub
            If Not rd_swr4428("PP", 128, 8, strWriteGSQ, "工时券") Then Exit Sub
            If Not rd_swr4428("PP", 136, 8, strWriteDJQ, "代金券") Then Exit Sub
            If Not rd_swr4428("PP", 144, 8, strWriteMoney, "储值金额") Then Exit Sub
        ElseIf PIcType = "F" Then

            If dev_init() = False Then
                MsgBox("读取[IC卡]失败!请确认[非接触式读卡器]是否正确连接到电脑!", MsgBoxStyle.Critical, "系统提示")
                Exit Sub
            End If

            If m1_getCarNo() = "-1" Then
                MsgBox("读取[IC卡]失败!请确认[IC卡]是否正确放置到[非接触式读卡器]上!", MsgBoxStyle.Critical, "系统提示")
                rf_closeDevice()
                Exit Sub
            End If

            dev_beep(10)

            ' Points are written as dblNowPoint times 100, so 12.5 points become 1250. The other
            ' three balances are written from their prepared strWrite strings.
            If rf_WriteText(45, dblNowPoint * 100) = False Then
                MsgBox("IC卡积分写入失败!", MsgBoxStyle.Critical, "系统提示")
                ' Each failure closes the contactless reader before leaving.
                rf_closeDevice()
                Exit Sub
            End If

            If rf_WriteText(48, strWriteGSQ) = False Then
                MsgBox("IC卡工时券写入失败!", MsgBoxStyle.Critical, "系统提示")
                rf_closeDevice()
                Exit Sub
            End If

            If rf_WriteText(49, strWriteDJQ) = False Then
                MsgBox("IC卡代金券写入失败!", MsgBoxStyle.Critical, "系统提示")
                rf_closeDevice()
                Exit Sub
            End If

            If rf_WriteText(50, strWriteMoney) = False Then
                MsgBox("IC卡储值金额写入失败!", MsgBoxStyle.Critical, "系统提示")
                rf_closeDevice()
                Exit Sub
            End If
        ElseIf PIcType = "M" Then
            If IcDevice_Prepare() = False Then Exit Sub
            rd_beep(10)
            If Not rd_swr4442("PP", 126, 8, strWritePoint, "积分") Then Exit Sub
            If Not rd_swr4442("PP", 134, 8, strWriteGSQ, "工时券") Then Exit Sub
            If Not rd_swr4442("PP", 142, 8, strWriteDJQ, "代金券") Then Exit Sub
            If Not rd_swr4442("PP", 150, 8, strWriteMoney, "储值金额") Then Exit Sub
        ElseIf PIcType = "C" Then
        End If


        MsgBox("套餐发放成功!", MsgBoxStyle.Information, "系统提示")

        BtnWrite.Enabled = False

        TxtDjh.ReadOnly = True
        CmbYwType.Enabled = False
        NumericUpDown1.Enabled = False
        BtnLookPackage.Enabled = False
        TxtConsumeMoney.ReadOnly = True
        BtnPrint.Enabled = True
        btnPrint_dj.Enabled = True
        TxtRemark.ReadOnly = True
        TxtZje.ReadOnly = True
        TxtClf.ReadOnly = True
        TxtGsf.ReadOnly = True
        Txtxsclf.ReadOnly = True
        CmbXllx.Enabled = False
        btnMx.Enabled = False
        btnPackageMx.Enabled = False
        cmbPackage.Enabled = False
        ' For typed-in cards, reading is turned off too, so no second card can be loaded on this
        ' bill.
        If PIcType = "C" Then BtnRead.Enabled = False '# 20130401

        ' The reader is closed here for every card type, including types T and M, which opened
        ' their device through IcDevice_Prepare.
        rf_closeDevice()

    End Sub

    ''' <summary>
    ''' Returns the form to its state before any card is read: an empty grid, cleared fields, and
    ''' only the read button usable.
    ''' </summary>
    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        '重新请求空的套餐明细数据
        strSql = " select Fpackno,Fitemno,Fitemtype,Fitemname,fprice=(case when charindex(fitemtype,'积分')>0 then fcalcrate else fprice end),"
        strSql = strSql & "  Fqty, Fbmoney, Fdiscrate,Fdiscmoney,Famoney,(case when fvalidlimit='F' then '否' else '是' end) as fvalidlimit,"
        strSql = strSql & "  Flimittype,Fvaliddays,(case when fvalidlimit='F' then '' else convert(char(10),flimitdate,120) end) as flimitdate,"
        strSql = strSql & " Fremark,Fcalctype,fxgbz,fminmoney,(case when fmaxmoney=0 then 9999999.99 else fmaxmoney end) as fmaxmoney,fcalcmoney,fsetno "
        strSql = strSql & "  from tb_card_packagesetdetail with(nolock)  where 1=2 "

        dsItem = GetDataset(strSql)
        subBindGrid(DgvTcxs, dsItem.Tables(0))

        ' Clearing the bill number also takes it off any later print. The form's strTckx is reset
        ' here along with the tick column, which is hidden.
        strHyCzDjh = ""
        colSel.Visible = False
        strTckx = "F"
        TxtPzh.Text = ""
        TxtCllx.Text = ""
        NumericUpDown1.Text = ""
        TxtDjh.Text = ""
        TxtDph.Text = ""
        TxtConsumeMoney.Text = ""
        TxtIckh.Text = ""
        TxtKhmc.Text = ""
        TxtLxdh.Text = ""
        TxtLxr.Text = ""
        Txtmobile.Text = ""
        TxtGsf.Text = ""
        TxtClf.Text = ""
        Txtxsclf.Text = ""
        TxtZje.Text = ""
        CmbXllx.Text = ""
        TxtRemark.Text = ""
        Txtyhje.Text = ""
        TxtZhzje.Text = ""
        TxtZje.Text = ""
        txtTotalJf.Text = ""
        txtTotalJf2.Text = ""
        txtAddTotalJf.Text = ""
        TxtJf2.Text = ""
        TxtJf.Text = ""
        TxtJe2.Text = ""
        TxtJe.Text = ""
        TxtGsq2.Text = ""
        TxtGsq.Text = ""
        TxtDjq2.Text = ""
        TxtDjq.Text = ""
        TxtAddJf.Text = ""
        TxtAddDjq.Text = ""
        TxtAddGsq.Text = ""
        TxtAddJe.Text = ""
        TxtClass.Text = ""
        TxtZqje.Text = ""
        Txtyhje.Text = ""
        TxtZhzje.Text = ""
        LblRecordCount.Text = "记录数:"

        TxtIckh.ReadOnly = False
        TxtPzh.ReadOnly = False
        BtnWrite.Enabled = False
        BtnLookPackage.Enabled = False
        ' The later line, TxtDjh.ReadOnly = True, wins, so the document box ends up read-only.
        ' CmbYwType_SelectedIndexChanged is what makes it writable again.
        TxtDjh.ReadOnly = False
        BtnCancel.Enabled = False
        BtnRead.Enabled = True
        TxtDjh.ReadOnly = True
        NumericUpDown1.Enabled = False
        CmbYwType.Enabled = False
        TxtConsumeMoney.ReadOnly = True
        BtnPrint.Enabled = False
        btnPrint_dj.Enabled = False
        TxtRemark.ReadOnly = True
        TxtZje.ReadOnly = True
        TxtClf.ReadOnly = True
        TxtGsf.ReadOnly = True
        Txtxsclf.ReadOnly = True
        CmbXllx.Enabled = False
        TxtFfdj.Text = ""
        ' The issue-bill box is opened for input only when the commit button is shown.
        If BtnCommit.Visible Then TxtFfdj.ReadOnly = False
        btnMx.Enabled = False
        btnPackageMx.Enabled = False
        cmbPackage.Text = Nothing
        cmbPackage.Enabled = False
        ' The package list empties here and is filled again only by SubAddPackage, which runs once
        ' a document or amount is validated.
        cmbPackage.Items.Clear()
        Label9.Text = "消费金额"
        BtnRead.Focus()

    End Sub

End Class
