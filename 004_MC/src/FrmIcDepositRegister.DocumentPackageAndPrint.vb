' Handles the bill-number half of issuing packages to a member card. Choosing a business type sets
' which amount fields can be edited and whether a bill number is needed. A bill number, typed or
' picked with F2, is checked against earlier card operations; for types whose data comes from 系统
' it is looked up to fill the amounts. Amount edits and repair-type changes list the packages
' again through SubAddPackage, and choosing a package loads its items into DgvTcxs, where tickable
' items feed calculate and calculate2. Form fields such as strMyDataFrom, strClass, strTcbh and
' strTckx carry state between handlers, so the business type has to be chosen before the bill
' number, and package listing does nothing until strClass is set.
Imports System.Data.SqlClient
Imports System.ComponentModel
Partial Public Class FrmIcDepositRegister
    Inherits FormBasePage

    Private Sub TxtDjh_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtDjh.KeyDown
        ' These shared fields are set on every key press, before the read-only check, so they
        ' follow the combo even for keys that do nothing else.
        strYwType = CmbYwType.Text.ToString.Trim
        strFilter = CmbYwType.Text.Trim
        If TxtDjh.ReadOnly = True Then Exit Sub
        If CmbYwType.Text.ToString.Trim = "" Then
            MsgBox("请选择业务类型", MsgBoxStyle.Critical, "系统提示")
            Exit Sub
        End If
        strDjh = TxtDjh.Text.Trim
        '维修保养
        If CmbYwType.Text.ToString.Trim = "维修保养" And strMyDataFrom = "系统" Then
            ' For system repair orders the F2 picker is filtered by the plate in TxtPzh instead of
            ' the business type set above.
            strFilter = TxtPzh.Text.Trim()
            Try
                ' Only F2 opens a picker; any other key leaves the handler having only refreshed
                ' strYwType, strFilter and strDjh.
                If e.KeyValue = Keys.F2 And TxtDjh.ReadOnly = False Then
                    Dim ff As New frmLookDjh("委托书号", strFilter)
                    ff.ShowDialog()
                    If ff.ListView1.Items.Count > 0 Then
                        ' Closing the picker with nothing selected leaves TxtDjh as it was.
                        If ff.ListView1.SelectedItems.Count <> 0 Then
                            TxtDjh.Text = ff.ListView1.SelectedItems(0).Text.ToString.Trim()
                            strDjh = TxtDjh.Text.ToString.Trim()
                        End If
                    End If
                    ff.Dispose()
                    If TxtDjh.Text.ToString.Trim <> "" Then
                        ' Passing Nothing is harmless because TxtDjh_Validating reads neither
                        ' argument; calling it here runs the work-order lookup at once instead of
                        ' waiting for focus to leave the box.
                        TxtDjh_Validating(Nothing, Nothing)
                    End If
                End If
            Catch err As Exception
                MsgBox(err.ToString)
            End Try
        End If

        '业务介绍
        If CmbYwType.Text.ToString.Trim = "业务介绍" And strMyDataFrom = "系统" Then
            Try
                If e.KeyValue = Keys.F2 And TxtDjh.ReadOnly = False Then
                    Dim ff As New frmLookDjh("业务介绍-介绍单号", strFilter)
                    ff.ShowDialog()
                    If ff.ListView1.Items.Count > 0 Then
                        If ff.ListView1.SelectedItems.Count <> 0 Then
                            TxtDjh.Text = ff.ListView1.SelectedItems(0).Text.ToString.Trim()
                            ' The picker row's fifth column fills the amount. No validating call
                            ' follows on this path, so the referral lookup and package list wait
                            ' until focus leaves TxtDjh.
                            TxtConsumeMoney.Text = ff.ListView1.SelectedItems(0).SubItems(4).Text.ToString.Trim()
                            strDjh = TxtDjh.Text.ToString.Trim()
                        End If
                    End If
                    ff.Dispose()
                End If
            Catch err As Exception
                MsgBox(err.ToString)
            End Try
        End If
    End Sub

    Private Sub TxtDjh_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TxtDjh.Validating
        Dim strcrmcxdl As String = "", strxllx As String = "", strclxh As String = ""
        Dim strcllx As String, strcph As String, strxsph As String
        strxsph = ""
        strcllx = ""
        Dim intsind As Integer = 0
        strcph = ""
        Dim intyhq As Integer = 0, strclf_yhq As String = ""
        Dim dblyj As Double = 0, dblclf As Double = 0
        Dim dblgsf As Double = 0, dblxsclf As Double = 0, dblzje As Double = 0
        Dim strLrzk As String = "F", strLrzk_reason As String = ""

        If TxtDjh.ReadOnly = True Then Exit Sub
        ' The text is normalised by QuanJiaoConvert before the length test, so the count is taken
        ' on the converted text.
        TxtDjh.Text = QuanJiaoConvert(TxtDjh.Text.Trim)
        ' Lengths 1 to 10 are rejected and 11 or more pass. An empty box passes this test and
        ' returns quietly below: "12345" gives the message, while "" just exits.
        If TxtDjh.Text.Trim.Length < 11 And TxtDjh.Text.Trim.Length > 0 Then
            MsgBox("请输入完整的11位单据号!", MsgBoxStyle.Exclamation, "系统提示")
            TxtDjh.Focus()
            Exit Sub
        End If

        strDjh = TxtDjh.Text.ToString.Trim()
        If TxtDjh.Text.ToString.Trim() = "" Then Exit Sub

        ' With the card class "0|礼品卡" the duplicate check and both lookups are skipped, and only
        ' the combo lock at the end applies.
        If TxtClass.Text.Trim <> "0|礼品卡" Then
            ' A bill number may be registered once per business type within the company code
            ' gstrSSTCODE. A repeat clears the box and stops, leaving the business type unlocked.
            strSql = "select fdjh from tb_card_operate with(nolock) where fopertype='" & CmbYwType.Text.Trim.Replace("'", "''") & "' and fdjh='" & TxtDjh.Text.Trim.Replace("'", "''") & "' and fcmpno='" & gPara.gstrSSTCODE.Trim & "' "
            If GetDataset(strSql).Tables(0).Rows.Count > 0 Then
                MsgBox("【" & TxtDjh.Text.Trim & "】已经做过一次【" & CmbYwType.Text.Trim & "】的储值", MsgBoxStyle.Exclamation, "系统提示")
                TxtDjh.Text = ""
                Exit Sub
            End If

            ' The amount is unlocked by default; each system lookup below locks it again once it
            ' has filled it.
            TxtConsumeMoney.ReadOnly = False

            If CmbYwType.Text = "业务介绍" And strMyDataFrom = "系统" Then '业务介绍
                strSql = " select fdealmoney,fconcid from Tb_card_Recm_Operation with(nolock) where foperationid='" & TxtDjh.Text.Trim.Replace("'", "''") & "' and fcmpno='" & gPara.gstrSSTCODE.Trim & "' " & vbCrLf
                dstmp = GetDataset(strSql)

                If dstmp.Tables(0).Rows.Count > 0 Then
                    TxtConsumeMoney.Text = dstmp.Tables(0).Rows(0)("fdealmoney").ToString.Trim
                    ' The referral path lists packages with the form's own strCxdl and no repair
                    ' type. The repair path instead uses the car series returned by its lookup.
                    SubAddPackage(strCxdl, CInt(strClass), CmbYwType.Text.Trim, "", "")
                    cmbPackage.Enabled = True
                    btnMx.Enabled = True
                    TxtConsumeMoney.ReadOnly = True
                Else
                    TxtConsumeMoney.Text = ""
                    MsgBox("没有找到介绍单号:[" & TxtDjh.Text.Trim & "]", MsgBoxStyle.Exclamation, "系统提示")
                    TxtDjh.Text = ""
                    Exit Sub
                End If
            End If

            If CmbYwType.Text.Trim = "维修保养" Then
                If CmbYwType.Text.ToString.Trim = "维修保养" And strMyDataFrom = "系统" Then
                    ' Settlement headers are joined to work orders and car types in the database
                    ' named by gstrSvwName, matched on plate and work-order number, with rows
                    ' whose ffjsbz is 'T' excluded.
                    strSql = " select a.ffjsbz,a.fjsdjh,a.fpzh,a.fwtsh,a.fjsrq,a.fclf,a.fgsf,a.fzje,a.fxse,a.fjsyh,b.fcllx,b.fxllx,c.fcrmcxdl " & vbCrLf
                    strSql += "from " & gPara.gstrSvwName.Trim & ".dbo.tb_jszxx a  with(nolock)" & vbCrLf
                    strSql += " join " & gPara.gstrSvwName.Trim & ".dbo.tb_jswts b on a.fjsdjh=b.fjsdjh " & vbCrLf
                    strSql += " join " & gPara.gstrSvwName.Trim & ".dbo.tb_cllx c on b.fcllx=c.fcllx  " & vbCrLf

                    strSql += "  where a.fpzh='" & TxtPzh.Text.ToString.Trim.Replace("'", "''") & "' and  a.fwtsh='" & strDjh.Replace("'", "''") & "' and a.ffjsbz<>'T' " & vbCrLf

                    ' This subquery also excludes a work order already registered under this
                    ' business type within the current company code.
                    strSql += "  and a.fwtsh not in (select fdjh from tb_card_operate with(nolock) where fopertype='" & CmbYwType.Text.Trim.Replace("'", "''") & "' and fcmpno='" & gPara.gstrSSTCODE.Trim & "')"

                    dstmp = GetDataset(strSql)
                    If dstmp.Tables(0).Rows.Count > 0 Then
                        TxtGsf.Text = dstmp.Tables(0).Rows(0)("fgsf").ToString.Trim
                        TxtClf.Text = dstmp.Tables(0).Rows(0)("fclf").ToString.Trim
                        Txtxsclf.Text = dstmp.Tables(0).Rows(0)("fxse").ToString.Trim
                        TxtZje.Text = dstmp.Tables(0).Rows(0)("fzje").ToString.Trim
                        ' The amount the packages are worked out on is the bill total fzje. For
                        ' example, labour 200 and material 300 with a total of 500 give 500 here.
                        TxtConsumeMoney.Text = dstmp.Tables(0).Rows(0)("fzje").ToString.Trim
                        CmbXllx.Text = dstmp.Tables(0).Rows(0)("fxllx").ToString.Trim
                        strcrmcxdl = dstmp.Tables(0).Rows(0)("fcrmcxdl").ToString.Trim
                        strxllx = dstmp.Tables(0).Rows(0)("fxllx").ToString.Trim
                        SubAddPackage(strcrmcxdl, CInt(strClass), CmbYwType.Text.Trim, "", strxllx)
                        cmbPackage.Enabled = True

                        ' These amounts come from the bill, so they are locked. CmbXllx stays
                        ' enabled, and changing it lists the packages again for the new repair
                        ' type.
                        TxtGsf.ReadOnly = True
                        TxtClf.ReadOnly = True
                        Txtxsclf.ReadOnly = True
                        TxtZje.ReadOnly = True
                        TxtConsumeMoney.ReadOnly = True
                    Else
                        MsgBox("没有找到委托书号:[" & TxtDjh.Text.Trim & "]", MsgBoxStyle.Exclamation, "系统提示")
                        TxtDjh.Text = ""
                        TxtDjh.Focus()
                        Exit Sub
                    End If
                End If
            End If
        End If
        ' This is reached after a successful lookup, for the gift-card class, or for types with no
        ' lookup. Locking the combo stops the business type changing under an accepted bill.
        CmbYwType.Enabled = False
    End Sub

    ' The type last taken up by the handler below; declining a change puts the combo back to it.
    Dim intYwType As Integer = -1

    Private Sub CmbYwType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbYwType.SelectedIndexChanged
        Dim strQuery As String, dsOperation As DataSet
        ' Putting the type back after a No raises this event again, with nothing left to do.
        If Not sender Is Nothing And CmbYwType.SelectedIndex = intYwType Then Exit Sub
        ' Declining puts the previous type back and leaves the selected packages and all other
        ' settings untouched.
        If DgvTcxs.RowCount > 0 And CmbYwType.Enabled = True Then
            If MsgBox("更换业务类型将清空已经选择的套餐,是否继续?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "系统提示") = vbNo Then
                CmbYwType.SelectedIndex = intYwType
                Exit Sub
            End If
            ' Saying Yes drops the bound items before the new type is taken up.
            DgvTcxs.DataSource = Nothing
        End If
        ' The index is recorded before any lookup, so a later No returns to this type even if the
        ' queries below find nothing.
        intYwType = CmbYwType.SelectedIndex
        strQuery = ""
        ' strNeedDjh only decides where focus goes at the end. If no operation row matches, it
        ' keeps the previous type's value.
        dstmp = GetDataset("select fIsNeedDjh from tb_card_operation with(nolock) where fopername='" & CmbYwType.Text.Trim.Replace("'", "''") & "' and fcmpno='" & strCmpno & "'")
        If dstmp.Tables(0).Rows.Count > 0 Then strNeedDjh = dstmp.Tables(0).Rows(0)("fisneeddjh").ToString.Trim
        ' The caption is reset on every change, and only 会员储值 sets it to something else below.
        Label9.Text = "消费金额"

        ' An empty type stops here, leaving strMyDataFrom and the field locks from the previous
        ' type.
        If CmbYwType.Text = "" Then Exit Sub

        strQuery = "select * from tb_card_operation with(nolock) where fopername='" & CmbYwType.Text.Trim.Replace("'", "''") & "' and fcmpno='" & strCmpno & "'"
        dsOperation = GetDataset(strQuery)
        ' When no row matches, strMyDataFrom also keeps the previous type's source.
        If dsOperation.Tables(0).Rows.Count > 0 Then strMyDataFrom = dsOperation.Tables(0).Rows(0)("fdatasource").ToString.Trim

        ' Every branch makes TxtConsumeMoney read-only exactly when the source is 系统. The cases
        ' differ only in the captions: 业务介绍 relabels the bill-number caption and 会员储值 the amount
        ' caption.
        Select Case CmbYwType.Text.Trim
            Case "维修保养"
                If strMyDataFrom = "系统" Then
                    TxtConsumeMoney.ReadOnly = True
                Else
                    TxtConsumeMoney.ReadOnly = False
                End If
            Case "业务介绍"
                If strMyDataFrom = "系统" Then
                    TxtConsumeMoney.ReadOnly = True
                Else
                    TxtConsumeMoney.ReadOnly = False
                End If
                Label3.Text = "介绍单号"
            Case "新车销售"
                If strMyDataFrom = "系统" Then
                    TxtConsumeMoney.ReadOnly = True
                Else
                    TxtConsumeMoney.ReadOnly = False
                End If
            Case "保险续保"
                If strMyDataFrom = "系统" Then
                    TxtConsumeMoney.ReadOnly = True
                Else
                    TxtConsumeMoney.ReadOnly = False
                End If
            Case "附件销售"
                If strMyDataFrom = "系统" Then
                    TxtConsumeMoney.ReadOnly = True
                Else
                    TxtConsumeMoney.ReadOnly = False
                End If
            Case "投诉抱怨"
                If strMyDataFrom = "系统" Then
                    TxtConsumeMoney.ReadOnly = True
                Else
                    TxtConsumeMoney.ReadOnly = False
                End If
            Case "公司回馈"
                If strMyDataFrom = "系统" Then
                    TxtConsumeMoney.ReadOnly = True
                Else
                    TxtConsumeMoney.ReadOnly = False
                End If
            Case "活动参与"
                If strMyDataFrom = "系统" Then
                    TxtConsumeMoney.ReadOnly = True
                Else
                    TxtConsumeMoney.ReadOnly = False
                End If
            Case "会员储值"
                Label9.Text = "储值金额"
                If strMyDataFrom = "系统" Then
                    TxtConsumeMoney.ReadOnly = True
                Else
                    TxtConsumeMoney.ReadOnly = False
                End If
            Case Else
                If strMyDataFrom = "系统" Then
                    TxtConsumeMoney.ReadOnly = True
                Else
                    TxtConsumeMoney.ReadOnly = False
                End If
        End Select

        ' The count is reset to 1 on every type change, and only referrals may edit it.
        If CmbYwType.Text.Trim = "业务介绍" Then
            NumericUpDown1.Enabled = True
            NumericUpDown1.Text = "1"
        Else
            NumericUpDown1.Text = "1"
            NumericUpDown1.Enabled = False
        End If

        ' System repair orders start with editable amounts so they can be typed by hand.
        ' TxtDjh_Validating locks them again once a work order is found.
        If strMyDataFrom = "系统" And CmbYwType.Text.Trim = "维修保养" Then
            TxtZje.ReadOnly = False
            TxtClf.ReadOnly = False
            TxtGsf.ReadOnly = False
            Txtxsclf.ReadOnly = False
            CmbXllx.Enabled = True
        Else
            TxtZje.ReadOnly = True
            TxtClf.ReadOnly = True
            TxtGsf.ReadOnly = True
            Txtxsclf.ReadOnly = True
            CmbXllx.Enabled = False
        End If

        ' Re-enabling the combo and unlocking TxtDjh lets a new bill be entered for the freshly
        ' chosen type.
        CmbYwType.Enabled = True
        TxtDjh.ReadOnly = False

        TxtConsumeMoney.Text = "0.00"
        If strNeedDjh = "是" Then
            TxtDjh.Focus()
        Else
            TxtConsumeMoney.Focus()
        End If
    End Sub

    Private Sub TxtGcje_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtConsumeMoney.KeyPress
        ' Only letters are blocked here; punctuation and other characters get through, so
        ' TxtConsumeMoney_Validated does the numeric check.
        If Char.IsLetter(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub


    ''' <summary>The packages this bill may give (car series, member class, business type, user, repair type) into cmbPackage.</summary>
    Private Sub SubAddPackage(ByVal cxdl As String, ByVal clsno As Integer, ByVal ywlx As String, ByVal syry As String, ByVal xllx As String)
        ' Clearing first makes each call replace the list and drop any selection, which is why
        ' CmbXllx_SelectedIndexChanged restores the old text afterwards.
        cmbPackage.Items.Clear()
        cmbPackage.Items.AddRange(PackageList(cxdl, clsno.ToString, ywlx, syry, xllx).ToArray)
    End Sub

    Private Sub cmbPackage_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPackage.SelectedIndexChanged
        ' The chosen package's items fill the grid; they can be ticked one by one only when the
        ' package allows it (ftckx).
        strTcbh = cmbPackage.Text.Split("|")(0).Trim
        ' The package number is the text before the first "|". For example, "P01|Wash" gives
        ' "P01", and an empty combo gives "", which clears the grid.
        btnPackageMx.Enabled = strTcbh <> ""
        If strTcbh = "" Then
            DgvTcxs.DataSource = Nothing
            Exit Sub
        End If
        strTckx = "F"
        ' Any matching row with ftckx "T" makes the package tickable; if the column is absent,
        ' strTckx stays "F".
        For Each dr As DataRow In GetDataset("select * from tb_card_package with(nolock) where fpackno=@p0 and fcmpno=@p1", strTcbh, gPara.gstrSSTCODE.Trim).Tables(0).Rows
            If dr.Table.Columns.Contains("ftckx") AndAlso dr("ftckx").ToString.Trim = "T" Then strTckx = "T"
        Next
        ' The tick column appears only for tickable packages, matching the guard in
        ' DgvTcxs_CellClick.
        colSel.Visible = strTckx = "T"
        showPackageMx()
    End Sub

    Private Sub DgvTcxs_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DgvTcxs.CellClick
        ' Before the card is written, a click on an item of a package that allows choosing ticks or
        ' unticks it; only ticked items are counted and issued.
        If e.RowIndex < 0 Or strTckx <> "T" Or Not BtnWrite.Enabled Then Exit Sub
        ' This cast assumes the grid is bound to a DataView, as showPackageMx leaves it.
        Dim dr As DataRow = CType(DgvTcxs.Rows(e.RowIndex).DataBoundItem, DataRowView).Row
        ' A click toggles between "√" and an empty mark, so two clicks return the row to where it
        ' started.
        dr("fsel") = IIf(dr("fsel").ToString.Trim = "√", "", "√")
        ' Both totals are recomputed after every toggle, so the balances always reflect the ticked
        ' set.
        calculate()
        calculate2()
    End Sub

    Private Sub TxtConsumeMoney_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtConsumeMoney.Validated
        ' A typed amount must be a number. The packages that fit are listed again and the chosen
        ' one is worked out on the new amount.
        If TxtConsumeMoney.ReadOnly Then Exit Sub
        TxtConsumeMoney.Text = QuanJiaoConvert(TxtConsumeMoney.Text.Trim)
        If Not IsNumeric(TxtConsumeMoney.Text) Then
            MsgBox("输入的金额不合法，请重新输入!", MsgBoxStyle.Exclamation, "系统提示")
            TxtConsumeMoney.Text = "0.00"
            TxtConsumeMoney.Focus()
            Exit Sub
        End If
        ' Without a card class no packages can be listed, so the amount is kept but nothing is
        ' recalculated.
        If strClass = "" Then Exit Sub
        ' This reuses the repair-type handler to list the packages for the new amount again and
        ' keep the current choice.
        CmbXllx_SelectedIndexChanged(Nothing, Nothing)
        cmbPackage.Enabled = True
    End Sub

    Private Sub CmbXllx_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbXllx.SelectedIndexChanged
        ' Packages can be kept to some repair types, so another repair type lists them again. A
        ' package still listed stays chosen and is worked out again on the amount.
        If strClass = "" Then Exit Sub
        Dim strOld As String = cmbPackage.Text
        ' The class number comes from intClass here, while TxtDjh_Validating converts strClass.
        SubAddPackage(strCxdl, intClass, CmbYwType.Text.Trim, "", CmbXllx.Text.Trim)
        ' IndexOf gives -1 when the old package is no longer listed, which leaves no package
        ' chosen.
        cmbPackage.SelectedIndex = cmbPackage.Items.IndexOf(strOld)
    End Sub

    Private Sub TxtZje_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtZje.KeyPress, TxtClf.KeyPress, TxtGsf.KeyPress, Txtxsclf.KeyPress
        ' Repair amounts take digits, backspace and one decimal point.
        If Char.IsDigit(e.KeyChar) Or e.KeyChar = Chr(8) Then Exit Sub
        ' The point is allowed only while the box has none. For example, "12" then "." gives
        ' "12.", while a second "." or any letter is swallowed.
        e.Handled = Not (e.KeyChar = "." And InStr(CType(sender, TextBox).Text, ".") = 0)
    End Sub

    Private Sub TxtZje_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TxtZje.Validating, TxtClf.Validating, TxtGsf.Validating, Txtxsclf.Validating
        ' A repair amount typed by hand must be a number. Labour, material and sold material make
        ' up the total, and the total is the amount the packages are worked out on.
        Dim txt As TextBox = CType(sender, TextBox)
        If txt.ReadOnly Then Exit Sub
        txt.Text = QuanJiaoConvert(txt.Text.Trim)
        If txt.Text <> "" And Not IsNumeric(txt.Text) Then
            MsgBox("输入的金额不合法，请重新输入!", MsgBoxStyle.Exclamation, "系统提示")
            txt.Text = ""
            e.Cancel = True
            Exit Sub
        End If
        ' Val turns an empty box into 0. For example, labour 100, material 50.5 and sold material
        ' left empty give a total of 150.5. An edit to TxtZje itself keeps the typed total.
        If txt IsNot TxtZje Then TxtZje.Text = (Val(TxtGsf.Text) + Val(TxtClf.Text) + Val(Txtxsclf.Text)).ToString
        TxtConsumeMoney.Text = TxtZje.Text
        ' The amount changed, so the packages are listed again and the chosen one is worked out on
        ' the new total.
        CmbXllx_SelectedIndexChanged(Nothing, Nothing)
    End Sub

    Private Sub TxtIckh_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TxtIckh.Validating
        ' Cards typed in (card type "C", no reader): leaving the full number (without the prefix)
        ' loads the card as reading it does for the other card types.
        If PIcType <> "C" Or TxtIckh.ReadOnly Or TxtIckh.Text.Trim = "" Then Exit Sub
        TxtIckh.Text = QuanJiaoConvert(TxtIckh.Text.Trim)
        ' The required length is PIcLen minus the prefix length. For example, PIcLen 10 with
        ' prefix "88" needs at least 8 characters; longer input is accepted.
        If TxtIckh.Text.Trim.Length < PIcLen - PIcStart.Trim.Length Then
            MsgBox("会员卡号长度必须为" & (PIcLen - PIcStart.Trim.Length).ToString & "!", MsgBoxStyle.Exclamation, "系统提示")
            TxtIckh.Text = ""
            TxtIckh.Focus()
            Exit Sub
        End If
        ' The stored card number carries the prefix again, so BtnRead_Click sees the same form as
        ' a card read from a reader.
        strCardno = PIcStart.Trim & TxtIckh.Text.Trim
        BtnRead_Click(Nothing, Nothing)
    End Sub

    Private Sub TxtRemark_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TxtRemark.Validating
        TxtRemark.Text = QuanJiaoConvert(TxtRemark.Text)
    End Sub

    Private Sub TxtFfdj_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtFfdj.KeyDown
        ' F2 picks an issue bill awaiting approval.
        If TxtFfdj.ReadOnly Or e.KeyValue <> Keys.F2 Then Exit Sub
        Dim ff As New frmLookDjh("套餐发放审核", "")
        ff.ShowDialog()
        ' With nothing selected the old text stays, but validation still runs so BtnCommit follows
        ' the box.
        If ff.ListView1.SelectedItems.Count <> 0 Then TxtFfdj.Text = ff.ListView1.SelectedItems(0).Text.Trim
        ff.Dispose()
        TxtFfdj_Validating(Nothing, Nothing)
    End Sub

    Private Sub TxtFfdj_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TxtFfdj.Validating
        If TxtFfdj.ReadOnly Then Exit Sub
        TxtFfdj.Text = QuanJiaoConvert(TxtFfdj.Text.Trim)
        ' Showing an issue bill is only possible once a bill number is present.
        BtnCommit.Enabled = TxtFfdj.Text <> ""
    End Sub

    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        ' With strMyFlag "T" the OK button takes the place of the write button.
        BtnWrite_Click(sender, e)
    End Sub

    Private Sub BtnCommit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCommit.Click
        ' Shows the issue bill in TxtFfdj with its items and the balances it leads to.
        If TxtFfdj.Text.Trim = "" Then
            MsgBox("请输入发放单据!", MsgBoxStyle.Exclamation, "系统提示")
            Exit Sub
        End If
        Dim frm As New FrmIcDepositRegisterMx(TxtFfdj.Text.Trim)
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub btnMx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMx.Click
        ' Shows what the issue rests on: the referral for 业务介绍, the vehicle's service history
        ' otherwise.
        Dim frm As Form
        If CmbYwType.Text.Trim = "业务介绍" Then
            frm = New frmIcRecm_OpertionMx(TxtDjh.Text.Trim)
        Else
            ' The history is looked up by plate and VIN; the third argument is left empty.
            frm = New frmquery_servicehis(TxtPzh.Text.Trim, TxtDph.Text.Trim, "")
        End If
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub btnPackageMx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPackageMx.Click
        ' The chosen package, read-only.
        If strTcbh = "" Then Exit Sub
        Dim frm As New frmIcPackageEdit(strTcbh, "T")
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub btnKnls_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKnls.Click
        ' The card history uses the same prefixed card number as TxtIckh_Validating builds.
        If TxtIckh.Text.Trim = "" Then Exit Sub
        Dim frm As New frmIcTcls(PIcStart.Trim & TxtIckh.Text.ToString.Trim)
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub BtnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnPrint.Click, btnPrint_dj.Click
        ' 打印 prints the voucher from the form's own layout, 打印小票 the receipt-printer layout.
        ' Both get the bill, the card and its balances before, added and after.
        Dim report As FastReport.Report = fst_tcff
        ' An empty grid means nothing was issued, so there is nothing to print.
        If DgvTcxs.Rows.Count = 0 Then
            MsgBox("没有发放明细,不能打印!", MsgBoxStyle.Information, "系统提示")
            Exit Sub
        End If
        ' The receipt layout is loaded from the startup folder on each click, while the voucher
        ' reuses the form's fst_tcff.
        If sender Is btnPrint_dj Then
            report = New FastReport.Report
            report.Load(Application.StartupPath & "\fastreport\fst_tcff_xp.frx")
        End If
        ' names and values are parallel arrays paired by position, so a new parameter must be
        ' added to both in the same place.
        Dim names() As String = {"strTitle", "strHead", "strjsr", "strIckh", "strXsrq", "strXsdh", "strFfhj", "strBzsm", "dblKnjf", "dblGsq", "dblDjq", "dblJe", "dblKnjf1", "dblGsq1", "dblDjq1", "dblJe1", "dblKnjf2", "dblGsq2", "dblDjq2", "dblJe2"}
        Dim values() As String = {"套餐发放凭证", gPara.gstrSSTNAME.Trim, gPara.gstrUserName.Trim, TxtIckh.Text.Trim, GetDateTime().ToString.Trim, strHyCzDjh, CmbYwType.Text.Trim, TxtRemark.Text.Trim, _
            TxtJf.Text.Trim, TxtGsq.Text.Trim, TxtDjq.Text.Trim, TxtJe.Text.Trim, TxtAddJf.Text.Trim, TxtAddGsq.Text.Trim, TxtAddDjq.Text.Trim, TxtAddJe.Text.Trim, TxtJf2.Text.Trim, TxtGsq2.Text.Trim, TxtDjq2.Text.Trim, TxtJe2.Text.Trim}
        For i As Integer = 0 To names.Length - 1
            ' A parameter that cannot be set, for example because the layout lacks it, is set to
            ' an empty string instead, so the remaining parameters still get their values.
            Try : report.SetParameterValue(names(i), values(i)) : Catch ex As Exception : report.SetParameterValue(names(i), "") : End Try
        Next
        report.Show(True)
        ' Only the report created for this click is disposed; fst_tcff belongs to the form and is
        ' kept for the next print.
        If report IsNot fst_tcff Then report.Dispose()
    End Sub

End Class
