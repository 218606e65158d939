' Keeps a form's card-deduction totals and amount boxes in step with what the user enters.
' Caculate_Je2 walks the card grid, sums each row by its category into form-level fields and
' writes them to the total boxes. The amount boxes filter keystrokes, normalize their text on
' Validating and then call Caculate_Je1. The received-amount box is capped at the receivable
' amount. The work-order box queries the database to refuse orders already settled by card, and
' otherwise enables cmbxllx.
Imports System.ComponentModel
Imports System.Data.SqlClient


Partial Public Class FrmIcYwjs
    Inherits FormBasePage

    ''' <summary>
    ''' Rebuilds the card totals from every grid row. The boxes are set to 0.00 first. An empty or
    ''' non-numeric cell throws; a message is shown and the boxes and the deduction total stay at 0.00.
    ''' </summary>
    Public Sub Caculate_Je2()
        Dim orderItem As Integer
        Try


            Me.txt_cardGsq.Text = "0.00"
            Me.txt_cardGsqDk.Text = "0.00"
            Me.txt_cardDjq.Text = "0.00"
            Me.txt_CardXj.Text = "0.00"
            Me.txt_CardJf.Text = "0.00"

            ' These sums accumulate in form-level fields, so they must start at zero on every
            ' call; they keep their values after the call returns.
            pNumCardGSQ = 0.0
            pNumCardDJQ = 0.0
            pNumCardJE = 0.0
            pNumCardJF_JE = 0.0
            pNumCardJF = 0.0
            ' With no rows, every sum stays 0 and txtDkhj becomes "0.00".
            For orderItem = 0 To DgvCardPack.Rows.Count - 1
                ' Categories are matched on exact trimmed text, and rows of any other category add
                ' nothing. A Nothing value makes ToString throw, and a DBNull value gives "",
                ' which CDbl rejects; both land in the Catch.
                If DgvCardPack.Rows(orderItem).Cells("ColXmlb").Value.ToString.Trim = "工时券" Then
                    pNumCardGSQ = pNumCardGSQ + CDbl(DgvCardPack.Rows(orderItem).Cells("Colbcsysl").Value.ToString.Trim)
                ElseIf DgvCardPack.Rows(orderItem).Cells("ColXmlb").Value.ToString.Trim = "代金券" Then
                    pNumCardDJQ = pNumCardDJQ + CDbl(DgvCardPack.Rows(orderItem).Cells("Colbcsysl").Value.ToString.Trim)
                ElseIf DgvCardPack.Rows(orderItem).Cells("ColXmlb").Value.ToString.Trim = "现金" Then
                    pNumCardJE = pNumCardJE + CDbl(DgvCardPack.Rows(orderItem).Cells("Colbcsysl").Value.ToString.Trim)
                ElseIf DgvCardPack.Rows(orderItem).Cells("ColXmlb").Value.ToString.Trim = "积分" Then
                    ' A points row adds its quantity times its unit price from Colxmdj to the
                    ' money total, for example 200 × 0.05 = 10. pNumCardJF keeps the raw point
                    ' count, 200.
                    pNumCardJF_JE = pNumCardJF_JE + CDbl(DgvCardPack.Rows(orderItem).Cells("Colbcsysl").Value.ToString.Trim) * CDbl(DgvCardPack.Rows(orderItem).Cells("Colxmdj").Value.ToString.Trim)
                    pNumCardJF = pNumCardJF + CDbl(DgvCardPack.Rows(orderItem).Cells("Colbcsysl").Value.ToString.Trim)
                End If
            Next
            ' CLng rounds half to even and the \ 1 leaves the whole number unchanged, so 13.5
            ' becomes 14 and 12.5 becomes 12.
            pNumCardJF_JE = CLng(pNumCardJF_JE) \ 1
            ' The Doubles are converted to text without a format, so 30 shows as "30", not
            ' "30.00".
            Me.txt_cardGsq.Text = pNumCardGSQ
            ' The same total fills both boxes.
            Me.txt_cardGsqDk.Text = pNumCardGSQ
            Me.txt_cardDjq.Text = pNumCardDJQ
            Me.txt_CardXj.Text = pNumCardJE
            Me.txt_CardJf.Text = pNumCardJF_JE
            ' The raw point count is left out, so 30 + 20 + 0 + 10 gives "60.00".
            Me.txtDkhj.Text = Format(pNumCardGSQ + pNumCardDJQ + pNumCardJE + pNumCardJF_JE, "###0.00")

        Catch ERR As Exception
            pNumCardGSQ = 0.0
            pNumCardDJQ = 0.0
            pNumCardJE = 0.0
            pNumCardJF_JE = 0.0
            pNumCardJF = 0.0
            Me.txtDkhj.Text = "0.00"
            MsgBox("卡内项目数据格式不正确,请校正!", MsgBoxStyle.Exclamation, "系统提示")
        End Try

    End Sub

#Region "金额包括工时券"

    ''' <summary>
    ''' Handling this event replaces the grid's own error dialog with this message.
    ''' </summary>
    Private Sub DgvCardPack_DataError(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DgvCardPack.DataError
        Try
            MsgBox("本次使用金额录入格式不正确,请校正!", MsgBoxStyle.Exclamation, "系统提示")
        Catch ex As Exception

        End Try
    End Sub

   
#End Region

#Region "事件捷径"


    Private Sub tx_gshj_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tx_gshj.KeyPress
        ' Only digits, '.' and Backspace get through. A text that is still not numeric is caught
        ' by Validating.
        If Char.IsNumber(e.KeyChar) = False And e.KeyChar <> "." And e.KeyChar <> ChrW(Keys.Back) Then e.Handled = True
    End Sub

    Private Sub tx_gshj_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles tx_gshj.Validating
        ' Normalizing comes before the ReadOnly check, so even a read-only box ends up with
        ' numeric text.
        tx_gshj.Text = modPublic.QuanJiaoConvert(tx_gshj.Text).ToString.Trim()
        If tx_gshj.Text.Trim = "" Then tx_gshj.Text = "0.00"
        If Not IsNumeric(tx_gshj.Text.Trim) Then
            MsgBox("输入格式错误!", MsgBoxStyle.Exclamation, "系统提示")
            tx_gshj.Text = "0.00"
            tx_gshj.Focus()
        End If
        ' A read-only box does not trigger the recalculation.
        If tx_gshj.ReadOnly Then
            Exit Sub
        End If
        Caculate_Je1()

    End Sub

    Private Sub tx_xlclhj_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tx_xlclhj.KeyPress
        If Char.IsNumber(e.KeyChar) = False And e.KeyChar <> "." And e.KeyChar <> ChrW(Keys.Back) Then e.Handled = True
    End Sub

    Private Sub tx_xlclhj_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles tx_xlclhj.Validating
        tx_xlclhj.Text = modPublic.QuanJiaoConvert(tx_xlclhj.Text).ToString.Trim()
        If tx_xlclhj.Text.Trim = "" Then tx_xlclhj.Text = "0.00"
        If Not IsNumeric(tx_xlclhj.Text.Trim) Then
            MsgBox("输入格式错误!", MsgBoxStyle.Exclamation, "系统提示")
            tx_xlclhj.Text = "0.00"
            tx_xlclhj.Focus()
        End If
        If tx_xlclhj.ReadOnly Then
            Exit Sub
        End If
        Caculate_Je1()
    End Sub

    Private Sub tx_xsclhj_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tx_xsclhj.KeyPress
        ' This box and tx_qthj also accept '-', so negative amounts can be entered.
        If Char.IsNumber(e.KeyChar) = False And e.KeyChar <> "-" And e.KeyChar <> "." And e.KeyChar <> ChrW(Keys.Back) Then e.Handled = True
    End Sub

    Private Sub tx_xsclhj_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles tx_xsclhj.Validating
        tx_xsclhj.Text = modPublic.QuanJiaoConvert(tx_xsclhj.Text).ToString.Trim()
        If tx_xsclhj.Text.Trim = "" Then tx_xsclhj.Text = "0.00"
        If Not IsNumeric(tx_xsclhj.Text.Trim) Then
            MsgBox("输入格式错误!", MsgBoxStyle.Exclamation, "系统提示")
            tx_xsclhj.Text = "0.00"
            tx_xsclhj.Focus()
        End If
        If tx_xsclhj.ReadOnly Then
            Exit Sub
        End If
        Caculate_Je1()
    End Sub

    Private Sub tx_qthj_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tx_qthj.KeyPress
        If Char.IsNumber(e.KeyChar) = False And e.KeyChar <> "-" And e.KeyChar <> "." And e.KeyChar <> ChrW(Keys.Back) Then e.Handled = True
    End Sub

    Private Sub tx_qthj_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles tx_qthj.Validating
        tx_qthj.Text = modPublic.QuanJiaoConvert(tx_qthj.Text).ToString.Trim()
        If tx_qthj.Text.Trim = "" Then tx_qthj.Text = "0.00"
        If Not IsNumeric(tx_qthj.Text.Trim) Then
            MsgBox("输入格式错误!", MsgBoxStyle.Exclamation, "系统提示")
            tx_qthj.Text = "0.00"
            tx_qthj.Focus()
        End If
        If tx_qthj.ReadOnly Then
            Exit Sub
        End If
        Caculate_Je1()
    End Sub

    Private Sub ED_SKJE_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ED_SKJE.Validating
        ED_SKJE.Text = modPublic.QuanJiaoConvert(ED_SKJE.Text).ToString.Trim()
        ' Assigning CDbl(0.0) gives the text "0", which the Format below turns into "0.00".
        If ED_SKJE.Text.ToString.Trim.Length = 0 Then ED_SKJE.Text = CDbl(0.0)
        If Not IsNumeric(ED_SKJE.Text.ToString.Trim) Then
            MsgBox("输入格式错误!", MsgBoxStyle.Exclamation, "系统提示")
            ED_SKJE.Text = CDbl(0.0)
            ED_SKJE.Focus()
        End If
        ED_SKJE.Text = Format(Convert.ToDouble(ED_SKJE.Text.ToString.Trim), "###0.00")
        ' For example, with a receivable of 100.00 and an entered 120, the message appears and the
        ' box is set back to the receivable value.
        If Convert.ToDouble(Ed_bcyszk.Text.ToString.Trim) < Convert.ToDouble(ED_SKJE.Text.ToString.Trim) Then
            MsgBox("收款金额 > 本次应收帐款, 请按应收帐款收钱!", MsgBoxStyle.Exclamation, "系统提示")
            ED_SKJE.Text = Format(Ed_bcyszk.Text, "###0.00")
            ED_SKJE.Focus()
        Else
            
        End If

    End Sub


    Private Sub txtWtsh_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtWtsh.Validating
        Dim ldstmp As DataSet
        Dim strsql As String
        Dim strfjsdjh As String = ""
        ' An empty or read-only box skips both queries.
        If txtWtsh.Text = "" Then
            Exit Sub
        End If
        If txtWtsh.ReadOnly Then
            Exit Sub
        End If
        txtWtsh.Text = modPublic.QuanJiaoConvert(txtWtsh.Text)

        ' This looks up the first matching fjsdjh among tb_jswts rows whose ffjsbz is not 'T'.
        ' Quotes are doubled so the typed text stays inside the literal. With no match, strfjsdjh
        ' stays "".
        strsql = "select fjsdjh from " & modPublic.gPara.gstrSvwName.Trim & ".dbo.tb_jswts with(nolock) where ffjsbz<>'T' and fwtsh='" & txtWtsh.Text.Trim.Replace("'", "''") & "' "
        ldstmp = modPublic.GetDataset(strsql)
        If ldstmp.Tables(0).Rows.Count > 0 Then
            strfjsdjh = ldstmp.Tables(0).Rows(0).Item("fjsdjh").ToString.Trim
        End If

        ''检查委托单号是否已做结算
        strsql = "select fdjh from tb_card_operate with(nolock) where fopertype='维修保养' and fdjh<>'' and  " + _
                    "(fdjh='" & strfjsdjh.Replace("'", "''") & "' or fdjh='" & txtWtsh.Text.Trim.Replace("'", "''") & "') and fcmpno='" & modPublic.gPara.gstrSSTCODE.Trim.Replace("'", "''") & "' "
        ' The query matches '维修保养' card operations for the current fcmpno whose fdjh equals either
        ' the looked-up number or the typed one. The fdjh<>'' condition keeps an empty strfjsdjh
        ' from matching blank rows.
        If modPublic.GetDataset(strsql).Tables(0).Rows.Count > 0 Then
            MsgBox("委托工单【" & txtWtsh.Text.Trim & "】已做过结算!", MsgBoxStyle.Exclamation, "系统提示")
            txtWtsh.Text = ""
            Exit Sub
        Else
            ' cmbxllx is only enabled here, never disabled, so a refused order leaves it as it
            ' was.
            cmbxllx.Enabled = True
        End If

    End Sub
    
#End Region

End Class
