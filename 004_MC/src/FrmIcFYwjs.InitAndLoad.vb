' Sets up a settlement form: on load it turns the form off for the super user, otherwise resets
' every field and moves focus to txtWtsh. InitValue puts text boxes back to empty, amount boxes to
' "0.00" and the form's running amounts to zero, and the Enter key steps focus through the
' controls.
Partial Public Class FrmIcFYwjs
    Inherits FormBasePage

#Region "变量定义"
#End Region

    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Enter moves focus to the next control in forward order, nested controls included and
        ' without wrapping; in txtRemark Enter is not redirected.
        If e.KeyChar = ChrW(Keys.Enter) And Me.ActiveControl.Name <> "txtRemark" Then
            Me.SelectNextControl(Me.ActiveControl, True, False, True, False)
        End If
    End Sub

    Public Sub InitValue()
        TxtXkIckh.Text = ""
        TxtXkClass.Text = ""
        txtRemark.Text = ""
        txtXkpzh.Text = ""
        txtXkcllx.Text = ""
        txtXkDph.Text = ""
        TxtXklxdh.Text = ""
        TxtXklzrq.Text = ""
        txtxkmobile.Text = ""

        TxtXkkhmc.Text = ""
        txtXklxr.Text = ""

        txtGsyhl.Text = "0.00"
        txtPjyhl.Text = "0.00"
        txtXsyhl.Text = "0.00"

        txtYJsdjh.Text = ""
        txtJsdjh.Text = ""
        txtWtsh.Text = ""

        tx_gshj.Text = "0.00"
        tx_xlclhj.Text = "0.00"
        tx_xsclhj.Text = "0.00"
        tx_qthj.Text = "0.00"

        ED_GSF.Text = "0.00"
        ED_XLPJJE.Text = "0.00"
        ED_XSPJJE.Text = "0.00"
        tx_ssqthj.Text = "0.00"
        Ed_Zje.Text = "0.00"
        ED_YHJE.Text = "0.00"
        Ed_bcyszk.Text = "0.00"
        ED_SKJE.Text = "0.00"

        txt_cardGsq.Text = "0.00"
        txt_cardGsqDk.Text = "0.00"
        txt_cardDjq.Text = "0.00" '代金券
        txt_CardXj.Text = "0.00" '储值
        txt_CardJf.Text = "0.00" '积分
        txtRemark.Text = ""
        txtRemark1.Text = ""
        txtGsyh.Text = "0.00"
        txtclyh.Text = "0.00"
        ' The form-level amounts and card balances are zeroed with the visible boxes, so a new
        ' settlement starts from nothing.
        lnGsmoney = 0.0
        lnDjmoney = 0.0
        lnMoney = 0.0
        lnAddPoint = 0.0
        lnOldPoint = 0.0
        lnNewPoint = 0.0
        lnljfy = 0.0
        pNumCardGSQ = 0.0
        pNumCardDJQ = 0.0
        pNumCardJE = 0.0
        pNumCardJF = 0.0


    End Sub


    Private Sub FrmIcFYwjs_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If gPara.gstrUserName.Trim = "超级用户" Then
            MsgBox("超级用户不能开展会员业务,请用其他用户登录!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "系统提示")
            ' Disabling the form and leaving here skips InitValue and the focus step below.
            Me.Enabled = False
            Exit Sub
        End If
        txtWtsh.ReadOnly = False
        Call InitValue()
        ' The card box length is PIcLen less the length of PIcStart, e.g. 10 and "88" give 8
        ' characters.
        TxtXkIckh.MaxLength = PIcLen - PIcStart.Length
        txtWtsh.Focus()
    End Sub
End Class
