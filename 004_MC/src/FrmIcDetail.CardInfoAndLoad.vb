Imports System.Windows.Forms

Partial Public Class FrmIcDetail
    Inherits FormBasePage

    '获取会员信息
    Private Function get_cardInfo(ByVal strCardPara As String, ByVal strFlag As String) As Boolean
        '查询语句
        If strFlag = "ICKH" Then
            ' The ICKH branch matches fmcardno against the full stored card number, which includes
            ' the PIcStart prefix the caller adds. Single quotes in the parameter are doubled so
            ' the value stays inside its string literal. The char(10) conversions with style 120
            ' keep only the year-month-day part of each date column.
            strSql = " select a.fmcardno,a.fcardnoold,a.Fclsno,b.fclsname,convert(char(10),a.fissudate,120) as fissudate, " & vbCrLf
            strSql += "convert(char(10),a.fvaliddate,120) as fvaliddate,a.ffree,a.Fcardmoney,a.fdeposit,a.fdpstmoney,a.fprocess,a.fywy, " & vbCrLf
            strSql += "a.fintroduser, a.fstate, a.fuser, a.fpzh,a.fdph,a.ffdjh,a.fcllx, convert(char(10),a.flzrq,120) as flzrq,a.fkhmc,a.Flxr,a.fdhqh,a.Flxdh,a.Fmobile,a.Fdz,a.Fyb, " & vbCrLf
            strSql += "a.Femail,a.Fsfzh, convert(char(10),a.Fbirthday,120) as Fbirthday,a.Fregion,a.fresidence,a.fdistance,a.Fsex,a.Fchildnum,a.fcontime,a.fzy, " & vbCrLf
            strSql += "a.fposition,a.fhobby,a.fsrsp,a.fremark,a.Fgsmoney,a.Fdjmoney,a.Fpoint,a.Fmoney, a.ftotalpoint," & vbCrLf
            strSql += "b.fclsname,a.fbxxb,a.fnjrq,a.fbyrq,a.fpassword,a.fPWDPerson,a.fPWDDateTime,a.fseller,a.ffwgw,a.flxqq,a.fclxz," & vbCrLf
            strSql += "a.Fmarried,a.fconway,a.feducation,a.fmicroletter,a.fusefrequency,a.fwebpurpose,a.fjoinactivity,a.fjoinactivitytime,a.fpreferential" & vbCrLf
            strSql += "from tb_card_member a with(nolock) left join tb_card_class b with(nolock) on a.fclsno=b.fclsno and a.fcmpno=b.fcmpno " & vbCrLf
            strSql += " where a.fmcardno='" & Replace(strCardPara, "'", "''") & "' and a.fcmpno='" & strCmpno & "'"
            dstmp = GetDataset(strSql)
        Else
            ' Any flag other than ICKH looks the member up by licence plate (fPZH) instead. The
            ' column list is the same, so the shared code below can read either result by column
            ' name.
            strSql = " select a.fmcardno,a.fcardnoold,a.Fclsno,b.fclsname,convert(char(10),a.fissudate,120) as fissudate, " & vbCrLf
            strSql += "convert(char(10),a.fvaliddate,120) as fvaliddate,a.ffree,a.Fcardmoney,a.fdeposit,a.fdpstmoney,a.fprocess,a.fywy, " & vbCrLf
            strSql += "a.fintroduser,a.fstate,a.fuser,a.fpzh,a.fdph,a.ffdjh,a.fcllx, convert(char(10),a.flzrq,120) as flzrq,a.fkhmc,a.Flxr,a.fdhqh,a.Flxdh,a.Fmobile,a.Fdz,a.Fyb, " & vbCrLf
            strSql += "a.Femail,a.Fsfzh,convert(char(10),a.Fbirthday,120) as Fbirthday, a.Fregion,a.fresidence,a.fdistance,a.Fsex,a.Fchildnum,a.fcontime,a.fzy, " & vbCrLf
            strSql += "fposition,a.fhobby,a.fsrsp,a.fremark,a.Fgsmoney,a.Fdjmoney,a.ftotalpoint,a.Fpoint,a.Fmoney, " & vbCrLf
            strSql += " b.fclsname,a.fbxxb,a.fnjrq,a.fbyrq,a.fpassword,a.fPWDPerson,a.fPWDDateTime,a.fseller,a.ffwgw,a.flxqq,a.fclxz, " & vbCrLf
            strSql += "a.Fmarried,a.fconway,a.feducation,a.fmicroletter,a.fusefrequency,a.fwebpurpose,a.fjoinactivity,a.fjoinactivitytime,a.fpreferential" & vbCrLf
            strSql += " from tb_card_member a with(nolock) " & vbCrLf
            strSql += "left join tb_card_class b with(nolock) on a.fclsno=b.fclsno and a.fcmpno=b.fcmpno " & vbCrLf
            strSql += " where a.fPZH='" & Replace(strCardPara, "'", "''") & "' and a.fcmpno='" & strCmpno & "'" & vbCrLf
            dstmp = GetDataset(strSql)
        End If

        '根据参数获取卡号信息
        If strFlag = "PZH" Then
            ' When no row is found, the input box is cleared, strSuccFlag is set to "F" and False
            ' is returned before any field is filled, so the screen keeps whatever it showed
            ' before.
            If dstmp.Tables(0).Rows.Count = 0 Then
                TxtPzh.Text = ""
                TxtPzh.Focus()
                strSuccFlag = "F"
                MsgBox("系统中不存在牌照号为[" & strCardPara & "]的会员卡记录！", MsgBoxStyle.Exclamation, "系统提示")
                Return False
            Else
                ' Only the first returned row is checked and shown. If several members share a
                ' plate, the others are not looked at.
                strState = dstmp.Tables(0).Rows(0).Item("fstate").ToString.Trim
                If strState <> "正常" Then
                    TxtIckh.Text = ""
                    TxtIckh.Focus()
                    strSuccFlag = "F"
                    ' The card number in the message drops as many leading characters as the
                    ' trimmed PIcStart has, the same way TxtIckh shows card numbers.
                    MsgBox("该卡" & dstmp.Tables(0).Rows(0).Item("fmcardno").ToString().Trim.Substring(PIcStart.Trim.Length) & "是:[" & strState & "]状态,请查看！", MsgBoxStyle.Critical, "系统提示")
                    Return False
                End If
            End If
        End If

        ' Only the ICKH and PZH flags get the existence and state checks.
        If strFlag = "ICKH" Then
            If dstmp.Tables(0).Rows.Count = 0 Then
                TxtIckh.Text = ""
                TxtIckh.Focus()
                strSuccFlag = "F"
                MsgBox("系统中不存在卡号为[" & strCardPara.Substring(PIcStart.Trim.Length) & "]的记录！", MsgBoxStyle.Exclamation, "系统提示")
                Return False
            Else
                strState = dstmp.Tables(0).Rows(0).Item("fstate").ToString.Trim
                If strState <> "正常" Then
                    TxtIckh.Text = ""
                    TxtIckh.Focus()
                    strSuccFlag = "F"
                    MsgBox("该卡" & dstmp.Tables(0).Rows(0).Item("fmcardno").ToString().Trim.Substring(PIcStart.Trim.Length) & "是:[" & strState & "]状态,请查看！", MsgBoxStyle.Critical, "系统提示")
                    Return False
                End If
            End If
        End If

        ' TxtIckh receives the stored number with the prefix removed. For example, if PIcStart
        ' trims to 2 characters and the stored number has 11, the box shows the last 9. The
        ' balance lookups below put the prefix back.
        TxtIckh.Text = dstmp.Tables(0).Rows(0).Item("fmcardno").ToString.Trim.Substring(PIcStart.Trim.Length)
        TxtClass.Text = dstmp.Tables(0).Rows(0).Item("fclsname").ToString.Trim  '类别 
        Txtfkrq.Text = dstmp.Tables(0).Rows(0).Item("fIssudate").ToString.Trim  '发卡日期
        TxtYxrq.Text = dstmp.Tables(0).Rows(0).Item("fValiddate").ToString.Trim ' 有效期
        ' The flag columns count as yes only when they hold "T". Any other value, including the
        ' empty text a null gives, shows the negative label.
        TxtIsyj.Text = IIf(dstmp.Tables(0).Rows(0).Item("Fdeposit").ToString.Trim = "T", "有", "无")  '是否是押金卡
        Txtdpstmoney.Text = dstmp.Tables(0).Rows(0).Item("fdpstmoney").ToString.Trim ' 押金金额
        TxtFkFree.Text = IIf(dstmp.Tables(0).Rows(0).Item("Ffree").ToString.Trim = "T", "是", "否") '是否奖励卡
        TxtFkfy.Text = dstmp.Tables(0).Rows(0).Item("Fcardmoney").ToString.Trim '办卡费用
        TxtKkhj.Text = dstmp.Tables(0).Rows(0).Item("fProcess").ToString.Trim ' 推荐人员工号
        TxtPzh.Text = dstmp.Tables(0).Rows(0).Item("fpzh").ToString.Trim '牌照
        TxtDph.Text = dstmp.Tables(0).Rows(0).Item("fdph").ToString.Trim '底盘号
        TxtFdjh.Text = dstmp.Tables(0).Rows(0).Item("ffdjh").ToString.Trim '发动机号
        TxtCllx.Text = dstmp.Tables(0).Rows(0).Item("fcllx").ToString.Trim '厂牌型号
        TxtLzrq.Text = dstmp.Tables(0).Rows(0).Item("flzrq").ToString.Trim '路证日期
        TxtKhmc.Text = dstmp.Tables(0).Rows(0).Item("fkhmc").ToString.Trim '客户名称
        TxtLxr.Text = dstmp.Tables(0).Rows(0).Item("flxr").ToString.Trim '联系人
        TxtDhqh.Text = dstmp.Tables(0).Rows(0).Item("fdhqh").ToString.Trim '电话区号
        TxtLxdh.Text = dstmp.Tables(0).Rows(0).Item("flxdh").ToString.Trim '联系电话
        Txtmobile.Text = dstmp.Tables(0).Rows(0).Item("fmobile").ToString.Trim '手机号
        TxtDz.Text = dstmp.Tables(0).Rows(0).Item("fdz").ToString.Trim '地址
        TxtYb.Text = dstmp.Tables(0).Rows(0).Item("fyb").ToString.Trim '邮编
        TxtEmail.Text = dstmp.Tables(0).Rows(0).Item("femail").ToString.Trim '电子邮件
        TxtSfzh.Text = dstmp.Tables(0).Rows(0).Item("fsfzh").ToString.Trim '身份证号
        CmbSspq.Text = dstmp.Tables(0).Rows(0).Item("fregion").ToString.Trim '省市区
        CmbXq.Text = dstmp.Tables(0).Rows(0).Item("fResidence").ToString.Trim '小区
        ' Here the distance is given to NMCC through Value, while BtnRead_Click sets its Text
        ' instead.
        NMCC.Value = dstmp.Tables(0).Rows(0).Item("fDistance").ToString.Trim
        CmbSex.Text = dstmp.Tables(0).Rows(0).Item("fsex").ToString.Trim '性别
        cmbHyzk.Text = dstmp.Tables(0).Rows(0).Item("fmarried").ToString.Trim '婚姻
        nudChildNum.Text = dstmp.Tables(0).Rows(0).Item("fchildnum").ToString.Trim '儿童人数
        CmbLxsj.Text = dstmp.Tables(0).Rows(0).Item("fcontime").ToString.Trim '联系时间
        Cmblsfs.Text = dstmp.Tables(0).Rows(0).Item("fConway").ToString.Trim '联系方式
        CmbZy.Text = dstmp.Tables(0).Rows(0).Item("fzy").ToString.Trim '职业
        CmbZw.Text = dstmp.Tables(0).Rows(0).Item("fPosition").ToString.Trim '职位
        txtxqah.Text = dstmp.Tables(0).Rows(0).Item("fhobby").ToString.Trim '爱好
        CmbSrsp.Text = dstmp.Tables(0).Rows(0).Item("fsrsp").ToString.Trim '是否推荐人
        Txtremark.Text = dstmp.Tables(0).Rows(0).Item("fremark").ToString.Trim '备注
        ' The balances do not come from this query. Each of the four is fetched by its own
        ' GetICMoney call, with the prefix joined back onto the displayed card number and a
        ' balance type: points, labour vouchers, cash vouchers or cash.
        Txtpoint.Text = GetICMoney(PIcStart.Trim & TxtIckh.Text.Trim, "积分") '当前积分
        Txtgsmoney.Text = GetICMoney(PIcStart.Trim & TxtIckh.Text.Trim, "工时券") '工时券
        Txtdjmoney.Text = GetICMoney(PIcStart.Trim & TxtIckh.Text.Trim, "代金券") '代金券
        Txtknje.Text = GetICMoney(PIcStart.Trim & TxtIckh.Text.Trim, "现金") '可用金额 
        txtTotalJf.Text = dstmp.Tables(0).Rows(0).Item("ftotalpoint").ToString.Trim '积分累计
        ' fbyrq goes straight into the picker's Value, unlike the vehicle dates further down,
        ' which pass through DateOrToday.
        dtpClby.Value = dstmp.Tables(0).Rows(0).Item("fbyrq") '车辆保养日期
        ' The stored password is loaded into txtCsxfPwd. Saving without touching it writes the
        ' same value back, together with the current user and time.
        txtCsxfPwd.Text = dstmp.Tables(0).Rows(0).Item("fpassword").ToString.Trim '初始消费密码
        CmbSeller.Text = dstmp.Tables(0).Rows(0).Item("fseller").ToString.Trim 'f推荐人     
        cmbFwgw.Text = dstmp.Tables(0).Rows(0).Item("ffwgw").ToString.Trim 'f服务顾问
        cmbClxz.Text = dstmp.Tables(0).Rows(0).Item("fclxz").ToString.Trim '车辆性质
        txtQQ.Text = dstmp.Tables(0).Rows(0).Item("flxqq").ToString.Trim '联系QQ
        txtWxh.Text = dstmp.Tables(0).Rows(0).Item("fmicroletter").ToString.Trim '微信号
        cmbsypl.Text = dstmp.Tables(0).Rows(0).Item("fusefrequency").ToString.Trim '使用频率
        ' cmbHyzk gets fmarried a second time here. DataRow column lookup ignores case, so both
        ' lines read the same column.
        cmbHyzk.Text = dstmp.Tables(0).Rows(0).Item("Fmarried").ToString.Trim '婚姻状况 
        cmbXl.Text = dstmp.Tables(0).Rows(0).Item("feducation").ToString.Trim '学历
        ' fconway fills both Cmblsfs and txtlxfs. BtnOk_Click saves txtlxfs and also splits it
        ' into tag rows.
        txtlxfs.Text = dstmp.Tables(0).Rows(0).Item("fconway").ToString.Trim '联系方式
        txtswxg.Text = dstmp.Tables(0).Rows(0).Item("fwebpurpose").ToString.Trim '上网目的
        txtcyhd.Text = dstmp.Tables(0).Rows(0).Item("fjoinactivity").ToString.Trim '参与活动
        txthdsj.Text = dstmp.Tables(0).Rows(0).Item("fjoinactivitytime").ToString.Trim '活动时间
        txtxsyd.Text = dstmp.Tables(0).Rows(0).Item("fpreferential").ToString.Trim '享受优待

        ' The vehicle record comes from tb_cl in the database named by gPara.gstrSvwName. It is
        ' matched on the plate now shown in TxtPzh, so this query must stay after TxtPzh is filled
        ' above. The plate is re-escaped because it comes from the textbox.
        strSql = "select convert(char(10),fbxdqsj,120)as fbxdqsj,convert(char(10),fjqzzrq,120)as fjqzzrq,convert(char(10),fgcrq,120)as fgcrq " & vbCrLf
        strSql += "from " & gPara.gstrSvwName.Trim & ".dbo.tb_cl with(nolock) where fpzh='" & Replace(TxtPzh.Text.Trim, "'", "''") & "' "
        ' dstmp is reused for the vehicle result, so member columns are no longer available after
        ' this line.
        dstmp = modPublic.GetDatasetNoSchema(strSql)
        ' With no vehicle row, the insurance, compulsory-insurance and inspection pickers keep
        ' their earlier values. Otherwise each value passes through DateOrToday before it reaches
        ' the picker.
        If dstmp.Tables(0).Rows.Count > 0 Then
            dtpBxxb.Value = DateOrToday(dstmp.Tables(0).Rows(0).Item("fbxdqsj"))   '车辆交强险到期时间
            dtpJqzz.Value = DateOrToday(dstmp.Tables(0).Rows(0).Item("fjqzzrq"))
            dtpClnj.Value = DateOrToday(dstmp.Tables(0).Rows(0).Item("fgcrq"))
        End If

        ' True is returned only after every field has been filled. FrmIcDetail_Load ignores the
        ' result, so a failed lookup still leaves the form open.
        Return True
    End Function

    ''' <summary>
    ''' Reads the card number directly from a contact card and refills most fields from the raw
    ''' tb_card_member row. It does not use the joined query in get_cardInfo.
    ''' </summary>
    Private Sub BtnRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If IcDevice_Prepare() = False Then Return
        rd_beep(10)
        ' The reader call is given a buffer of 11 spaces and returns the card number it read.
        strCardno = Space$(11)

        '获取卡号
        strCardno = rd_GetDataRd4428(27, 11, strCardno, "IC卡号")

        ' In VB, comparing a string with Nothing is also true for an empty string, so an empty
        ' read ends here without any message.
        If strCardno = Nothing Then Return

        '查询该会员记录
        dstmp = GetDataset("select * from tb_card_member with(nolock) where fmcardno='" & Replace(strCardno, "'", "''") & "' and fcmpno='" & strCmpno & "'")
        If dstmp.Tables(0).Rows.Count = 0 Then
            MsgBox("系统中不存在该卡的记录！", MsgBoxStyle.Exclamation, "系统提示")
            Return
        Else
            ' A card that exists but whose state is not 正常 stops here, and the fields keep their
            ' previous contents.
            strState = dstmp.Tables(0).Rows(0).Item("fstate").ToString.Trim
            If strState <> "正常" Then
                MsgBox("该卡是:[" & strState & "]状态,请查看！", MsgBoxStyle.Critical, "系统提示")
                Return
            End If
        End If

        ' The prefix is stripped for display in the same way as in get_cardInfo. The balance calls
        ' below add it back.
        TxtIckh.Text = dstmp.Tables(0).Rows(0).Item("fmcardno").ToString.Trim.Substring(PIcStart.Trim.Length)
        ' Here TxtClass receives the class number, whereas get_cardInfo shows the class name from
        ' the joined class table.
        TxtClass.Text = dstmp.Tables(0).Rows(0).Item("fclsno").ToString.Trim  '类别 
        Txtfkrq.Text = dstmp.Tables(0).Rows(0).Item("fIssudate").ToString.Trim  '发卡日期
        TxtYxrq.Text = dstmp.Tables(0).Rows(0).Item("fValiddate").ToString.Trim  ' 有效期
        TxtIsyj.Text = IIf(dstmp.Tables(0).Rows(0).Item("Fdeposit").ToString.Trim = "T", "有", "无")  '是否是押金卡
        Txtdpstmoney.Text = dstmp.Tables(0).Rows(0).Item("fdpstmoney").ToString.Trim  ' 押金金额
        TxtFkFree.Text = IIf(dstmp.Tables(0).Rows(0).Item("Ffree").ToString.Trim = "T", "是", "否")  '是否奖励卡
        TxtFkfy.Text = dstmp.Tables(0).Rows(0).Item("Fcardmoney").ToString.Trim  '办卡费用
        TxtKkhj.Text = dstmp.Tables(0).Rows(0).Item("fProcess").ToString.Trim  ' 推荐人员工号
        TxtPzh.Text = dstmp.Tables(0).Rows(0).Item("fpzh").ToString.Trim  '牌照
        TxtDph.Text = dstmp.Tables(0).Rows(0).Item("fdph").ToString.Trim  '底盘号
        TxtFdjh.Text = dstmp.Tables(0).Rows(0).Item("ffdjh").ToString.Trim '发动机号
        TxtCllx.Text = dstmp.Tables(0).Rows(0).Item("fcllx").ToString.Trim '厂牌型号
        TxtLzrq.Text = dstmp.Tables(0).Rows(0).Item("flzrq").ToString.Trim  '路证日期
        TxtKhmc.Text = dstmp.Tables(0).Rows(0).Item("fkhmc").ToString.Trim '客户名称
        TxtLxr.Text = dstmp.Tables(0).Rows(0).Item("flxr").ToString.Trim  '联系人
        TxtDhqh.Text = dstmp.Tables(0).Rows(0).Item("fdhqh").ToString.Trim '电话区号
        TxtLxdh.Text = dstmp.Tables(0).Rows(0).Item("flxdh").ToString.Trim  '联系电话
        Txtmobile.Text = dstmp.Tables(0).Rows(0).Item("fmobile").ToString.Trim '手机号
        TxtDz.Text = dstmp.Tables(0).Rows(0).Item("fdz").ToString.Trim  '地址
        TxtYb.Text = dstmp.Tables(0).Rows(0).Item("fyb").ToString.Trim  '邮编
        TxtEmail.Text = dstmp.Tables(0).Rows(0).Item("femail").ToString.Trim '电子邮件
        TxtSfzh.Text = dstmp.Tables(0).Rows(0).Item("fsfzh").ToString.Trim '身份证号
        CmbSspq.Text = dstmp.Tables(0).Rows(0).Item("fregion").ToString.Trim '省市区
        CmbXq.Text = dstmp.Tables(0).Rows(0).Item("fResidence").ToString.Trim '小区
        ' On this path the distance goes into NMCC.Text rather than Value.
        NMCC.Text = dstmp.Tables(0).Rows(0).Item("fDistance").ToString.Trim
        CmbSex.Text = dstmp.Tables(0).Rows(0).Item("fsex").ToString.Trim  '性别
        cmbHyzk.Text = dstmp.Tables(0).Rows(0).Item("fmarried").ToString.Trim '婚姻
        nudChildNum.Text = dstmp.Tables(0).Rows(0).Item("fchildnum").ToString.Trim '儿童人数
        CmbLxsj.Text = dstmp.Tables(0).Rows(0).Item("fcontime").ToString.Trim  '联系时间
        Cmblsfs.Text = dstmp.Tables(0).Rows(0).Item("fConway").ToString.Trim '联系方式
        CmbZy.Text = dstmp.Tables(0).Rows(0).Item("fzy").ToString.Trim  '职业
        CmbZw.Text = dstmp.Tables(0).Rows(0).Item("fPosition").ToString.Trim  '职位
        txtxqah.Text = dstmp.Tables(0).Rows(0).Item("fhobby").ToString.Trim  '爱好
        CmbSrsp.Text = dstmp.Tables(0).Rows(0).Item("fsrsp").ToString.Trim  '是否推荐人
        Txtremark.Text = dstmp.Tables(0).Rows(0).Item("fremark").ToString.Trim '备注
        Txtpoint.Text = GetICMoney(PIcStart.Trim & TxtIckh.Text.Trim, "积分") '当前积分
        Txtgsmoney.Text = GetICMoney(PIcStart.Trim & TxtIckh.Text.Trim, "工时券") '工时券
        Txtdjmoney.Text = GetICMoney(PIcStart.Trim & TxtIckh.Text.Trim, "代金券") '代金券
        Txtknje.Text = GetICMoney(PIcStart.Trim & TxtIckh.Text.Trim, "现金") '可用金额 
        txtTotalJf.Text = dstmp.Tables(0).Rows(0).Item("ftotalpoint").ToString.Trim  '积分累计
        ' fbxxb from the member row is written to the picker's Text. The vehicle table is not read
        ' on this path, so the compulsory-insurance picker keeps its old value.
        dtpBxxb.Text = dstmp.Tables(0).Rows(0).Item("fbxxb").ToString.Trim   '保险险别
        ' Both the maintenance date and the inspection date pass through DateOrToday here.
        dtpClby.Value = DateOrToday(dstmp.Tables(0).Rows(0).Item("fbyrq"))      '车辆保养日期
        dtpClnj.Value = DateOrToday(dstmp.Tables(0).Rows(0).Item("fnjrq"))      '车辆年检日期
        txtQQ.Text = dstmp.Tables(0).Rows(0).Item("flxqq").ToString.Trim '联系QQ
        ' After a card read, the card number, plate and QQ boxes are made read-only.
        TxtIckh.ReadOnly = True
        TxtPzh.ReadOnly = True
        txtQQ.ReadOnly = True
    End Sub

    Private Sub TxtPzh_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtPzh.Validated
        ' When focus leaves the plate box, its text is trimmed, upper-cased and converted by
        ' QuanJiaoConvert. Because this runs on Validated, the converted text is not validated
        ' again.
        TxtPzh.Text = QuanJiaoConvert(TxtPzh.Text.ToString.Trim.ToUpper)
    End Sub

    Private Sub BtnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        ' Shown as a dialog, Close ends it (Mono leaves the opener disabled if it is disposed first).
        If Not Modal Then Me.Dispose()
        Me.Close()
    End Sub

    ''' <summary>
    ''' strIcNo must be set before Load runs. Its prefix is stripped for display and added back in
    ''' the get_cardInfo call at the end, which comes after the combo lists are filled.
    ''' </summary>
    Private Sub FrmIcDetail_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TxtIckh.Text = strIcNo.Trim.Substring(PIcStart.Trim.Length)
        cmbClxz.Items.Clear()
        '加载车辆性质
        subAddCmb("select fparaname from tb_card_para with(nolock) where fcmpno='" & gPara.gstrSSTCODE.Trim & "' and fparatype='车辆性质' order by forder ", cmbClxz, False)
        ' Only EDIT mode loads the staff and option lists and unlocks the editable fields. In any
        ' other mode the record is shown with Save hidden.
        If strFlag = "EDIT" Then
            CmbSeller.Items.Clear()
            ' The seller list holds every staff name from tb_zgxx in the gPara.gstrSvwName
            ' database, ordered by fzgdm.
            subAddCmb("select fxm from " & gPara.gstrSvwName.Trim & ".dbo.tb_zgxx with(nolock) order by fzgdm", CmbSeller, True)
            '加载服务顾问
            cmbFwgw.Items.Clear()
            ' Service advisers are the staff rows whose fisfwgw is '是'.
            subAddCmb("select fxm from " & gPara.gstrSvwName.Trim & ".dbo.tb_zgxx with(nolock) where fisfwgw='是' order by fzgdm", cmbFwgw, True)
            '加载职业
            CmbZy.Items.Clear()
            subAddCmb("select fparaname from tb_card_para with(nolock) where fcmpno='" & strCmpno & "' and fparatype='职业' order by forder ", CmbZy, False)
            '加载学历
            cmbXl.Items.Clear()
            subAddCmb("select fparaname from tb_card_para with(nolock) where fcmpno='" & strCmpno & "' and fparatype='学历信息' order by forder ", cmbXl, True)
            '加载婚姻状况
            cmbHyzk.Items.Clear()
            subAddCmb("select fparaname from tb_card_para with(nolock) where fcmpno='" & strCmpno & "' and fparatype='婚姻状况' order by forder ", cmbHyzk, True)
            '加载使用频率
            cmbsypl.Items.Clear()
            subAddCmb("select fparaname from tb_card_para with(nolock) where fcmpno='" & strCmpno & "' and fparatype='车辆使用频率' order by forder ", cmbsypl, True)
            ' The window title changes, and the password label, password box, password button and
            ' message label are shown only in EDIT mode.
            Me.Text = "会员信息修改"
            BtnOk.Visible = True
            lblLine1.Visible = True
            lblCzxf.Visible = True
            txtCsxfPwd.Visible = True
            btnSet.Visible = True
            btnSet.Enabled = True
            lblMsg.Visible = True
            ' These unlocks mirror the locks that BtnOk_Click applies after a successful save. A
            ' control added to one list needs a matching line in the other.
            txtQQ.ReadOnly = False
            TxtEmail.ReadOnly = False
            TxtKhmc.ReadOnly = False
            TxtLxr.ReadOnly = False
            TxtDph.ReadOnly = False
            TxtLxdh.ReadOnly = False
            Txtmobile.ReadOnly = False
            TxtDz.ReadOnly = False
            TxtYb.ReadOnly = False
            TxtDhqh.ReadOnly = False
            TxtSfzh.ReadOnly = False
            btnXqah.Enabled = True
            txtWxh.ReadOnly = False
            cmbsypl.Enabled = True
            cmbXl.Enabled = True
            cmbHyzk.Enabled = True
            btnLxfs.Enabled = True
            btnSwxg.Enabled = True
            btnCyhd.Enabled = True
            btnHdsj.Enabled = True
            btnXsyd.Enabled = True
            CmbSspq.Enabled = True
            CmbXq.Enabled = True
            NMCC.Enabled = True
            CmbSex.Enabled = True
            cmbHyzk.Enabled = True
            nudChildNum.Enabled = True
            CmbLxsj.Enabled = True
            Cmblsfs.Enabled = True
            CmbZy.Enabled = True
            CmbZw.Enabled = True
            CmbAh.Enabled = True
            CmbSrsp.Enabled = True
            dtpClby.Enabled = True
            dtpClnj.Enabled = True
            dtpBxxb.Enabled = True
            dtpJqzz.Enabled = True
            CmbSeller.Enabled = True
            cmbFwgw.Enabled = True
            cmbClxz.Enabled = True
            Txtremark.ReadOnly = False
            '油卡大厂建档会员车辆显示
            If Pstr_CarMemberYkdc = "T" Then
                btnCar.Visible = True
                ln_car.Visible = True
            Else
                btnCar.Visible = False
                ln_car.Visible = False
            End If
        Else
            ' Outside EDIT mode only Save is hidden. The fields keep whatever read-only and
            ' enabled settings the designer gave them.
            BtnOk.Visible = False
        End If
        ' The record is loaded in both modes. A missing card or one not in the 正常 state shows a
        ' message, and the form still opens with only the card number filled.
        get_cardInfo(PIcStart.Trim & TxtIckh.Text.Trim, "ICKH")
    End Sub
End Class
