' Fills the vehicle and contact fields when a plate number is chosen, and prints the settlement
' receipt. A chosen plate is first looked up in tb_cl in the database named by gPara.gstrSvwName,
' then in Tb_card_car filtered by card number and company code. The print button picks a
' FastReport template from the company code and the settlement type. The lookup also stores ffdjh
' in strFfdjh_dc for other code in the class.
Partial Public Class FrmIcYwjs_WK
    Inherits FormBasePage

    '带出客户的信息

    Private Sub cmbDph_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDph.SelectedIndexChanged
        ' Returns without changing any field when the combo is disabled, blank, or
        ' Pstr_CarMemberYkdc is "F".
        If cmbDph.Enabled = False Then
            Exit Sub
        End If
        If cmbDph.Text.Trim = "" Then
            Exit Sub
        End If
        If Pstr_CarMemberYkdc = "F" Then
            Exit Sub
        End If

        Dim Dtb As DataSet

        ' Single quotes in the plate are doubled so they cannot end the SQL literal.
        Dim Strsql As String = "select * from " & gPara.gstrSvwName.Trim & ".dbo.tb_cl with(nolock) where fdph='" & Replace(cmbDph.Text.Trim, "'", "''") & "' "
        Dtb = GetDataset(Strsql)
        ' If several rows match, only the first is used.
        If Dtb.Tables(0).Rows.Count >= 1 Then
            txtXkpzh.Text = Dtb.Tables(0).Rows(0).Item("fpzh").ToString.Trim
            txtXkcllx.Text = Dtb.Tables(0).Rows(0).Item("fcllx").ToString.Trim
            txtClxz.Text = Dtb.Tables(0).Rows(0).Item("fclxz").ToString.Trim

            ' If fclxz is blank, the vehicle nature falls back to fclyt.
            If txtClxz.Text.Trim = "" Then
                txtClxz.Text = Dtb.Tables(0).Rows(0).Item("fclyt").ToString.Trim
            End If

            TxtXklzrq.Text = Format(Dtb.Tables(0).Rows(0).Item("flzrq"), "yyyy-MM-dd")
            txtXklxr.Text = Dtb.Tables(0).Rows(0).Item("flxr").ToString.Trim
            txtxkmobile.Text = Dtb.Tables(0).Rows(0).Item("fmobile").ToString.Trim
            TxtXklxdh.Text = Dtb.Tables(0).Rows(0).Item("flxdh").ToString.Trim
            strFfdjh_dc = Dtb.Tables(0).Rows(0).Item("ffdjh").ToString.Trim

        Else

            ' The card number is PIcStart followed by the typed card number; only the typed part
            ' has its quotes doubled.
            Strsql = "select * from Tb_card_car with(nolock) where fdph='" & Replace(cmbDph.Text.Trim, "'", "''") & "' and fmcardno='" & PIcStart.Trim & Replace(TxtXkIckh.Text.Trim, "'", "''") & "' " & _
            " and fcmpno='" & gPara.gstrSSTCODE.Trim & "' "
            Dtb = GetDataset(Strsql)
            ' Requires exactly one match; zero or several matches leave the fields unchanged, and
            ' this branch never sets txtClxz.
            If Dtb.Tables(0).Rows.Count = 1 Then
                txtXkpzh.Text = Dtb.Tables(0).Rows(0).Item("fpzh").ToString.Trim
                txtXkcllx.Text = Dtb.Tables(0).Rows(0).Item("fcllx").ToString.Trim
                TxtXklzrq.Text = Format(Dtb.Tables(0).Rows(0).Item("flzrq"), "yyyy-MM-dd")
                txtXklxr.Text = Dtb.Tables(0).Rows(0).Item("flxr").ToString.Trim
                txtxkmobile.Text = Dtb.Tables(0).Rows(0).Item("fmobile").ToString.Trim
                TxtXklxdh.Text = Dtb.Tables(0).Rows(0).Item("flxdh").ToString.Trim
                strFfdjh_dc = Dtb.Tables(0).Rows(0).Item("ffdjh").ToString.Trim
            End If
        End If
    End Sub

    Private Sub btnPrint_dj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint_dj.Click
        '打印，只打印结算小票，其他的票据不打印，不可配置，
        If Pstr_Print_XP = "F" Then
            MsgBox("请到【会员制度管理-基本参数设置】中启用结算小票打印！", MsgBoxStyle.Information, "系统提示")
            Exit Sub
        End If

        ' Company 74308440 uses the _0844 templates; a strJslx other than "维修保养" selects the _bj
        ' variant.
        If gPara.gstrSSTCODE = "74308440" Then
            If strJslx = "维修保养" Then
                Print_fastReport_xp("fst_ywjs_pj_0844.frx")
            Else
                Print_fastReport_xp("fst_ywjs_pj_bj_0844.frx")
            End If
        Else
            If strJslx = "维修保养" Then
                Print_fastReport_xp("fst_ywjs_pj.frx")
            Else
                Print_fastReport_xp("fst_ywjs_pj_bj.frx")
            End If
        End If

    End Sub
End Class
