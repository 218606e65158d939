' Handles the part of the member-card settlement form that deals with discounts, work orders and
' settlement SMS. Choosing a work order copies its header fees and service type onto the form, and
' can also load its labour and parts lines. Editing a discount box, the settlement type or the
' service type reruns GetCardYhl and Caculate_Je2 and/or Caculate_Je1 in a fixed order. PWTSH is
' shared with the lookup and password dialogs: it is cleared before each dialog and read back
' afterwards as that dialog's result. Pstr_Icream and Pstr_Icream_Name pick which external
' integration module is called.
Imports DBUtility.DbHelperSQL

Partial Public Class FrmIcYwjs
    Inherits FormBasePage

    Private Sub BtnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPrint.Click
        Print_fastReport()
    End Sub

    Private Sub btnDxfs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDxfs.Click
        Dxfs()
    End Sub

    ''' <summary>
    ''' Sends the settlement SMS for the current card. It reads the 会员结算 setting from tb_ywcs in the
    ''' gstrSvwName database. If a row exists and its value is not "T", it returns silently. If no
    ''' row exists, it still asks the question, but nothing is sent because the second check needs a
    ''' row. DefaultButton2 makes No the default answer, so pressing Enter does not send.
    ''' </summary>
    Sub Dxfs() '会员系统 短信发送

        Dim ds_jssz As DataSet
        Dim strSqlJssz As String = "select fcsvalue from " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs where fcsmc='会员结算'"

        ds_jssz = GetDataset(strSqlJssz)

        If ds_jssz.Tables(0).Rows.Count > 0 Then
            If Not ds_jssz.Tables(0).Rows(0).Item("fcsvalue").ToString.Trim = "T" Then
                Exit Sub
            End If
        End If


        If MsgBox("是否发送结算短信提醒?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "系统提示") = vbYes Then

            ' An empty SendMessage.sn is taken to mean SMS is not enabled, so the user is told and
            ' nothing is built.
            If SendMessage.SendMessage.sn = "" Then
                MsgBox("未开通短信权限，请和软件供应商联系！", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "系统提示")
                Exit Sub
            End If

            If ds_jssz.Tables(0).Rows.Count > 0 Then
                If ds_jssz.Tables(0).Rows(0).Item("fcsvalue").ToString.Trim = "T" Then

                    ' Builds a one-row table in the shape MessageSend_single takes. Fields with no
                    ' value here (yk, sjk, sxjf, fchoice) are set to empty strings rather than
                    ' left null.
                    Dim dtSend_Dx As New DataTable
                    dtSend_Dx.Columns.Add("fchoice") '选择
                    dtSend_Dx.Columns.Add("khmc") '客户名称
                    dtSend_Dx.Columns.Add("pzh") '凭证号
                    dtSend_Dx.Columns.Add("dph") '代码
                    dtSend_Dx.Columns.Add("lxr") '联系人
                    dtSend_Dx.Columns.Add("lxdh") '联系电话
                    dtSend_Dx.Columns.Add("sjhm") '手机号码
                    dtSend_Dx.Columns.Add("fssjhm") '发送手机号码
                    dtSend_Dx.Columns.Add("rq") '日期
                    dtSend_Dx.Columns.Add("jxs") '经销商
                    dtSend_Dx.Columns.Add("ljxf") '累计消费
                    dtSend_Dx.Columns.Add("csjf") '本次积分
                    dtSend_Dx.Columns.Add("ljjf") '累计积分
                    dtSend_Dx.Columns.Add("yk") '代金券金额
                    dtSend_Dx.Columns.Add("sjk") '实物券
                    dtSend_Dx.Columns.Add("sxjf")
                    dtSend_Dx.Columns.Add("sendtime") '发送时间
                    dtSend_Dx.Columns.Add("cmpno") '公司代码
                    dtSend_Dx.Columns.Add("sendperson") '发送人
                    dtSend_Dx.Columns.Add("dxph") '短信批号
                    dtSend_Dx.Columns.Add("cardno") '卡号

                    dtSend_Dx.Columns.Add("groupCode") '群组编码

                    Dim dr As DataRow = dtSend_Dx.NewRow
                    dr("fchoice") = ""
                    dr("khmc") = TxtXkkhmc.Text
                    dr("pzh") = txtXkpzh.Text
                    dr("dph") = cmbDph.Text
                    dr("lxr") = txtXklxr.Text
                    dr("lxdh") = TxtXklxdh.Text
                    dr("sjhm") = txtxkmobile.Text
                    ' A non-blank fssjhm overrides the target number. Otherwise the contact phone
                    ' TxtXklxdh is used, not the mobile field txtxkmobile.
                    If Not fssjhm.Trim = "" Then
                        dr("fssjhm") = fssjhm.Trim
                    Else
                        dr("fssjhm") = TxtXklxdh.Text
                    End If
                    dr("rq") = Now.Date.ToString
                    dr("jxs") = gPara.gstrSSTNAME
                    dr("ljxf") = Ed_bcyszk.Text
                    dr("csjf") = lnAddPoint
                    dr("ljjf") = lnTotalPoint
                    dr("yk") = ""
                    dr("sjk") = ""
                    dr("sxjf") = ""
                    dr("sendtime") = Now.TimeOfDay
                    dr("cmpno") = gPara.gstrSSTCODE
                    dr("sendperson") = gPara.gstrUserName
                    ' Each send gets a new batch number from F_CreatMaxDjh under the 短信批号 key.
                    dr("dxph") = F_CreatMaxDjh("短信批号")
                    ' The card number is stored with the PIcStart prefix, the same way BindCardNew
                    ' and frmIcTcls receive it.
                    dr("cardno") = PIcStart & TxtXkIckh.Text.Trim
                    dr("groupCode") = gPara.gstrSSTCODE
                    dtSend_Dx.Rows.Add(dr)

                    Dim obj_ConnectStr = ConnectStringSVW
                    Dim obj_SendName = "会员结算"
                    Dim frmSendD As New SendMessage.MessageSend_single(dtSend_Dx, obj_ConnectStr, obj_SendName, gPara.gstrSvwName)
                    frmSendD.ShowDialog()

                Else
                    MsgBox("未开通会员结算环节短信提醒，请和系统管理员联系！", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "系统提示")
                End If
            Else

            End If
        Else

        End If



    End Sub

    ''' <summary>
    ''' Recalculates only when the combo is enabled and not blank, so text set while it is disabled
    ''' causes no recalculation. GetCardYhl runs first, then the card is rebound, then Caculate_Je2
    ''' runs before Caculate_Je1. The service-type handler keeps the same order.
    ''' </summary>
    Private Sub CmbJslx_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbJslx.SelectedIndexChanged

        If CmbJslx.Text <> ("") And CmbJslx.Enabled = True Then
            strJslx = CmbJslx.Text
            GetCardYhl()
            BindCardNew(PIcStart.Trim & TxtXkIckh.Text.ToString.Trim)
            Caculate_Je2()
            Caculate_Je1()
        End If

    End Sub

    ''' <summary>
    ''' The text is normalised before anything else: passed through QuanJiaoConvert, blanks become
    ''' "0.00", and non-numeric input is reset to "0.00". A read-only box is therefore still
    ''' normalised but is not checked against the limit or recalculated.
    ''' </summary>
    Private Sub txtGsyh_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtGsyh.Validating
        txtGsyh.Text = QuanJiaoConvert(txtGsyh.Text).ToString.Trim
        If txtGsyh.Text.Trim = "" Then txtGsyh.Text = "0.00"

        If Not IsNumeric(txtGsyh.Text.Trim) Then
            MsgBox("输入格式错误!", MsgBoxStyle.Exclamation, "系统提示")
            txtGsyh.Text = "0.00"
            txtGsyh.Focus()
        End If

        If txtGsyh.ReadOnly = True Then Exit Sub
        ' The labour discount may not exceed labour due minus the labour-coupon deduction. For
        ' example, tx_gshj 500.00 and txt_cardGsqDk 100.00 allow at most 400.00. Entering 450
        ' resets the box to 0.00 and skips recalculation.
        If CDbl(txtGsyh.Text.Trim) > (CDbl(tx_gshj.Text.Trim) - CDbl(txt_cardGsqDk.Text.Trim)) Then
            MsgBox("工时其他优惠不能 > 应收工时费 - 工时券抵扣", MsgBoxStyle.Exclamation, "系统提示")
            txtGsyh.Text = "0.00"
            txtGsyh.Focus()
            Exit Sub
        End If

        Caculate_Je1()
    End Sub

    ''' <summary>
    ''' Same steps as the labour discount, but the cap is the full material amount tx_xlclhj with no
    ''' coupon deduction. With 300.00 due, 300 is accepted and 300.01 is reset to 0.00.
    ''' </summary>
    Private Sub txtclyh_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtclyh.Validating
        txtclyh.Text = QuanJiaoConvert(txtclyh.Text).ToString.Trim
        If txtclyh.Text.Trim = "" Then txtclyh.Text = "0.00"

        If Not IsNumeric(txtclyh.Text.Trim) Then
            MsgBox("输入格式错误!", MsgBoxStyle.Exclamation, "系统提示")
            txtclyh.Text = "0.00"
            txtclyh.Focus()
        End If
        If txtclyh.ReadOnly = True Then Exit Sub
        If CDbl(txtclyh.Text.Trim) > CDbl(tx_xlclhj.Text.Trim) Then
            MsgBox("材料其他优惠不能大于应收材料费!", MsgBoxStyle.Exclamation, "系统提示")
            txtclyh.Text = "0.00"
            txtclyh.Focus()
            Exit Sub
        End If
        Caculate_Je1()
    End Sub

    ''' <summary>
    ''' Only digits, '.' and backspace (ChrW(8)) get through. Repeated dots and pasted text are not
    ''' blocked here, so the Validating handler's IsNumeric check is still needed. Char.IsNumber
    ''' also accepts non-ASCII digits.
    ''' </summary>
    Private Sub txtGsyh_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGsyh.KeyPress
        If Not (Char.IsNumber(e.KeyChar) Or (e.KeyChar = ".") Or e.KeyChar = ChrW(8)) Then e.Handled = True
    End Sub

    Private Sub txtclyh_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtclyh.KeyPress
        If Not (Char.IsNumber(e.KeyChar) Or (e.KeyChar = ".") Or e.KeyChar = ChrW(8)) Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Pulls service types from the configured integration, chosen by Pstr_Icream_Name. A blank or
    ''' "F" Pstr_Icream means no integration is enabled. An unknown name does nothing.
    ''' </summary>
    Private Sub cmdXllx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdXllx.Click
        Dim blnValue As Boolean
        Dim strCurrentText As String

        If Pstr_Icream = "" Or Pstr_Icream = "F" Then
            MessageBox.Show("未启用系统对接！", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If Pstr_Icream_Name = "ICREAM" Then
            blnValue = MiteFen.MiteFen.AddWxlx()
            If blnValue = True Then
                MessageBox.Show("获取成功！", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' The current text is saved before GetXllx reloads the list and is put back
                ' afterwards, so the user's selection is kept through the reload.
                strCurrentText = cmbxllx.Text.Trim
                GetXllx()
                cmbxllx.Text = strCurrentText
            Else
                MessageBox.Show("获取失败！", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        ElseIf Pstr_Icream_Name = "上海通用" Then
            blnValue = VALRABEX.GMCls.AddWxlx()
            If blnValue = True Then
                MessageBox.Show("获取成功！", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
                strCurrentText = cmbxllx.Text.Trim
                GetXllx()
                cmbxllx.Text = strCurrentText
            Else
                MessageBox.Show("获取失败！", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        ElseIf Pstr_Icream_Name = "一汽大众" Then

            blnValue = BRADETO.BRADETOCls.AddWxlx()
            If blnValue = True Then
                MessageBox.Show("获取成功！", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
                strCurrentText = cmbxllx.Text.Trim
                GetXllx()
                cmbxllx.Text = strCurrentText
            Else
                MessageBox.Show("获取失败！", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

        ElseIf Pstr_Icream_Name = "Crs" Then


            blnValue = Crs.CrsCls.AddWxlx()
            If blnValue = True Then
                MessageBox.Show("获取成功！", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
                strCurrentText = cmbxllx.Text.Trim
                GetXllx()
                cmbxllx.Text = strCurrentText
            Else
                MessageBox.Show("获取失败！", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

        ElseIf Pstr_Icream_Name = "Icream + Crs" Then
            ' In combined mode the user picks the module in frmSelPort. If the choice is neither
            ' "Icream" nor "Crs", no module is called and no message is shown.
            Dim frm As New frmSelPort
            frm.ShowDialog()
            frm.Dispose()
            strPortName = frm.strPortName
            If strPortName = "Icream" Then

                blnValue = MiteFen.MiteFen.AddWxlx()
                If blnValue = True Then
                    MessageBox.Show("获取成功！", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    strCurrentText = cmbxllx.Text.Trim
                    GetXllx()
                    cmbxllx.Text = strCurrentText
                Else
                    MessageBox.Show("获取失败！", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            ElseIf strPortName = "Crs" Then

                blnValue = Crs.CrsCls.AddWxlx()
                If blnValue = True Then
                    MessageBox.Show("获取成功！", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    strCurrentText = cmbxllx.Text.Trim
                    GetXllx()
                    cmbxllx.Text = strCurrentText
                Else
                    MessageBox.Show("获取失败！", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Looks up a work order through the integration's dialog, refuses orders already settled, then
    ''' fills the form from the chosen order. dtXlgw and dtWxpj are cleared first, so a new order
    ''' never shows the previous order's detail lines.
    ''' </summary>
    Private Sub btnWts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWts.Click
        ' PWTSH is cleared so that, unless something sets it during a lookup dialog, txtWtsh ends
        ' up blank below and the method stops with dtWts cleared.
        PWTSH = ""

        Dim dtWtsMX As DataTable = Nothing
        dtXlgw = Nothing
        dtWxpj = Nothing

        If Pstr_Icream = "T" And Pstr_Icream_Name = "ICREAM" Then


            Dim frm As New frmLookWts_Icream(txtXkDph.Text.Trim, txtWtsh.Text.Trim)
            frm.ShowDialog()
            frm.Dispose()
            If frm.dtWts_Sel Is Nothing Then
            Else
                dtWtsMX = frm.dtWts_Sel.Copy
            End If

        ElseIf Pstr_Icream = "T" And Pstr_Icream_Name = "上海通用" Then


            Dim frm As New frmLookWts_GM(txtXkDph.Text.Trim, txtWtsh.Text.Trim)
            frm.ShowDialog()
            frm.Dispose()
            If frm.dtWts_Sel Is Nothing Then
            Else
                dtWtsMX = frm.dtWts_Sel.Copy
            End If

        ElseIf Pstr_Icream = "T" And Pstr_Icream_Name = "一汽大众" Then

            Dim frm As New frmLookWts_BRADETO(txtXkDph.Text.Trim, txtWtsh.Text.Trim)
            frm.ShowDialog()
            frm.Dispose()
            If frm.dtWts_Sel Is Nothing Then
            Else
                dtWtsMX = frm.dtWts_Sel.Copy
            End If

        ElseIf Pstr_Icream = "T" And Pstr_Icream_Name = "Crs" Then


            ' The Crs lookup is keyed on txtXkpzh. The other lookups use txtXkDph; all of them
            ' also pass txtWtsh.
            Dim frm As New frmLookWts_Crs(txtXkpzh.Text.Trim, txtWtsh.Text.Trim)
            frm.ShowDialog()
            frm.Dispose()
            If frm.dtWts_Sel Is Nothing Then
            Else
                dtWtsMX = frm.dtWts_Sel.Copy
            End If

        ElseIf Pstr_Icream = "T" And Pstr_Icream_Name = "Icream + Crs" Then


            Dim frms As New frmSelPort
            frms.ShowDialog()
            frms.Dispose()
            strPortName = frms.strPortName
            If strPortName = "Icream" Then

                Dim frm As New frmLookWts_Icream(txtXkDph.Text.Trim, txtWtsh.Text.Trim)
                frm.ShowDialog()
                frm.Dispose()
                If frm.dtWts_Sel Is Nothing Then
                Else
                    dtWtsMX = frm.dtWts_Sel.Copy
                End If
            ElseIf strPortName = "Crs" Then


                Dim frm As New frmLookWts_Crs(txtXkpzh.Text.Trim, txtWtsh.Text.Trim)
                frm.ShowDialog()
                frm.Dispose()
                If frm.dtWts_Sel Is Nothing Then
                Else
                    dtWtsMX = frm.dtWts_Sel.Copy
                End If
            End If
        End If


        txtWtsh.Text = PWTSH.ToString.Trim
        If txtWtsh.Text.Trim = "" Then
            txtWtsh.Focus()
            dtWts = Nothing
            Exit Sub
        End If

        Dim fjsdjh As String = ""
        ' First finds the settlement number of the order's unsettled (ffjsbz<>'T') record in the
        ' gstrSvwName database. Single quotes are doubled before being inserted into the SQL.
        Dim strsql As String = "select fjsdjh from " & gPara.gstrSvwName.Trim & ".dbo.tb_jswts with(nolock) where ffjsbz<>'T' and fwtsh='" & txtWtsh.Text.Trim.Replace("'", "''") & "' "
        Dim ds As DataSet = Query(strsql)
        If ds.Tables(0).Rows.Count > 0 Then
            fjsdjh = ds.Tables(0).Rows(0).Item("fjsdjh").ToString.Trim
        End If

        ' The order counts as settled if tb_card_operate has a 维修保养 operation for this company
        ' whose fdjh matches either that settlement number or the order number. When no settlement
        ' number was found, fdjh='' is excluded by fdjh<>'', so only the order number can match.
        strsql = "select fdjh from tb_card_operate with(nolock) where fopertype='维修保养' and fdjh<>'' and  (fdjh='" & fjsdjh.Replace("'", "''") & "' or fdjh='" & txtWtsh.Text.Trim.Replace("'", "''") & "') and fcmpno='" & gPara.gstrSSTCODE.Trim & "' "
        Dim dta As DataTable = Query(strsql).Tables(0)
        If dta.Rows.Count > 0 Then
            MsgBox("委托工单【" & txtWtsh.Text.Trim & "】已做过结算!", MsgBoxStyle.Exclamation, "系统提示")
            txtWtsh.Text = ""
            Exit Sub
        End If

        dtWts = dtWtsMX.Copy

        Dim strjsdjh As String = ""
        ' With PIcCarMemberJsmx "T", the labour and parts lines are loaded from the integration.
        ' The select-all boxes are ticked before binding. One module is queried by order number
        ' plus settlement number; the other by settlement number only.
        If PIcCarMemberJsmx = "T" Then
            If Pstr_Icream = "T" And Pstr_Icream_Name = "ICREAM" Then
                If dtWtsMX.Rows.Count > 0 Then
                    strjsdjh = IIf(dtWtsMX.Rows(0).Item("fjsdjh") Is Nothing, "", dtWtsMX.Rows(0).Item("fjsdjh").ToString)
                End If
                chkSelAll_Wxpj.Checked = True
                chkSelAll_Xlgw.Checked = True
                dtXlgw = MiteFen.MiteFen.GetXlgw(txtWtsh.Text.Trim, strjsdjh)
                dtWxpj = MiteFen.MiteFen.GetXlpj(txtWtsh.Text.Trim, strjsdjh)


                dgvXlgw.DataSource = dtXlgw
                dgvWxpj.DataSource = dtWxpj

                ' The totals of fzqgsf and fjehj are shown in the tab captions with "###0.00". For
                ' example, 1234.5 becomes 维修项目(参与折扣:1234.50).
                Dms_Cy_Wxgsf = GetColumnSumByDataTable(dtXlgw, "fzqgsf", 2, "1=1")
                Dms_Cy_Wxclf = GetColumnSumByDataTable(dtWxpj, "fjehj", 2, "1=1")

                tpWxxm.Text = "维修项目(参与折扣:" + Format(Dms_Cy_Wxgsf, "###0.00") + ")"
                tpWxpj.Text = "维修配件(参与折扣:" + Format(Dms_Cy_Wxclf, "###0.00") + ")"

            ElseIf Pstr_Icream = "T" And Pstr_Icream_Name = "上海通用" Then

                If dtWtsMX.Rows.Count > 0 Then
                    strjsdjh = IIf(dtWtsMX.Rows(0).Item("fjsdjh") Is Nothing, "", dtWtsMX.Rows(0).Item("fjsdjh").ToString)
                End If
                chkSelAll_Wxpj.Checked = True
                chkSelAll_Xlgw.Checked = True
                dtXlgw = VALRABEX.GMCls.GetXlgw(strjsdjh)
                dtWxpj = VALRABEX.GMCls.GetXlpj(strjsdjh)


                dgvXlgw.DataSource = dtXlgw
                dgvWxpj.DataSource = dtWxpj

                Dms_Cy_Wxgsf = GetColumnSumByDataTable(dtXlgw, "fzqgsf", 2, "1=1")
                Dms_Cy_Wxclf = GetColumnSumByDataTable(dtWxpj, "fjehj", 2, "1=1")

                tpWxxm.Text = "维修项目(参与折扣:" + Format(Dms_Cy_Wxgsf, "###0.00") + ")"
                tpWxpj.Text = "维修配件(参与折扣:" + Format(Dms_Cy_Wxclf, "###0.00") + ")"

            End If
        End If
        If Not dtWts Is Nothing Then
            If dtWts.Rows.Count > 0 Then
                ' A blank fgsf or fwxflje shows as "0.00", so the later CDbl checks in the
                ' discount validators do not fail on an empty string.
                tx_gshj.Text = IIf(dtWts.Rows(0).Item("fgsf").ToString = "", "0.00", dtWts.Rows(0).Item("fgsf").ToString)
                tx_xlclhj.Text = IIf(dtWts.Rows(0).Item("fwxflje").ToString = "", "0.00", dtWts.Rows(0).Item("fwxflje").ToString)
                strMyXllx = dtWts.Rows(0).Item("fxllx").ToString.Trim
                cmbxllx.Text = dtWts.Rows(0).Item("fxllx").ToString.Trim

                ' The service-type combo is only enabled here when the order has no type of its
                ' own, letting the user choose one. Locking txtWtsh afterwards keeps the chosen
                ' order from being retyped.
                If cmbxllx.Text.Trim = "" Then
                    cmbxllx.Enabled = True
                End If
                txtWtsh.ReadOnly = True
                txtDmsPZH.Text = dtWts.Rows(0).Item("fpzh").ToString
            End If
        End If

    End Sub

    ''' <summary>
    ''' strMyXllx follows the combo even when the combo is disabled, for example after btnWts sets
    ''' it. The recalculation runs only when the combo is enabled and not blank.
    ''' </summary>
    Private Sub cmbxllx_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbxllx.SelectedIndexChanged
        strMyXllx = cmbxllx.Text.Trim
        If cmbxllx.Enabled = False Then Exit Sub
        If strMyXllx.Trim = "" Then
            Exit Sub
        End If

        GetCardYhl()
        Caculate_Je2()
        Caculate_Je1()
    End Sub

    ''' <summary>
    ''' Opens the card's transaction history. It needs a card number and passes it with the PIcStart
    ''' prefix.
    ''' </summary>
    Private Sub btnKnls_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKnls.Click
        If TxtXkIckh.Text.Trim = "" Then Exit Sub
        Dim frm As New frmIcTcls(PIcStart.Trim & TxtXkIckh.Text.ToString.Trim)
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' The labour discount-rate box is unlocked only while settlement is possible (BtnJS enabled)
    ''' and only if the password dialog leaves PWTSH as "GSZK". Any other result, including
    ''' cancelling, makes the box read-only again.
    ''' </summary>
    Private Sub lblGsyhl_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblGsyhl.DoubleClick
        If BtnJS.Enabled = False Then
            Exit Sub
        End If
        PWTSH = ""
        Dim frm As New frmInpwd()
        frm.ShowDialog()
        frm.Dispose()
        If PWTSH = "GSZK" Then
            txtGsyhl.ReadOnly = False
        Else
            txtGsyhl.ReadOnly = True
        End If
    End Sub

    ''' <summary>
    ''' The read-only check comes first here, unlike the other discount boxes, so a locked rate box
    ''' is neither changed nor recalculated. There is no upper limit; only a blank or non-numeric
    ''' value is reset to "0.00" before Caculate_Je1 runs.
    ''' </summary>
    Private Sub txtGsyhl_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtGsyhl.Validating
        If txtGsyhl.ReadOnly = True Then Exit Sub

        txtGsyhl.Text = QuanJiaoConvert(txtGsyhl.Text).ToString.Trim

        If txtGsyhl.Text.Trim = "" Then txtGsyhl.Text = "0.00"

        If Not IsNumeric(txtGsyhl.Text.Trim) Then
            MsgBox("输入格式错误!", MsgBoxStyle.Exclamation, "系统提示")
            txtGsyhl.Text = "0.00"
            txtGsyhl.Focus()
        End If
        Caculate_Je1()
    End Sub


End Class
