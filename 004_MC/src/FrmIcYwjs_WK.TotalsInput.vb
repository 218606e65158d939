' Totals the card-package amounts used on this form and checks the amount, received-money and
' work-order boxes as the user leaves them. Caculate_Je2 reads the DgvCardPack grid, adds
' quantities per category into the shared pNumCard* fields, and writes those fields to the card
' text boxes plus a grand total in txtDkhj. Each charge box filters keystrokes, then on Validating
' falls back to 0.00 for empty or non-numeric text and calls Caculate_Je1 unless the box is
' read-only. ED_SKJE is capped at the receivable in Ed_bcyszk, and txtWtsh rejects a work order
' already settled through a card.
Partial Public Class FrmIcYwjs_WK
    Inherits FormBasePage

    ''' <summary>
    ''' Rebuilds every card total from scratch on each call, so it can run again after any grid edit
    ''' without counting rows twice.
    ''' </summary>
    Public Sub Caculate_Je2()
        Try
            '每次进行金额汇总时都需清零
            txt_cardGsq.Text = "0.00"
            txt_cardGsqDk.Text = "0.00"  '使用卡内金额
            txt_cardDjq.Text = "0.00"
            txt_CardXj.Text = "0.00"
            txt_CardJf.Text = "0.00"


            pNumCardGSQ = 0
            pNumCardDJQ = 0
            pNumCardJE = 0
            pNumCardJF_JE = 0
            pNumCardJF = 0
            ' Each quantity string is converted to Double implicitly. Rows with a blank category or
            ' quantity are skipped. A non-numeric cell throws, so the loop stops and the boxes keep
            ' the 0.00 set above.
            For i As Integer = 0 To DgvCardPack.Rows.Count - 1
                ' Convert.ToString turns an empty cell into "" instead of throwing, so the plain
                ' .Value.ToString() calls below only run on rows that have both cells filled.
                If Convert.ToString(DgvCardPack.Rows(i).Cells("ColXmlb").Value).Trim() = "" OrElse Convert.ToString(DgvCardPack.Rows(i).Cells("Colbcsysl").Value).Trim() = "" Then
                    Continue For
                End If
                If DgvCardPack.Rows(i).Cells("ColXmlb").Value.ToString().Trim() = "工时券" Then
                    pNumCardGSQ = pNumCardGSQ + DgvCardPack.Rows(i).Cells("Colbcsysl").Value.ToString().Trim()
                End If

                If DgvCardPack.Rows(i).Cells("ColXmlb").Value.ToString().Trim() = "代金券" Then
                    pNumCardDJQ = pNumCardDJQ + DgvCardPack.Rows(i).Cells("Colbcsysl").Value.ToString().Trim()
                End If

                If DgvCardPack.Rows(i).Cells("ColXmlb").Value.ToString().Trim() = "现金" Then
                    pNumCardJE = pNumCardJE + DgvCardPack.Rows(i).Cells("Colbcsysl").Value.ToString().Trim()
                End If

                If DgvCardPack.Rows(i).Cells("ColXmlb").Value.ToString().Trim() = "积分" Then
                    ' Points add quantity times the unit price in Colxmdj as money, while
                    ' pNumCardJF keeps the raw point count. For example, 250 points at 0.05 add
                    ' 12.5 to the money total.
                    pNumCardJF_JE = pNumCardJF_JE + DgvCardPack.Rows(i).Cells("Colbcsysl").Value.ToString().Trim() * DgvCardPack.Rows(i).Cells("Colxmdj").Value.ToString().Trim()

                    pNumCardJF = pNumCardJF + DgvCardPack.Rows(i).Cells("Colbcsysl").Value.ToString().Trim()
                End If

            Next
            ' Integer division by 1 first converts the value to a whole number with banker's
            ' rounding, so 12.5 becomes 12 and 12.7 becomes 13.
            pNumCardJF_JE = pNumCardJF_JE \ 1
            txt_cardGsq.Text = pNumCardGSQ
            ' The in-card amount box shows the same figure as the labour-voucher total.
            txt_cardGsqDk.Text = pNumCardGSQ          '使用卡内金额
            txt_cardDjq.Text = pNumCardDJQ
            txt_CardXj.Text = pNumCardJE
            txt_CardJf.Text = pNumCardJF_JE
            ' The grand total has two decimals, e.g. 100 + 50 + 0 + 12 gives "162.00".
            txtDkhj.Text = Format(pNumCardGSQ + pNumCardDJQ + pNumCardJE + pNumCardJF_JE, "###0.00")

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Handling this event replaces the grid's default error dialog with a short message when a
    ''' typed cell value can't be stored.
    ''' </summary>
    Private Sub DgvCardPack_DataError(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DgvCardPack.DataError
        Try
            MsgBox("本次使用金额录入格式不正确,请校正!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "系统提示")
        Catch ex As Exception

        End Try
    End Sub

    '工行附加收费 
    Private Sub tx_gshj_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tx_gshj.KeyPress
        ' Only digits, '.' and Backspace get through. Several dots or pasted text can still
        ' arrive, which is why the Validating handler checks IsNumeric again.
        If Not (Char.IsNumber(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Back)) Then
            e.Handled = True
        End If
    End Sub

    Private Sub tx_gshj_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles tx_gshj.Validating
        ' The text goes through QuanJiaoConvert before the empty and numeric checks, so those
        ' checks see the converted text.
        tx_gshj.Text = QuanJiaoConvert(tx_gshj.Text).ToString().Trim()
        If tx_gshj.Text.Trim() = "" Then
            tx_gshj.Text = "0.00"
        End If

        '是否为数字型
        If IsNumeric(tx_gshj.Text.Trim()) = False Then
            MsgBox("输入格式错误!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "系统提示")
            tx_gshj.Text = "0.00"
            tx_gshj.Focus()
        End If

        '保存单据时，不需要再重新计算
        If tx_gshj.ReadOnly Then Exit Sub

        ' By this point the box holds a number, because bad input was reset to 0.00 above.
        Caculate_Je1()

    End Sub

    '修理材料 
    Private Sub tx_xlclhj_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tx_xlclhj.KeyPress
        If Not (Char.IsNumber(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Back)) Then
            e.Handled = True
        End If
    End Sub

    Private Sub tx_xlclhj_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles tx_xlclhj.Validating
        tx_xlclhj.Text = QuanJiaoConvert(tx_xlclhj.Text).ToString().Trim()
        If tx_xlclhj.Text.Trim() = "" Then
            tx_xlclhj.Text = "0.00"
        End If

        '是否为数字型
        If IsNumeric(tx_xlclhj.Text.Trim()) = False Then
            MsgBox("输入格式错误!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "系统提示")
            tx_xlclhj.Text = "0.00"
            tx_xlclhj.Focus()
        End If

        '保存单据时，不需要再重新计算
        If tx_xlclhj.ReadOnly Then Exit Sub

        Caculate_Je1()


    End Sub


    '销售材料
    Private Sub tx_xsclhj_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tx_xsclhj.KeyPress
        ' Unlike the two boxes above, this one also accepts '-', so negative amounts can be
        ' entered.
        If Not (Char.IsNumber(e.KeyChar) Or e.KeyChar = "-" Or e.KeyChar = "." Or e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Back)) Then
            'e.KeyChar是负数时候做字符比较要加双引号
            e.Handled = True
        End If
    End Sub

    Private Sub tx_xsclhj_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles tx_xsclhj.Validating
        tx_xsclhj.Text = QuanJiaoConvert(tx_xsclhj.Text).ToString().Trim()
        If tx_xsclhj.Text.Trim() = "" Then
            tx_xsclhj.Text = "0.00"
        End If

        '是否为数字型
        If IsNumeric(tx_xsclhj.Text.Trim()) = False Then
            MsgBox("输入格式错误!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "系统提示")
            tx_xsclhj.Text = "0.00"
            tx_xsclhj.Focus()
        End If

        '保存单据时，不需要再重新计算
        If tx_xsclhj.ReadOnly Then Exit Sub

        Caculate_Je1()


    End Sub


    '其它收入
    Private Sub tx_qthj_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tx_qthj.KeyPress
        ' Also accepts '-', so negative amounts can be entered here too.
        If Not (Char.IsNumber(e.KeyChar) Or e.KeyChar = "-" Or e.KeyChar = "." Or e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Back)) Then
            'e.KeyChar是负数时候做字符比较要加双引号
            e.Handled = True
        End If
    End Sub

    Private Sub tx_qthj_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles tx_qthj.Validating
        tx_qthj.Text = QuanJiaoConvert(tx_qthj.Text).ToString().Trim()
        If tx_qthj.Text.Trim() = "" Then
            tx_qthj.Text = "0.00"
        End If

        '是否为数字型
        If IsNumeric(tx_qthj.Text.Trim()) = False Then
            MsgBox("输入格式错误!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "系统提示")
            tx_qthj.Text = "0.00"
            tx_qthj.Focus()
        End If

        '保存单据时，不需要再重新计算
        If tx_qthj.ReadOnly Then Exit Sub

        Caculate_Je1()

    End Sub


    '收款金额
    Private Sub ED_SKJE_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ED_SKJE.Validating
        ED_SKJE.Text = QuanJiaoConvert(ED_SKJE.Text).ToString().Trim()

        If ED_SKJE.Text.ToString().Trim().Length = 0 Then
            ED_SKJE.Text = 0.0
        End If

        '是否为数字型
        If IsNumeric(ED_SKJE.Text.ToString().Trim()) = False Then
            MsgBox("输入格式错误!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "系统提示")
            ED_SKJE.Text = 0.0
            ED_SKJE.Focus()
        End If
        ' After the steps above the text is numeric, so this normalises it to two decimals.
        ED_SKJE.Text = Format(Convert.ToDouble(ED_SKJE.Text.ToString().Trim()), "###0.00")

        '本次预收帐款不能超过欠款的数目
        If Convert.ToDouble(Ed_bcyszk.Text.ToString().Trim()) < Convert.ToDouble(ED_SKJE.Text.ToString().Trim()) Then
            MsgBox("收款金额 > 本次应收帐款, 请按应收帐款收钱!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "系统提示")
            ED_SKJE.Text = Format(Ed_bcyszk.Text, "###0.00")
            ED_SKJE.Focus()
        End If
    End Sub

    '根据委托工单号带出相关内容
    Private Sub txtWtsh_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtWtsh.Validating
        Dim Dset As DataSet
        Dim StrSql As String
        Dim strtmp As String = ""

        ' An empty work order skips both lookups.
        If txtWtsh.Text = "" Then
            Exit Sub
        End If


        '保存时只读不自动带值
        If txtWtsh.ReadOnly Then Exit Sub


        txtWtsh.Text = QuanJiaoConvert(txtWtsh.Text)

        '先根据委托书编号在查找到结算单号 
        StrSql = "select fjsdjh from " & gPara.gstrSvwName.Trim() & ".dbo.tb_jswts with(nolock) where ffjsbz<>'T' and fwtsh='" & txtWtsh.Text.Trim().Replace("'", "''") & "' "
        Dset = GetDataset(StrSql)
        ' Only the first matching row is used. If there is none, strtmp stays "".
        If Dset.Tables(0).Rows.Count > 0 Then
            strtmp = Dset.Tables(0).Rows(0)("fjsdjh").ToString.Trim()
        End If

        '卡内结算
        StrSql = "select fdjh from tb_card_operate with(nolock) where fopertype='维修保养' and fdjh<>'' and  (fdjh='" & strtmp.Replace("'", "''") & "' or fdjh='" & txtWtsh.Text.Trim().Replace("'", "''") & "') and fcmpno='" & gPara.gstrSSTCODE.Trim() & "' "
        ' Any match means the order is already settled, so the box is cleared. Otherwise cmbxllx
        ' is enabled for the next step.
        If GetDataset(StrSql).Tables(0).Rows.Count > 0 Then
            MsgBox("委托工单【" + txtWtsh.Text.Trim() + "】已做过结算!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "系统提示")
            txtWtsh.Text = ""
            Exit Sub
        Else
            cmbxllx.Enabled = True
        End If
    End Sub


End Class
