' Sets up the card-issuing form and handles keyboard navigation and vehicle plate lookup. On load
' it stops the super user and locks several contact fields. It then fills the drop-down lists from
' card parameter, process and staff tables for the company code, and sets defaults for deposit,
' fee, operator and expiry date. Pressing F2 in the plate box opens one vehicle lookup dialog,
' chosen by Pstr_Icream and Pstr_Icream_Name. When the dialog closes, the plate is read back from
' PWTSH and TxtfkPzh_Validated is called directly, with strPzh, strPortName and strPwd kept as
' shared form state.
Partial Public Class FrmIcOperateFK
    Inherits FormBasePage

    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Enter moves focus to the next control, including non-tab-stop and nested controls but
        ' without wrapping. The remark box is excluded so Enter reaches it normally.
        If e.KeyChar = Chr(13) And Not ActiveControl.Name = "Txtfkremark" Then
            SelectNextControl(ActiveControl, True, False, True, False)
        End If
    End Sub

    Private Sub FrmIcOperateFK_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A super user gets a message and a disabled form, and returns before any list is filled.
        If gPara.gstrUserName.Trim() = "超级用户" Then
            MsgBox("超级用户不能开展会员业务,请用其他用户登录!", MsgBoxStyle.Information, "系统提示")
            Me.Enabled = False
            Exit Sub
        End If

        txtQQ.ReadOnly = True
        txtWxh.ReadOnly = True
        txtEmail.ReadOnly = True
        txtAddress.ReadOnly = True
        cmbClxz.Enabled = False
        CmbFkClass.Items.Clear()
        ' Card classes go through subAddCmb1 with the number and name columns. The vehicle nature
        ' list below is scoped by gPara.gstrSSTCODE instead of strCmpno.
        subAddCmb1("select fclsno,fclsname from tb_card_class with(nolock) where fcmpno='" & strCmpno & "' order by fclsno asc ", CmbFkClass, False)
        cmbClxz.Items.Clear()
        subAddCmb("select fparaname from tb_card_para with(nolock) where fcmpno='" & gPara.gstrSSTCODE.Trim & "' and fparatype='车辆性质' order by forder ", cmbClxz, False)
        CmbFkhj.Items.Clear()
        subAddCmb("select fprocess from tb_card_process with(nolock) where fcmpno='" & strCmpno & "' order by fprocess asc ", CmbFkhj, False)
        CmbSeller.Items.Clear()
        ' Sellers are every staff row ordered by staff code. Service advisors below are only
        ' distinct names flagged fisfwgw='是'.
        subAddCmb("select fxm from " & gPara.gstrSvwName.Trim & ".dbo.tb_zgxx with(nolock) order by fzgdm", CmbSeller, True)
        cmbFwgw.Items.Clear()
        subAddCmb("select distinct fxm from " & gPara.gstrSvwName.Trim & ".dbo.tb_zgxx with(nolock) where fisfwgw='是'", cmbFwgw, True)
        cmbZy.Items.Clear()
        subAddCmb("select fparaname from tb_card_para with(nolock) where fcmpno='" & strCmpno & "' and fparatype='职业' order by forder ", cmbZy, False)
        cmbXl.Items.Clear()
        subAddCmb("select fparaname from tb_card_para with(nolock) where fcmpno='" & strCmpno & "' and fparatype='学历信息' order by forder ", cmbXl, True)
        cmbHyzk.Items.Clear()
        subAddCmb("select fparaname from tb_card_para with(nolock) where fcmpno='" & strCmpno & "' and fparatype='婚姻状况' order by forder ", cmbHyzk, True)
        cmbsypl.Items.Clear()
        subAddCmb("select fparaname from tb_card_para with(nolock) where fcmpno='" & strCmpno & "' and fparatype='车辆使用频率' order by forder ", cmbsypl, True)

        CmbFkIsyj.Text = "无"
        TxtFkdpstmoney.ReadOnly = True
        CmbFkFree.Text = "否"
        TxtFkfy.ReadOnly = True
        TxtFkUser.Text = gPara.gstrUserName.Trim()
        Dim dtmNow As DateTime = GetDateTime()
        Dim dtmYxq As DateTime = GetDateTime().AddYears(CInt(PInt_ValidYear))
        ' The expiry date is GetDateTime plus PInt_ValidYear years, so a value of 2 shows the same
        ' day and time two years ahead.
        DtpFkYxrq.Value = GetDateTime().AddYears(CInt(PInt_ValidYear))
        ' The card box only accepts the digits after the fixed prefix. For example, PIcLen 10 with
        ' PIcStart "88" allows 8 characters.
        TxtFkIckh.MaxLength = (PIcLen - PIcStart.Length)

        ' A card type of "T" gives a 4-character strPwd and "M" gives 6. Any other type leaves
        ' strPwd as it was.
        If PIcType.ToString().Trim() = "T" Then
            strPwd = "FFFF"
        ElseIf PIcType.ToString().Trim() = "M" Then
            strPwd = "FFFFFF"
        End If
        TxtFkPzh.Focus()
    End Sub

    Private Sub TxtfkPzh_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtFkPzh.KeyDown
        Dim frmLookCl_Icream As frmLookCl_Icream
        Dim frmLookCl_Crs As frmLookCl_Crs
        Dim frmLookCl_GM As frmLookCl_GM
        Dim frmLookCl_BRADETO As frmLookCl_BRADETO
        Dim frmLookCl As frmLookCl
        Dim frmSelPort As frmSelPort
        Dim frmLookCl_IcreamPort As frmLookCl_Icream
        Dim frmLookCl_CrsPort As frmLookCl_Crs

        ' strPzh is refreshed on every key down, not only for F2.
        strPzh = TxtFkPzh.Text.Trim()

        Try
            ' Lookup runs only on F2 while the plate box is editable.
            If e.KeyValue = Keys.F2 And Not TxtFkPzh.ReadOnly Then
                ' The ICREAM and Crs lookups are opened with "", "F", "". The 上海通用 and 一汽大众
                ' lookups get "T", "T". Unmatched settings fall through to frmLookCl.
                If (Pstr_Icream = "T" And Pstr_Icream_Name = "ICREAM") Then
                    frmLookCl_Icream = New frmLookCl_Icream(strPzh, "", "F", "")
                    frmLookCl_Icream.ShowDialog()
                    frmLookCl_Icream.Dispose()
                ElseIf (Pstr_Icream = "T" And Pstr_Icream_Name = "Crs") Then
                    frmLookCl_Crs = New frmLookCl_Crs(strPzh, "", "F", "")
                    frmLookCl_Crs.ShowDialog()
                    frmLookCl_Crs.Dispose()
                ElseIf (Pstr_Icream = "T" And Pstr_Icream_Name = "上海通用") Then
                    frmLookCl_GM = New frmLookCl_GM(strPzh, "T", "T", "")
                    frmLookCl_GM.ShowDialog()
                    frmLookCl_GM.Dispose()
                ElseIf (Pstr_Icream = "T" And Pstr_Icream_Name = "一汽大众") Then
                    frmLookCl_BRADETO = New frmLookCl_BRADETO(strPzh, "T", "T", "")
                    frmLookCl_BRADETO.ShowDialog()
                    frmLookCl_BRADETO.Dispose()
                ElseIf (Pstr_Icream = "T" And Pstr_Icream_Name = "Icream + Crs") Then
                    frmSelPort = New frmSelPort
                    frmSelPort.ShowDialog()
                    frmSelPort.Dispose()

                    ' The port picked in frmSelPort decides between the Icream and Crs lookups.
                    ' Any other value opens neither.
                    strPortName = frmSelPort.strPortName

                    If strPortName = "Icream" Then
                        frmLookCl_IcreamPort = New frmLookCl_Icream(strPzh, "", "F", "")
                        frmLookCl_IcreamPort.ShowDialog()
                        frmLookCl_IcreamPort.Dispose()
                    ElseIf strPortName = "Crs" Then
                        frmLookCl_CrsPort = New frmLookCl_Crs(strPzh, "", "F", "")
                        frmLookCl_CrsPort.ShowDialog()
                        frmLookCl_CrsPort.Dispose()
                    End If

                Else
                    frmLookCl = New frmLookCl(strPzh, "", "F", "")
                    frmLookCl.ShowDialog()
                    frmLookCl.Dispose()
                End If

                ' After every branch, even when no lookup opened, the plate is overwritten from
                ' PWTSH. Validation is then run with Nothing for both arguments.
                strPzh = PWTSH
                TxtFkPzh.Text = strPzh

                TxtfkPzh_Validated(Nothing, Nothing)
            End If

        Catch ex As Exception
            ' Any error from the dialogs or validation is shown with its full text rather than
            ' rethrown.
            MsgBox(ex.ToString())
        End Try
    End Sub
End Class
