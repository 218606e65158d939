Imports System.Data.SqlClient
Imports DBUtility.DbHelperSQL
Partial Public Class FrmIcDepositRegister_Handle              '普通卡，钱包卡一次性发放
    Inherits FormBasePage

    '将Enter换成Tab键
    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Enter moves focus forward like Tab. Controls without TabStop are included, and focus
        ' does not wrap past the last control.
        If e.KeyChar = Chr(13) Then Me.SelectNextControl(Me.ActiveControl, True, False, True, False)
    End Sub

#Region "页面一些特定的设置"
    Private Sub FrmIcDepositRegister_Handle_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '【超级用户不能开展会员业务】
        If gPara.gstrUserName.Trim = "超级用户" Then
            MsgBox("超级用户不能开展会员业务,请用其他用户登录!", MsgBoxStyle.Information, "系统提示")
            ' Disabling the whole form blocks every input. Exit Sub also skips loading the lists
            ' and the grid.
            Me.Enabled = False
            Exit Sub
        End If
        strLjjf = CStr(GetParaValue("累计积分升级"))
        '初始化业务类型
        strSql = " select fopername from tb_card_operation with(nolock) where fcmpno='" & gPara.gstrSSTCODE.Trim & "' and fopername<>'会员储值' " & vbCrLf
        strSql &= "order by fno " & vbCrLf
        subAddCmb(strSql, CmbYwType, False)
        '初始化卡物品
        subAddCmb("select fitemtype from tb_card_itemtype where fcmpno='" & gPara.gstrSSTCODE.Trim & "'  and fitemtype<>'现金' order by fpxh", Me.ckbItemType, False)
        '赠送物品
        Me.DgvTcxs.AutoGenerateColumns = False
        Me.Coltcbh.DataPropertyName = "fpackno"
        Me.colFfhj.DataPropertyName = "fopername"
        Me.Colxmbh.DataPropertyName = "Fitemno"
        Me.Colxmlb.DataPropertyName = "Fitemtype"
        Me.Colxmmc.DataPropertyName = "Fitemname"
        Me.Coldj.DataPropertyName = "fprice"
        Me.Colxmsl.DataPropertyName = "Fqty"
        Me.Colbzsm.DataPropertyName = "Fremark"
        Me.colYxq.DataPropertyName = "fyxq"
        Me.colTcmc.DataPropertyName = "fpackname"
        showPackageMx()
        strMyFlag = "F"
        If PIcType = "C" Then
            BtnRead.Visible = False
            ' The card box takes over the width of the hidden read button, so the row keeps its
            ' layout.
            Me.TxtIckh.Width = Me.TxtIckh.Width + Me.BtnRead.Width
            BtnWrite.Text = "发放"
        End If
        ' The box holds the card number without its prefix. Stored numbers include it, so with
        ' PIcLen 10 and a 2-character prefix the box accepts 8 characters.
        Me.TxtIckh.MaxLength = PIcLen - PIcStart.Length

    End Sub

    Private Sub TxtPzh_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtPzh.KeyDown
        '表只读
        If TxtPzh.ReadOnly = True Then Exit Sub
        ' Full-width characters are converted before the text is used for lookup.
        TxtPzh.Text = CStr(QuanJiaoConvert(Me.TxtPzh.Text.Trim))
        strPzh = TxtPzh.Text.Trim
        Try
            ' KeyValue 113 is F2.
            If e.KeyValue = 113 And TxtPzh.ReadOnly = False Then
                Dim frmcll As New frmLookCl(strPzh, "", "F", "")
                frmcll.ShowDialog()
                frmcll.Dispose()
                ' The plate is taken from PWTSH after the dialog closes and then validated
                ' directly, without waiting for focus to leave the box.
                strPzh = PWTSH
                Me.TxtPzh.Text = strPzh
                TxtPzh_Validated(Nothing, Nothing)
            End If
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.OkOnly)
        End Try
    End Sub

    Private Sub TxtPzh_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtPzh.Validated
        '表只读
        If TxtPzh.ReadOnly = True Then Exit Sub
        ' An empty plate skips the lookup but still falls through and enables the editing
        ' controls.
        If TxtPzh.Text.Trim <> "" Then
            TxtPzh.Text = CStr(QuanJiaoConvert(Me.TxtPzh.Text.Trim))
            strSql = "select fdph,ffdjh,fcllx,convert(char(10),flzrq,120) as flzrq,fkhmc,flxr,flxdz,flxdh,fdhqh,fmobile,fyb " & vbCrLf
            ' The plate is matched with LIKE '%...%', so a partial plate can match several
            ' vehicles. Several matches open the picker below.
            strSql &= "from " & gPara.gstrSvwName.Trim & ".dbo.tb_cl with(nolock) where fpzh like '%" & Me.TxtPzh.Text.ToString.Trim.Replace("'", "''") & "%'"
            Dim dtset As DataSet = DBUtility.DbHelperSQL.Query(strSql)
            ' Only an exact single match fills the fields directly.
            If dtset.Tables(0).Rows.Count = 1 Then
                Me.TxtDph.Text = dtset.Tables(0).Rows(0).Item("fdph").ToString.Trim
                Me.TxtCllx.Text = dtset.Tables(0).Rows(0).Item("fcllx").ToString.Trim
                Me.TxtKhmc.Text = dtset.Tables(0).Rows(0).Item("fkhmc").ToString.Trim
                Me.TxtLxr.Text = dtset.Tables(0).Rows(0).Item("flxr").ToString.Trim
                Me.TxtLxdh.Text = dtset.Tables(0).Rows(0).Item("flxdh").ToString.Trim
                Me.Txtmobile.Text = dtset.Tables(0).Rows(0).Item("fmobile").ToString.Trim
            Else
                If dtset.Tables(0).Rows.Count > 1 Then
                    Dim frmcll As New frmLookCl(Me.TxtPzh.Text.Trim, "", "F", "")
                    frmcll.ShowDialog()
                    frmcll.Dispose()
                    strPzh = PWTSH
                    Me.TxtPzh.Text = strPzh
                    ' The picked plate is validated again. If it still matches several vehicles,
                    ' the picker opens again.
                    TxtPzh_Validated(Nothing, Nothing)
                Else
                    MsgBox("系统中不存在牌照号为[" & Me.TxtPzh.Text.ToString.Trim & "]的车辆!", MsgBoxStyle.Exclamation, "系统提示")
                    Me.TxtPzh.Focus()
                    Me.TxtPzh.Text = ""
                    ' An unknown plate returns before the controls are enabled, so editing stays
                    ' locked until a plate is found.
                    Exit Sub
                End If
            End If
        End If
        Me.CmbYwType.Enabled = True
        Me.ckbItemType.Enabled = True
        Me.txtXmmc.ReadOnly = False
        Me.txtSl.ReadOnly = False
        Me.dtpjzrq.Enabled = True
        Me.TxtRemark.ReadOnly = False
        btnIn.Enabled = True
    End Sub

    '读卡查询
    Private Function get_cardInfo(ByVal strCardPara As String, ByVal strFlag As String) As Boolean
        If strFlag = "ICKH" Then
            ' Style 120 with char(10) returns dates as yyyy-mm-dd text, which CDate and the string
            ' comparison further down rely on.
            strSql = " select fmcardno,fcardnoold,a.Fclsno,convert(char(10),fissudate,120) as fissudate, " & vbCrLf &
                            "convert(char(10),fvaliddate,120) as fvaliddate,ffree,Fcardmoney,fdeposit,fdpstmoney,fprocess,fywy, " & vbCrLf &
                            "fintroduser, fstate, fuser, fpzh, fdph, ffdjh, fcllx, convert(char(10),flzrq,120) as flzrq, fkhmc, Flxr, fdhqh, Flxdh, Fmobile, Fdz, Fyb, " & vbCrLf &
                            "Femail, Fsfzh, convert(char(10),Fbirthday,120) as Fbirthday, Fregion, fresidence, fdistance, Fsex, Fmarried, Fchildnum, fcontime, fconway, fzy, " & vbCrLf &
                            "fposition, fhobby, fsrsp,fremark, Fgsmoney, Fdjmoney, Fpoint, Fmoney,b.fclsname" & vbCrLf &
                            "from tb_card_member a with(nolock) left join tb_card_class b with(nolock) on a.fclsno=b.fclsno and a.fcmpno=b.fcmpno " & vbCrLf
            strSql &= " where a.fmcardno='" + strCardPara.Replace("'", "''") + "' and a.fcmpno='" & strCmpno & "'"
        Else
            strSql = " select fmcardno,fcardnoold,a.Fclsno,convert(char(10),fissudate,120) as fissudate, " & vbCrLf &
                            "convert(char(10),fvaliddate,120) as fvaliddate,ffree,Fcardmoney,fdeposit,fdpstmoney,fprocess,fywy, " & vbCrLf &
                            "fintroduser, fstate, fuser, fpzh, fdph, ffdjh, fcllx, convert(char(10),flzrq,120) as flzrq, fkhmc, Flxr, fdhqh, Flxdh, Fmobile, Fdz, Fyb, " & vbCrLf &
                            "Femail, Fsfzh, convert(char(10),Fbirthday,120) as Fbirthday, Fregion, fresidence, fdistance, Fsex, Fmarried, Fchildnum, fcontime, fconway, fzy, " & vbCrLf &
                            "fposition, fhobby, fsrsp,fremark, Fgsmoney, Fdjmoney, Fpoint, Fmoney,b.fclsname " & vbCrLf &
                            " from tb_card_member a with(nolock) left join tb_card_class b with(nolock) on a.fclsno=b.fclsno and a.fcmpno=b.fcmpno "
            strSql &= " where a.fPZH='" & strCardPara.Replace("'", "''") & "' and a.fcmpno='" & strCmpno & "'"
        End If
        dstmp = GetDataset(strSql)
        If strFlag = "PZH" Then
            If dstmp.Tables(0).Rows.Count = 0 Then
                TxtPzh.Text = ""
                Me.TxtPzh.Focus()
                strSuccFlag = "F"
                MsgBox("系统中不存在牌照号为[" + strCardPara + "]的会员卡记录！", MsgBoxStyle.Exclamation, "系统提示")
                Return False
            Else
                ' The plate match is exact, but if several cards share a plate, only the first row
                ' returned decides the state check and the fields filled below.
                strState = dstmp.Tables(0).Rows(0).Item("fstate").ToString.Trim
                If strState <> "正常" Then
                    TxtIckh.Text = ""
                    Me.TxtIckh.Focus()
                    strSuccFlag = "F"
                    MsgBox("该卡" & dstmp.Tables(0).Rows(0).Item("fmcardno").ToString.Trim.Substring(PIcStart.Trim.Length) & "是:[" & strState & "]状态,请查看！", MsgBoxStyle.Critical, "系统提示")
                    Return False
                End If
            End If
        End If
        If strFlag = "ICKH" Then
            If dstmp.Tables(0).Rows.Count = 0 Then
                TxtIckh.Text = ""
                Me.TxtIckh.Focus()
                strSuccFlag = "F"
                ' strCardPara must be at least as long as the prefix, or Substring raises an
                ' exception.
                MsgBox("系统中不存在卡号为[" + strCardPara.Substring(PIcStart.Trim.Length) + "]的记录！", MsgBoxStyle.Exclamation, "系统提示")
                Return False
            Else
                strState = dstmp.Tables(0).Rows(0).Item("fstate").ToString.Trim
                If strState <> "正常" Then
                    TxtIckh.Text = ""
                    Me.TxtIckh.Focus()
                    strSuccFlag = "F"
                    MsgBox("该卡" & dstmp.Tables(0).Rows(0).Item("fmcardno").ToString.Trim.Substring(PIcStart.Trim.Length) & "是:[" & strState & "]状态,请查看！", MsgBoxStyle.Critical, "系统提示")
                    Return False
                End If
            End If
        End If
        Dim strTime As String = String.Empty
        strTime = dstmp.Tables(0).Rows(0).Item("fvaliddate").ToString.Trim
        ' Both sides are formatted as fixed-width yyyy-MM-dd text, so comparing the strings gives
        ' date order. A card that expires today compares equal, is not rejected, and stays usable
        ' for the whole day.
        If Format(CDate(strTime), "yyyy-MM-dd") < Format(GetDateTime, "yyyy-MM-dd") Then
            MsgBox("该卡[" & dstmp.Tables(0).Rows(0).Item("fmcardno").ToString.Trim.Substring(PIcStart.Trim.Length) & "]已于" & Format(CDate(strTime), "yyyy-MM-dd") & "过期!", MsgBoxStyle.Critical, "系统提示")
            Return False
        Else
            ' Stripping the prefix here must match MaxLength set at load, so the number typed back
            ' in has the same width.
            Me.TxtIckh.Text = dstmp.Tables(0).Rows(0).Item("fmcardno").ToString.Trim.Substring(PIcStart.Trim.Length)
            Me.TxtPzh.Text = dstmp.Tables(0).Rows(0).Item("fpzh").ToString.Trim
            Me.TxtDph.Text = dstmp.Tables(0).Rows(0).Item("fdph").ToString.Trim
            Me.TxtCllx.Text = dstmp.Tables(0).Rows(0).Item("fcllx").ToString.Trim
            Me.TxtKhmc.Text = dstmp.Tables(0).Rows(0).Item("fkhmc").ToString.Trim
            Me.TxtLxr.Text = dstmp.Tables(0).Rows(0).Item("flxr").ToString.Trim
            Me.TxtLxdh.Text = dstmp.Tables(0).Rows(0).Item("flxdh").ToString.Trim
            Me.Txtmobile.Text = dstmp.Tables(0).Rows(0).Item("fmobile").ToString.Trim
            Me.txtfksm.Text = dstmp.Tables(0).Rows(0).Item("fremark").ToString.Trim

            strValidate = dstmp.Tables(0).Rows(0).Item("fValiddate").ToString.Trim
            ' The class is shown as "number|name", and the number is also kept separately in
            ' strClass.
            Me.TxtClass.Text = dstmp.Tables(0).Rows(0).Item("fclsno").ToString.Trim & "|" & dstmp.Tables(0).Rows(0).Item("fclsname").ToString.Trim
            strClass = dstmp.Tables(0).Rows(0).Item("fclsno").ToString.Trim
            ' fclsno must be numeric. CInt raises an exception for empty or non-numeric text.
            intClass = CInt(strClass)
            Return True
        End If
    End Function

#End Region

End Class
