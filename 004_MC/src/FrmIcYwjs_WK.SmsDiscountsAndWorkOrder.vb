' Handles the side actions of a card settlement screen: printing, an optional settlement SMS,
' discount and repair-type changes, validation of the extra discount boxes, loading a work order
' from a connected external system, and a password-gated edit of the labour discount rate. Most
' handlers end by calling GetCardYhl, Caculate_Je2 and/or Caculate_Je1, which recompute the
' amounts from the form's current values. Choosing a work order fills the form-level dtWts,
' dtXlgw, dtWxpj, Dms_Cy_Wxgsf and Dms_Cy_Wxclf. PWTSH is shared with dialogs: it is cleared
' before a dialog opens and read after it closes.
Imports System.Data.SqlClient
Imports SendMessage
Imports DBUtility


Partial Public Class FrmIcYwjs_WK
    Inherits MC.FormBasePage

    ''' <summary>
    ''' Printing is handed entirely to Print_fastReport; no state is checked first.
    ''' </summary>
    Private Sub BtnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPrint.Click
        Call Print_fastReport()
    End Sub
#Region "短信发送"
    Private Sub btnDxfs_Click(sender As System.Object, e As System.EventArgs) Handles btnDxfs.Click
        Call Dxfs()
    End Sub
    ''' <summary>
    ''' Gates run in a fixed order: the 会员结算 parameter, then the user's confirmation, then the SMS
    ''' licence, and only then is the message row built.
    ''' </summary>
    Sub Dxfs()
        Dim rowDxmb As DataRow
        Dim dsDxms As DataSet
        Dim dssupplier As DataTable
        Dim strConnect As Object
        Dim strSQL As String
        ' Reads the 会员结算 switch from tb_ywcs in the database named by gPara.gstrSvwName.
        strSQL = "select fcsvalue from " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs where fcsmc='会员结算'"
        dsDxms = GetDataset(strSQL)
        If dsDxms.Tables(0).Rows.Count > 0 Then
            ' If the row exists but holds anything other than "T" (for example "F" or blank), the
            ' method leaves silently, before the user is asked anything.
            If dsDxms.Tables(0).Rows(0)("fcsvalue").ToString.Trim <> "T" Then Exit Sub
        End If
        ' DefaultButton2 makes No the default, so pressing Enter does not send.
        If MsgBox("是否发送结算短信提醒?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "系统提示") <> vbYes Then Exit Sub
        ' An empty SendMessage.sn is taken to mean the SMS service is not enabled.
        If SendMessage.SendMessage.sn = "" Then
            MsgBox("未开通短信权限，请和软件供应商联系！", MsgBoxStyle.Exclamation, "系统提示")
            Exit Sub
        End If

        If dsDxms.Tables(0).Rows.Count > 0 Then
            If dsDxms.Tables(0).Rows(0)("fcsvalue").ToString.Trim = "T" Then
            Else
                MsgBox("未开通会员结算环节短信提醒，请和系统管理员联系！", MsgBoxStyle.Exclamation, "系统提示")
                Exit Sub
            End If
        Else
            ' With no 会员结算 row at all, the method exits without any message.
            Exit Sub
        End If


        ' Builds a one-row table holding this settlement's customer, card and points details. The
        ' table goes to MessageSend_single, which receives it as untyped text columns.
        dssupplier = New DataTable


        dssupplier.Columns.Add("fchoice")
        dssupplier.Columns.Add("khmc")
        dssupplier.Columns.Add("pzh")
        dssupplier.Columns.Add("dph")
        dssupplier.Columns.Add("lxr")
        dssupplier.Columns.Add("lxdh")
        dssupplier.Columns.Add("sjhm")
        dssupplier.Columns.Add("fssjhm")
        dssupplier.Columns.Add("rq")
        dssupplier.Columns.Add("jxs")
        dssupplier.Columns.Add("ljxf")
        dssupplier.Columns.Add("csjf")
        dssupplier.Columns.Add("ljjf")
        dssupplier.Columns.Add("yk")
        dssupplier.Columns.Add("sjk")
        dssupplier.Columns.Add("sxjf")
        dssupplier.Columns.Add("sendtime")
        dssupplier.Columns.Add("cmpno")
        dssupplier.Columns.Add("sendperson")
        dssupplier.Columns.Add("dxph")
        dssupplier.Columns.Add("cardno")
        dssupplier.Columns.Add("groupCode")

        rowDxmb = dssupplier.NewRow()
        rowDxmb("fchoice") = ""
        rowDxmb("khmc") = TxtXkkhmc.Text
        rowDxmb("pzh") = txtXkpzh.Text
        rowDxmb("dph") = cmbDph.Text
        rowDxmb("lxr") = txtXklxr.Text
        rowDxmb("lxdh") = TxtXklxdh.Text
        rowDxmb("sjhm") = txtxkmobile.Text
        ' The form field fssjhm overrides the send-to number when it is non-blank. Otherwise the
        ' contact phone TxtXklxdh is used, not the mobile box. For example, fssjhm "  " with
        ' TxtXklxdh "13800000000" sends to 13800000000.
        If fssjhm.Trim <> "" Then
            rowDxmb("fssjhm") = fssjhm.Trim
        Else
            rowDxmb("fssjhm") = TxtXklxdh.Text
        End If
        ' Date.ToString keeps a midnight time part and formats by the current culture, so rq is
        ' text such as a date followed by 0:00:00.
        rowDxmb("rq") = Now.Date.ToString
        rowDxmb("jxs") = gPara.gstrSSTNAME
        rowDxmb("ljxf") = Ed_bcyszk.Text
        rowDxmb("csjf") = lnAddPoint
        rowDxmb("ljjf") = lnTotalPoint  '消费后积分
        rowDxmb("yk") = ""
        rowDxmb("sjk") = ""
        rowDxmb("sxjf") = "" '寿险积分
        ' TimeOfDay is a TimeSpan, stored in the untyped column in its text form, such as
        ' 14:05:09.1234567.
        rowDxmb("sendtime") = Now.TimeOfDay
        rowDxmb("cmpno") = gPara.gstrSSTCODE
        rowDxmb("sendperson") = gPara.gstrUserName
        ' A batch number is requested from F_CreatMaxDjh under the key 短信批号 each time this runs,
        ' including when the user later cancels the send dialog.
        rowDxmb("dxph") = F_CreatMaxDjh("短信批号")
        ' The stored card number is the PIcStart prefix joined to the trimmed card box, the same
        ' form passed to BindCardNew and frmIcTcls.
        rowDxmb("cardno") = PIcStart & TxtXkIckh.Text.Trim
        rowDxmb("groupCode") = gPara.gstrSSTCODE
        dssupplier.Rows.Add(rowDxmb)
        strConnect = ConnectStringSVW
        Dim clname As Object = "会员结算"

        ' Passes the table, the connection string, the 会员结算 stage name and the database name. The
        ' form is shown modally, so Dxfs returns only after it closes.
        Dim frm = New MessageSend_single(dssupplier, strConnect, clname, gPara.gstrSvwName)
        frm.ShowDialog()
    End Sub

#End Region



    ''' <summary>
    ''' Recomputes only when the box has text and is enabled, so changes made while it is disabled
    ''' are ignored. strJslx is set first, then card rates are read, the card is rebound, and
    ''' Caculate_Je2 runs before Caculate_Je1.
    ''' </summary>
    Private Sub CmbJslx_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbJslx.SelectedIndexChanged
        If CmbJslx.Text <> "" And CmbJslx.Enabled = True Then
            strJslx = CmbJslx.Text
            Call GetCardYhl()
            BindCardNew(PIcStart.Trim + TxtXkIckh.Text.ToString.Trim)
            Call Caculate_Je2()
            Caculate_Je1()
        End If
    End Sub
    ''' <summary>
    ''' Normalises the labour discount: full-width characters are converted, blank becomes 0.00 and
    ''' non-numeric input is reset to 0.00. When the box is read-only, no limit check or
    ''' recalculation follows.
    ''' </summary>
    Private Sub txtGsyh_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtGsyh.Validating
        txtGsyh.Text = QuanJiaoConvert(txtGsyh.Text).ToString.Trim
        If txtGsyh.Text.Trim = "" Then
            txtGsyh.Text = "0.00"
        End If
        If IsNumeric(txtGsyh.Text.Trim) = False Then
            MsgBox("输入格式错误!", MsgBoxStyle.Exclamation, "系统提示")
            txtGsyh.Text = "0.00"
            txtGsyh.Focus()
        End If
        If txtGsyh.ReadOnly = True Then
        Else
            ' The cap is the labour total minus the labour voucher deduction. With tx_gshj 300 and
            ' txt_cardGsqDk 50, input 260 is rejected and reset to 0.00, while 250 passes and
            ' triggers Caculate_Je1.
            If CDbl(txtGsyh.Text.Trim) > CDbl(tx_gshj.Text.Trim) - CDbl(txt_cardGsqDk.Text.Trim) Then
                MsgBox("工时其他优惠不能 > 应收工时费 - 工时券抵扣", MsgBoxStyle.Exclamation, "系统提示")
                txtGsyh.Text = "0.00"
                txtGsyh.Focus()
            Else
                Call Caculate_Je1()
            End If
        End If

    End Sub
    ''' <summary>
    ''' Same normalisation as the labour box, but the material discount is capped by the material
    ''' total alone. With tx_xlclhj 180, input 200 is reset to 0.00.
    ''' </summary>
    Private Sub txtclyh_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtclyh.Validating
        txtclyh.Text = QuanJiaoConvert(txtclyh.Text).ToString.Trim
        If txtclyh.Text.Trim = "" Then
            txtclyh.Text = "0.00"
        End If
        If IsNumeric(txtclyh.Text.Trim) = False Then
            MsgBox("输入格式错误!", MsgBoxStyle.Exclamation, "系统提示")
            txtclyh.Text = "0.00"
            txtclyh.Focus()
        End If
        If txtclyh.ReadOnly = True Then
        Else
            If CDbl(txtclyh.Text.Trim) > CDbl(tx_xlclhj.Text.Trim) Then
                MsgBox("材料其他优惠不能大于应收材料费!", MsgBoxStyle.Exclamation, "系统提示")
                txtclyh.Text = "0.00"
                txtclyh.Focus()
            Else
                Caculate_Je1()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Lets only digits, '.' and backspace (Chr(8)) reach the box. Several dots still get through
    ''' and are caught by the IsNumeric check in Validating. Char.IsNumber also passes full-width
    ''' digits, which Validating converts through QuanJiaoConvert.
    ''' </summary>
    Private Sub txtGsyh_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGsyh.KeyPress
        If Char.IsNumber(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = Chr(8) Then

        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same key filter as the labour discount box.
    ''' </summary>
    Private Sub txtclyh_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtclyh.KeyPress
        If Char.IsNumber(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = Chr(8) Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Pulls the repair-type list from the external system named by Pstr_Icream_Name. It does
    ''' nothing unless Pstr_Icream is set and not "F". A name matching no Case is ignored without
    ''' any message.
    ''' </summary>
    Private Sub cmdXllx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdXllx.Click

        If Pstr_Icream = "" Or Pstr_Icream = "F" Then MessageBox.Show("未启用系统对接！", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Warning) : Exit Sub

        Select Case Pstr_Icream_Name
            Case "ICREAM"
                If MiteFen.MiteFen.AddWxlx() = True Then
                    MessageBox.Show("获取成功！", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' The current selection is saved and put back after GetXllx reloads the list,
                    ' so a refresh does not clear the user's choice.
                    Dim strxllx As String = cmbxllx.Text.Trim
                    Call GetXllx()
                    cmbxllx.Text = strxllx
                Else
                    MessageBox.Show("获取失败！", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
            Case "上海通用"
                If VALRABEX.GMCls.AddWxlx = True Then
                    MessageBox.Show("获取成功！", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Dim strxllx As String = cmbxllx.Text.Trim
                    Call GetXllx()
                    cmbxllx.Text = strxllx
                Else
                    MessageBox.Show("获取失败！", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
            Case "一汽大众"
                If BRADETO.BRADETOCls.AddWxlx = True Then
                    MessageBox.Show("获取成功！", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Dim strxllx As String = cmbxllx.Text.Trim
                    Call GetXllx()
                    cmbxllx.Text = strxllx
                Else
                    MessageBox.Show("获取失败！", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If

            Case "Crs"
                If Crs.CrsCls.AddWxlx = True Then
                    MessageBox.Show("获取成功！", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Dim strxllx As String = cmbxllx.Text.Trim
                    Call GetXllx()
                    cmbxllx.Text = strxllx
                Else
                    MessageBox.Show("获取失败！", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If

            ' In combined mode the user picks a port in frmSelPort. A result other than "Icream"
            ' or "Crs" does nothing.
            Case "Icream + Crs"
                Dim strxllx As String
                Dim frmSelPort As New frmSelPort
                frmSelPort.ShowDialog()
                frmSelPort.Dispose()
                strPortName = frmSelPort.strPortName

                Select Case strPortName
                    Case "Icream"

                        If MiteFen.MiteFen.AddWxlx = True Then
                            MessageBox.Show("获取成功！", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            strxllx = cmbxllx.Text.Trim
                            Call GetXllx()
                            cmbxllx.Text = strxllx
                        Else
                            MessageBox.Show("获取失败！", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Exit Sub
                        End If

                    Case "Crs"

                        If Crs.CrsCls.AddWxlx = True Then
                            MessageBox.Show("获取成功！", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            strxllx = cmbxllx.Text.Trim
                            Call GetXllx()
                            cmbxllx.Text = strxllx
                        Else
                            MessageBox.Show("获取失败！", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Exit Sub
                        End If

                End Select


        End Select

    End Sub

    ''' <summary>
    ''' Lets the user pick a work order from the connected system. It loads repair items and parts
    ''' when configured, refuses orders already settled on a card, and copies the order's labour,
    ''' material and repair type into the form.
    ''' </summary>
    Private Sub btnWts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWts.Click
        Dim dtWts_Sel As DataTable
        ' Each lookup dialog reports the chosen order number through PWTSH. Clearing it first
        ' makes a cancelled dialog leave it empty, and the empty case is then handled by the check
        ' after the dialogs.
        PWTSH = ""


        ' Clears the previous selection's tables so a cancelled lookup does not leave stale rows.
        dtWts_Sel = Nothing
        dtXlgw = Nothing
        dtWxpj = Nothing


        If Pstr_Icream = "T" And Pstr_Icream_Name = "ICREAM" Then

            Dim frmLookWts_Icream As New frmLookWts_Icream(cmbDph.Text.Trim, txtWtsh.Text.Trim)
            frmLookWts_Icream.ShowDialog()
            frmLookWts_Icream.Dispose()
            If frmLookWts_Icream.dtWts_Sel IsNot Nothing Then dtWts_Sel = frmLookWts_Icream.dtWts_Sel.Copy

        ElseIf Pstr_Icream = "T" And Pstr_Icream_Name = "上海通用" Then

            Dim frmLookWts_GM As New frmLookWts_GM(cmbDph.Text.Trim, txtWtsh.Text.Trim)
            frmLookWts_GM.ShowDialog()
            frmLookWts_GM.Dispose()
            If frmLookWts_GM.dtWts_Sel IsNot Nothing Then dtWts_Sel = frmLookWts_GM.dtWts_Sel.Copy

        ElseIf Pstr_Icream = "T" And Pstr_Icream_Name = "一汽大众" Then
            Dim frmLookWts_BRADETO As New frmLookWts_BRADETO(cmbDph.Text.Trim, txtWtsh.Text.Trim)
            frmLookWts_BRADETO.ShowDialog()
            frmLookWts_BRADETO.Dispose()
            If frmLookWts_BRADETO.dtWts_Sel IsNot Nothing Then dtWts_Sel = frmLookWts_BRADETO.dtWts_Sel.Copy

        ElseIf Pstr_Icream = "T" And Pstr_Icream_Name = "Crs" Then

            ' The Crs lookup is keyed by the plate box txtXkpzh, while the other systems use
            ' cmbDph.
            Dim frmLookWts_Crs As New frmLookWts_Crs(txtXkpzh.Text.Trim, txtWtsh.Text.Trim)
            frmLookWts_Crs.ShowDialog()
            frmLookWts_Crs.Dispose()
            If frmLookWts_Crs.dtWts_Sel IsNot Nothing Then dtWts_Sel = frmLookWts_Crs.dtWts_Sel.Copy

        ElseIf Pstr_Icream = "T" And Pstr_Icream_Name = "Icream + Crs" Then


            Dim frmSelPort As New frmSelPort
            frmSelPort.ShowDialog()
            frmSelPort.Dispose()
            strPortName = frmSelPort.strPortName

            If strPortName = "Icream" Then
                Dim frmLookWts_Icream As New frmLookWts_Icream(cmbDph.Text.Trim, txtWtsh.Text.Trim)
                frmLookWts_Icream.ShowDialog()
                frmLookWts_Icream.Dispose()
                If frmLookWts_Icream.dtWts_Sel IsNot Nothing Then dtWts_Sel = frmLookWts_Icream.dtWts_Sel.Copy

            ElseIf strPortName = "Crs" Then

                Dim frmLookWts_Crs As New frmLookWts_Crs(txtXkpzh.Text.Trim, txtWtsh.Text.Trim)
                frmLookWts_Crs.ShowDialog()
                frmLookWts_Crs.Dispose()
                If frmLookWts_Crs.dtWts_Sel IsNot Nothing Then dtWts_Sel = frmLookWts_Crs.dtWts_Sel.Copy
            End If

        End If
        txtWtsh.Text = PWTSH.ToString.Trim
        ' An empty order number ends here with dtWts cleared and focus returned to the box.
        If txtWtsh.Text.Trim = "" Then txtWtsh.Focus() : dtWts = Nothing : Exit Sub
        Dim strfjsdjh As String = ""
        '维修项目和配件 begin
        If PIcCarMemberJsmx = "T" Then
            If Pstr_Icream = "T" And Pstr_Icream_Name = "ICREAM" Then
                If dtWts_Sel.Rows.Count > 0 Then

                    ' Takes fjsdjh from the first selected row. A DBNull value turns into ""
                    ' through ToString.
                    strfjsdjh = IIf(dtWts_Sel.Rows(0)("fjsdjh") Is Nothing, "", dtWts_Sel.Rows(0)("fjsdjh").ToString)

                End If

                ' Every item and part starts selected.
                chkSelAll_Wxpj.Checked = True

                chkSelAll_Xlgw.Checked = True

                dtXlgw = MiteFen.MiteFen.GetXlgw(txtWtsh.Text.Trim, strfjsdjh)

                dtWxpj = MiteFen.MiteFen.GetXlpj(txtWtsh.Text.Trim, strfjsdjh)

                dgvXlgw.DataSource = dtXlgw
                dgvWxpj.DataSource = dtWxpj


                ' Sums fzqgsf and fjehj over the loaded rows with filter "1=1", which matches
                ' every row. The totals are shown on the tab captions, so 1234.5 displays as
                ' 1234.50.
                Dms_Cy_Wxgsf = GetColumnSumByDataTable(dtXlgw, "fzqgsf", 2, "1=1")

                Dms_Cy_Wxclf = GetColumnSumByDataTable(dtWxpj, "fjehj", 2, "1=1")

                tpWxxm.Text = "维修项目(参与折扣:" & Format(Dms_Cy_Wxgsf, "###0.00") & ")"
                tpWxpj.Text = "维修配件(参与折扣:" & Format(Dms_Cy_Wxclf, "###0.00") & ")"


            ElseIf Pstr_Icream = "T" And Pstr_Icream_Name = "上海通用" Then


                If dtWts_Sel.Rows.Count > 0 Then

                    strfjsdjh = IIf(dtWts_Sel.Rows(0)("fjsdjh") Is Nothing, "", dtWts_Sel.Rows(0)("fjsdjh").ToString)

                End If

                chkSelAll_Wxpj.Checked = True

                chkSelAll_Xlgw.Checked = True

                ' The 上海通用 system is queried by the settlement number alone, not by the work order
                ' number.
                dtXlgw = VALRABEX.GMCls.GetXlgw(strfjsdjh)

                dtWxpj = VALRABEX.GMCls.GetXlpj(strfjsdjh)

                dgvXlgw.DataSource = dtXlgw
                dgvWxpj.DataSource = dtWxpj


                Dms_Cy_Wxgsf = GetColumnSumByDataTable(dtXlgw, "fzqgsf", 2, "1=1")

                Dms_Cy_Wxclf = GetColumnSumByDataTable(dtWxpj, "fjehj", 2, "1=1")

                tpWxxm.Text = "维修项目(参与折扣:" & Format(Dms_Cy_Wxgsf, "###0.00") & ")"
                tpWxpj.Text = "维修配件(参与折扣:" & Format(Dms_Cy_Wxclf, "###0.00") & ")"

            End If
        End If
        '维修项目和配件  end
        Dim strSQl As String
        Dim dsCL As DataSet
        Dim strjsdjh As String = ""
        ' Finds the settlement number of this work order's row in tb_jswts whose ffjsbz is not
        ' 'T'. Quotes are doubled before concatenation.
        strSQl = "select fjsdjh from " & gPara.gstrSvwName.Trim & ".dbo.tb_jswts with(nolock) where ffjsbz<>'T' and fwtsh='" & txtWtsh.Text.Trim.Replace("'", "''") & "' "
        dsCL = DbHelperSQL.Query(strSQl)
        If dsCL.Tables(0).Rows.Count > 0 Then
            strjsdjh = dsCL.Tables(0).Rows(0)("fjsdjh").ToString.Trim
        End If
        ' Rejects the order if this store already has a 维修保养 card record whose fdjh equals either
        ' the settlement number or the work order number. An empty strjsdjh matches nothing
        ' because fdjh<>'' is also required.
        strSQl = "select fdjh from tb_card_operate with(nolock) where fopertype='维修保养' and fdjh<>'' and  (fdjh='" & strjsdjh.Replace("'", "''") & "' or fdjh='" & txtWtsh.Text.Trim.Replace("'", "''") & "') and fcmpno='" & gPara.gstrSSTCODE.Trim & "' "
        If DbHelperSQL.Query(strSQl).Tables(0).Rows.Count > 0 Then
            MsgBox("委托工单【" & txtWtsh.Text.Trim & "】已做过结算!", MsgBoxStyle.Exclamation, "系统提示")
            ' Every table, grid, discount total and caption is reset, so nothing from the rejected
            ' order remains on screen.
            txtWtsh.Text = ""
            dtWts = Nothing
            dtXlgw = Nothing
            dtWxpj = Nothing
            dgvXlgw.DataSource = Nothing
            dgvWxpj.DataSource = Nothing
            Dms_Cy_Wxgsf = 0
            Dms_Cy_Wxclf = 0
            tpWxxm.Text = "维修项目(参与折扣:" & Format(Dms_Cy_Wxgsf, "###0.00") & ")"
            tpWxpj.Text = "维修配件(参与折扣:" & Format(Dms_Cy_Wxclf, "###0.00") & ")"
            Exit Sub
        End If
        dtWts = dtWts_Sel.Copy
        If dtWts Is Nothing = False Then

            If dtWts.Rows.Count > 0 Then

                ' Blank labour or material amounts from the order are shown as 0.00.
                tx_gshj.Text = IIf(dtWts.Rows(0)("fgsf").ToString = "", "0.00", dtWts.Rows(0)("fgsf").ToString)


                tx_xlclhj.Text = IIf(dtWts.Rows(0)("fwxflje").ToString = "", "0.00", dtWts.Rows(0)("fwxflje").ToString)
                strMyXllx = dtWts.Rows(0)("fxllx").ToString.Trim
                cmbxllx.Text = dtWts.Rows(0)("fxllx").ToString.Trim
                ' The repair-type box is enabled only when the order has no repair type. Otherwise
                ' its enabled state is left unchanged.
                If cmbxllx.Text.Trim = "" Then cmbxllx.Enabled = True


                ' The order number is locked once an order has been loaded.
                txtWtsh.ReadOnly = True
                txtDmsPZH.Text = dtWts.Rows(0)("fpzh").ToString


            End If
        End If

    End Sub
    ''' <summary>
    ''' strMyXllx is updated even while the box is disabled. A recalculation happens only when the
    ''' box is enabled and the type is non-blank.
    ''' </summary>
    Private Sub cmbxllx_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbxllx.SelectedIndexChanged
        strMyXllx = cmbxllx.Text.Trim
        If cmbxllx.Enabled = False Then Exit Sub
        If strMyXllx.Trim = "" Then Exit Sub

        Call GetCardYhl()

        Call Caculate_Je2()
        Caculate_Je1()

    End Sub

    ''' <summary>
    ''' Opens the card transaction history for the full prefixed card number. A blank card box does
    ''' nothing.
    ''' </summary>
    Private Sub btnKnls_Click(sender As System.Object, e As System.EventArgs) Handles btnKnls.Click
        Dim frmTcls As frmIcTcls
        If TxtXkIckh.Text.Trim = "" Then Exit Sub

        frmTcls = New frmIcTcls(PIcStart.Trim & TxtXkIckh.Text.ToString.Trim)
        frmTcls.ShowDialog()
        frmTcls.Dispose()

    End Sub

    ''' <summary>
    ''' Unlocks the labour discount rate only while BtnJS is enabled and frmInpwd leaves PWTSH as
    ''' "GSZK". Any other result locks the box again.
    ''' </summary>
    Private Sub lblGsyhl_DoubleClick(sender As System.Object, e As System.EventArgs) Handles lblGsyhl.DoubleClick
        If BtnJS.Enabled = False Then
            Exit Sub
        End If
        PWTSH = ""
        Dim frmInpwd As New frmInpwd
        frmInpwd.ShowDialog()
        frmInpwd.Dispose()
        If PWTSH = "GSZK" Then
            txtGsyhl.ReadOnly = False
        Else
            txtGsyhl.ReadOnly = True
        End If
    End Sub

    ''' <summary>
    ''' Runs only while the rate box is unlocked. Unlike the two discount boxes there is no upper
    ''' limit, and Caculate_Je1 runs even after bad input has been reset to 0.00.
    ''' </summary>
    Private Sub txtGsyhl_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtGsyhl.Validating
        If txtGsyhl.ReadOnly = True Then Exit Sub
        txtGsyhl.Text = QuanJiaoConvert(txtGsyhl.Text).ToString.Trim
        If txtGsyhl.Text.Trim = "" Then
            txtGsyhl.Text = "0.00"
        End If
        If IsNumeric(txtGsyhl.Text.Trim) = False Then
            MsgBox("输入格式错误!", MsgBoxStyle.Exclamation, "系统提示")
            txtGsyhl.Text = "0.00"
            txtGsyhl.Focus()
        End If

        Call Caculate_Je1()
    End Sub
End Class
