Partial Public Class FrmIcOperateFK
    Inherits FormBasePage

   ''' <summary>
   ''' Issues a new member card in stages. It validates the form and rejects a card number already
   ''' stored, or a plate or dph already on a 正常 card. It asks the operator to confirm and writes
   ''' the card through the reader chosen by PIcType. It then inserts the member, its list rows, the
   ''' operation record, vehicle data and the class's joining package between subBeginTransaction
   ''' and subEndTransaction. Finally it locks the form.
   ''' </summary>
   Private Sub BtnFK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFK.Click

        Dim cardcount As DataSet

        ' Focus moves to the tool strip first, so any control still being edited leaves focus
        ' before its Text is read below.
        toolStrip1.Focus()

        Me.TxtFkUser.Text = strUser
        ' The stored card number is the prefix PIcStart plus the typed part. Later messages strip
        ' the prefix again with Substring(PIcStart.Length), so the operator sees only what they
        ' typed.
        strCardno = PIcStart.Trim + Me.TxtFkIckh.Text.ToString.Trim
        If Me.CmbFkClass.Text.Trim = "" Then
            ' An empty class gives 0 here, but the class check further down stops issuing in that
            ' case anyway.
            intlsno = 0
        Else
            ' The class combo holds text of the form "3|name". The part before "|" becomes intlsno
            ' (3 here), and the part after it later names the joining package. A non-numeric first
            ' part makes CInt throw.
            intlsno = CInt(Me.CmbFkClass.Text.Trim.Split("|")(0).Trim)
        End If

        ' Only the date part of each picker is kept; these values go into fissudate and fvaliddate
        ' of the member row.
        dtmIssudate = DtpFkFkrq.Value.Date
        dtmValidate = DtpFkYxrq.Value.Date

        ' Dates become eight-digit yyyyMMdd strings with the dashes removed. This fixed width
        ' makes the string comparison further down order them the same way as the dates. The same
        ' strings are written to the card.
        strIssudate = Format(DtpFkFkrq.Value.Date, "yyyy-MM-dd").ToString.Trim.Replace("-", "")
        strValidate = Format(DtpFkYxrq.Value.Date, "yyyy-MM-dd").ToString.Trim.Replace("-", "")

        ' Required fields are checked one at a time. The first empty one shows a message, takes
        ' focus and stops issuing, so nothing is read from the card or written yet.
        If Me.TxtFkPzh.Text.ToString.Trim = "" Then
            MsgBox("牌照号不可以为空!", MsgBoxStyle.Exclamation, "系统提示")
            Me.TxtFkPzh.Focus()
            Exit Sub
        End If
        If Me.cmbClxz.Text.ToString.Trim = "" Then
            MsgBox("车辆性质不可以为空!", MsgBoxStyle.Exclamation, "系统提示")
            Me.cmbClxz.Focus()
            Exit Sub
        End If
        If Me.TxtFkLxr.Text.ToString.Trim = "" Then
            MsgBox("联系人不可以为空!", MsgBoxStyle.Exclamation, "系统提示")
            Me.TxtFkLxr.Focus()
            Exit Sub
        End If
        ' Either phone field is enough; only both empty is rejected.
        If Me.TxtFkLxdh.Text.ToString.Trim = "" And Me.TxtFkmobile.Text.ToString.Trim = "" Then
            MsgBox("客户手机和电话不能同时为空!", MsgBoxStyle.Exclamation, "系统提示")
            Me.TxtFkLxdh.Focus()
            Exit Sub
        End If

        If Me.TxtFkKhmc.Text.ToString.Trim = "" Then
            MsgBox("客户名称不可以为空!", MsgBoxStyle.Exclamation, "系统提示")
            Me.TxtFkKhmc.Focus()
            Exit Sub
        End If

        If Me.TxtFkIckh.Text.ToString.Trim = "" Then
            MsgBox("会员卡号不可以为空!", MsgBoxStyle.Exclamation, "系统提示")
            Me.TxtFkIckh.Focus()
            Exit Sub
        End If

        ' Only a too-short number is rejected. With PIcLen 11 and a 3-character prefix, the typed
        ' part needs at least 8 characters, and a longer entry still passes this check.
        If Me.TxtFkIckh.Text.ToString.Trim.Length < PIcLen - PIcStart.Trim.Length Then
            MsgBox("会员卡号长度必须为" & (PIcLen - PIcStart.Length).ToString.Trim & "!", MsgBoxStyle.Exclamation, "系统提示")
            Me.TxtFkIckh.Focus()
            Exit Sub
        End If
        If Me.CmbFkClass.Text.Trim = "" Then
            MsgBox("会员级别不可以为空!", MsgBoxStyle.Exclamation, "系统提示")
            Me.CmbFkClass.Focus()
            Exit Sub
        End If
        ' With deposit "有" an amount is required and parsed with CDbl. Otherwise the deposit flag
        ' is F and the amount is 0.
        If Me.CmbFkIsyj.Text.ToString.Trim = "有" Then
            If Me.TxtFkdpstmoney.Text.ToString.Trim = "" Then
                MsgBox("请输入押金金额!", MsgBoxStyle.Exclamation, "系统提示")
                Me.TxtFkdpstmoney.Focus()
                Exit Sub
            Else
                dblDpstmoney = CDbl(Me.TxtFkdpstmoney.Text.ToString.Trim)
            End If
        Else
            strDeposit = "F"
            dblDpstmoney = 0
        End If

        ' A free card forces the fee to 0 with flag T. Otherwise the fee box must be filled, and
        ' its text is parsed with CDbl.
        If Me.CmbFkFree.Text.ToString.Trim = "是" Then

            dblFkfy = 0
            strFree = "T"

        Else

            If Me.TxtFkfy.Text.ToString.Trim = "" Then
                MsgBox("请输入发卡费用金额!", MsgBoxStyle.Exclamation, "系统提示")
                Me.TxtFkfy.Focus()
                Exit Sub
            End If

            strFree = "F"
            dblFkfy = CDbl(Me.TxtFkfy.Text.ToString.Trim)

        End If

        strState = "正常"
        strUser = gPara.gstrUserName.ToString.Trim
        strDph = Me.TxtFkDph.Text.ToString.Trim
        strCllx = Me.TxtFkCllx.Text.ToString.Trim
        Try
            ' A missing or unparseable date in TxtFkLzrq does not stop issuing; it falls back to a
            ' fixed date instead.
            dtmLzrq = CDate(Me.TxtFkLzrq.Text.ToString.Trim)
        Catch ex As Exception
            dtmLzrq = CDate("1900-01-01")
        End Try
        If Me.CmbFkhj.Text.Trim = "" Then
            MsgBox("开卡环节不可以为空!", MsgBoxStyle.Information, "系统提示")
            Me.CmbFkhj.Focus()
            Exit Sub
        End If
        ' These trimmed copies feed the member insert. The customer name sent to a T or M card is
        ' read from TxtFkKhmc directly.
        strLxr = Me.TxtFkLxr.Text.ToString.Trim
        strLxdh = Me.TxtFkLxdh.Text.ToString.Trim
        strMobile = Me.TxtFkmobile.Text.ToString.Trim
        strRemark = Me.Txtfkremark.Text.ToString.Trim
        strKhmc = Me.TxtFkKhmc.Text.ToString.Trim
        strPzh = Me.TxtFkPzh.Text.ToString.Trim
        '强行发卡,检查是否存在,存在则不要发卡
        cardcount = GetDataset("select fstate from tb_card_member with(nolock) where fcmpno='" & gPara.gstrSSTCODE.ToString.Trim & "' and fmcardno='" & strCardno & "'")
        ' Any existing row for this card number blocks issuing, whatever its state. The message
        ' shows that state, and the number box is cleared.
        If cardcount.Tables(0).Rows.Count > 0 Then
            strState = cardcount.Tables(0).Rows(0)("fstate").ToString.Trim
            MsgBox("系统中已经存在该卡号,状态为:[" & strState & "]", MsgBoxStyle.Exclamation, "系统提示")
            TxtFkIckh.Text = ""
            TxtFkIckh.Focus()
            Exit Sub
        End If
        ' A plate may hold only one card in state 正常. A card in any other state on the same plate
        ' does not block a new one.
        strSql = " select fpzh,fmcardno,fstate from tb_card_member with(nolock) where fcmpno='" & gPara.gstrSSTCODE.ToString.Trim & "' "
        strSql = strSql & " and fpzh='" & Me.TxtFkPzh.Text.ToString.Trim.Replace("'", "''") & "' and fstate='正常'"
        cardcount = GetDataset(strSql)
        If cardcount.Tables(0).Rows.Count > 0 Then
            ' The found card number is shown without the PIcStart prefix, matching what the
            ' operator types.
            MsgBox("【" & Me.TxtFkPzh.Text.ToString.Trim & "】已经发过卡,对应的卡号：【" & cardcount.Tables(0).Rows(0).Item("fmcardno").ToString.Substring(PIcStart.Length) & "】", MsgBoxStyle.Exclamation, "系统提示")
            Me.TxtFkPzh.Text = ""
            Me.TxtFkPzh.Focus()
            Exit Sub
        End If

        ' The dph check runs only when that field is filled. Like the plate check, it counts only
        ' 正常 cards.
        If Me.TxtFkDph.Text.ToString.Trim <> "" Then
            strSql = " select fpzh,fmcardno,fstate from tb_card_member with(nolock) where fcmpno='" & gPara.gstrSSTCODE.ToString.Trim & "' "
            strSql = strSql & " and fdph='" & Me.TxtFkDph.Text.ToString.Trim.Replace("'", "''") & "' and fstate='正常'"
            cardcount = GetDataset(strSql)
            If cardcount.Tables(0).Rows.Count > 0 Then
                MsgBox("【" & Me.TxtFkDph.Text.ToString.Trim & "】已经发过卡,对应的卡号：【" & cardcount.Tables(0).Rows(0).Item("fmcardno").ToString.Substring(PIcStart.Length) & "】", MsgBoxStyle.Exclamation, "系统提示")
                Me.TxtFkDph.Text = ""
                Me.TxtFkDph.Focus()
                Exit Sub
            End If
        End If

        ' Because both are yyyyMMdd text, this string comparison follows date order. A validity
        ' equal to the issue day is rejected too, so it must be at least one day later.
        If strValidate <= strIssudate Then
            MsgBox("有效日期不可以小于等于发卡日期!", MsgBoxStyle.Exclamation, "系统提示")
            Me.DtpFkYxrq.Focus()
            Exit Sub
        End If
        ' When mBooleanUsedIC is False, fun_checkiccode must accept the full prefixed card number
        ' before going on.
        If mBooleanUsedIC = False Then
            If Not fun_checkiccode(strCardno) Then
                TxtFkIckh.Focus()
                Exit Sub
            End If
        End If

        '-------------------- 如果储值密码为空，给出提示是否继续发卡 ---------------
        If txtCsxfPwd.Text.Trim = "" Then
            ' DefaultButton2 makes No the default, so pressing Enter stops issuing rather than
            ' continuing without a password.
            If MsgBox("储值消费密码未设置,是否继续?", MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Question + MsgBoxStyle.YesNo, "系统提示") = MsgBoxResult.No Then
                Exit Sub
            End If
        End If
        '--------------------------------------------------------------------------------------------------------------

        '----------------------------发卡操作----------------------
        Dim str_prompt As String = String.Empty
        ' Final confirmation of number, class, fee and validity. Cancel is the default button.
        str_prompt = "请确认下列会员卡信息是否正确:" & vbCrLf & vbCrLf
        str_prompt &= "会员卡号:[" & TxtFkIckh.Text.Trim & "]" & " 会员级别:[" & Me.CmbFkClass.Text.Trim & "] " & vbCrLf & vbCrLf
        str_prompt &= "发卡费用:[" & dblFkfy & "元]" & " 有效期至:[" & DtpFkYxrq.Text.Trim & "]," & "是否继续? " & vbCrLf & vbCrLf
        If MsgBox(str_prompt, MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Question + MsgBoxStyle.OkCancel, "系统提示") = MsgBoxResult.Cancel Then
            Exit Sub
        End If

        Dim cjzsdata As DataSet
        ' Loads the package items set up for the chosen class. The result stays in cjzsdata, so
        ' the same rows drive this confirmation and the item inserts made later inside the Try
        ' block.
        strSql = "select b.Fpackno, b.Fitemtype, b.FitemName, b.Fqty, b.Flimittype, convert(varchar(10),b.Flimitdate,120) as Flimitdate,b.Fvaliddays, b.Fremark" & vbCrLf
        strSql = strSql & "from Tb_Card_Package_New a " & vbCrLf
        strSql = strSql & "join Tb_Card_Packagedetail_New b on a.Fpackno=b.Fpackno " & vbCrLf
        strSql = strSql & "where a.Fclsno='" & Me.CmbFkClass.Text.Trim.Split("|")(0).Trim & "' " & vbCrLf
        cjzsdata = GetDataset(strSql)
        If cjzsdata Is Nothing Then
        Else
            ' The package confirmation appears only when the class has items; with none, issuing
            ' continues without asking.
            If cjzsdata.Tables(0).Rows.Count > 0 Then
                Dim strsg As String = "请确认下列入会赠送套餐是否正确:" & vbCr & vbLf
                For ir As Integer = 0 To cjzsdata.Tables(0).Rows.Count - 1
                    ' One line per item: type, name and quantity.
                    strsg &= "项目类别:[" & cjzsdata.Tables(0).Rows(ir)("Fitemtype").ToString.Trim & "]" & " 项目名称:[" & cjzsdata.Tables(0).Rows(ir)("FitemName").ToString.Trim & "]" & " 项目数量[" & cjzsdata.Tables(0).Rows(ir)("Fqty").ToString.Trim & "];" & vbCr & vbLf
                Next
                strsg &= "是否继续?"
                If MsgBox(strsg, MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Question + MsgBoxStyle.OkCancel, "系统提示") = MsgBoxResult.Cancel Then
                    Exit Sub
                End If
            End If
        End If

        ' The card is written before any database row is inserted. Each PIcType uses its own
        ' reader calls and layout, and C writes no card at all.
        If PIcType = "T" Then  '接触式读卡器写信息
            If Not IcDevice_Prepare() Then
                MsgBox("读取[IC卡]失败!请确认[接触式读卡器]是否正确连接到电脑!", MsgBoxStyle.Critical, "系统提示")
                Exit Sub
            End If

            ' rd_initIC receives strPwd; if it fails, the device is closed before leaving.
            If Not rd_initIC(strPwd) Then
                MsgBox("读取[IC卡]失败!请确认[IC卡]是否正确放置到[接触式读卡器]上!", MsgBoxStyle.Critical, "系统提示")
                rf_closeDevice()
                Exit Sub
            End If

            ' Each field goes to a fixed start address with a fixed width, packed end to end. The
            ' card number takes 27+11=38, the plate 38+14=52, then 52+8=60, 60+40=100, and so on
            ' up to 152+8=160. Balances start as "0" and the state as 正常. A failing write returns
            ' at once.
            If Not rd_swr4428("PP", 27, 11, strCardno, "卡号") Then Exit Sub        'address范围0-255
            If Not rd_swr4428("PP", 38, 14, strPzh, "牌照号") Then Exit Sub
            If Not rd_swr4428("PP", 52, 8, strCmpno, "维修站编号") Then Exit Sub
            If Not rd_swr4428("PP", 60, 40, Me.TxtFkKhmc.Text.Trim, "客户名称") Then Exit Sub
            If Not rd_swr4428("PP", 100, 8, strIssudate, "发卡日期") Then Exit Sub
            If Not rd_swr4428("PP", 108, 2, CStr(intlsno).Trim, "会员级别") Then Exit Sub
            If Not rd_swr4428("PP", 110, 10, strState, "卡状态") Then Exit Sub
            If Not rd_swr4428("PP", 120, 8, "0", "积分") Then Exit Sub
            If Not rd_swr4428("PP", 128, 8, "0", "工时券") Then Exit Sub
            If Not rd_swr4428("PP", 136, 8, "0", "代金券") Then Exit Sub
            If Not rd_swr4428("PP", 144, 8, "0", "储值金额") Then Exit Sub
            If Not rd_swr4428("PP", 152, 8, strValidate, "卡有效日期") Then Exit Sub

        ElseIf PIcType = "F" Then '非接触式


            If Not dev_init() Then
                MsgBox("读取[IC卡]失败!请确认[非接触式读卡器]是否正确连接到电脑!", MsgBoxStyle.Critical, "系统提示")
                Exit Sub
            End If
            ' m1_getCarNo returning "-1" means no card was read. Any other value falls through the
            ' empty Then branch and continues.
            If Not m1_getCarNo() = "-1" Then
            Else
                MsgBox("读取[IC卡]失败!请确认[IC卡]是否正确放置到[非接触式读卡器]上!", MsgBoxStyle.Critical, "系统提示")
                rf_closeDevice()
                Exit Sub
            End If

            ' A beep follows once a card has been read.
            dev_beep(10)

            Dim bln_Key As Boolean = True
            ' If m1_init fails, it is tried once more with the opposite of the value bln_Key holds
            ' after the first call. Only a second failure stops issuing and closes the device.
            If Not m1_init(bln_Key) Then

                If bln_Key Then

                    If Not m1_init(False) Then
                        MsgBox("初始化[IC卡]失败!请确认[IC卡]是否正确!", MsgBoxStyle.Critical, "系统提示")
                        rf_closeDevice()
                        Exit Sub
                    End If
                Else
                    If Not m1_init(True) Then
                        MsgBox("初始化[IC卡]失败!请确认[IC卡]是否正确!", MsgBoxStyle.Critical, "系统提示")
                        rf_closeDevice()
                        Exit Sub
                    End If
                End If

            End If

            ' Each text goes to its own numbered block: 36, 37, 38, 40, 41, 42, 44, 45, then
            ' validity at 46, then 48, 49 and 50. Every failed write closes the device and stops
            ' issuing.
            If Not rf_WriteText(36, strCardno) Then
                MsgBox("IC卡号写入失败!", MsgBoxStyle.Critical, "系统提示")
                rf_closeDevice()
                Exit Sub
            End If

            If Not rf_WriteText(37, strPzh) Then
                MsgBox("IC卡牌照号写入失败!", MsgBoxStyle.Critical, "系统提示")
                rf_closeDevice()
                Exit Sub
            End If

            If Not rf_WriteText(38, strCmpno) Then
                MsgBox("IC卡维修站编号入失败!", MsgBoxStyle.Critical, "系统提示")
                rf_closeDevice()
                Exit Sub
            End If

            If Not rf_WriteText(40, strKhmc) Then
                MsgBox("IC卡客户名称写入失败!", MsgBoxStyle.Critical, "系统提示")
                rf_closeDevice()
                Exit Sub
            End If

            If Not rf_WriteText(41, strIssudate) Then
                MsgBox("IC卡发卡日期写入失败!", MsgBoxStyle.Critical, "系统提示")
                rf_closeDevice()
                Exit Sub
            End If

            If Not rf_WriteText(42, intlsno.ToString.Trim) Then
                MsgBox("IC卡会员级别写入失败!", MsgBoxStyle.Critical, "系统提示")
                rf_closeDevice()
                Exit Sub
            End If

            If Not rf_WriteText(44, strState) Then
                MsgBox("IC卡卡状态写入失败!", MsgBoxStyle.Critical, "系统提示")
                rf_closeDevice()
                Exit Sub
            End If

            If Not rf_WriteText(45, "0") Then
                MsgBox("IC卡积分写入失败!", MsgBoxStyle.Critical, "系统提示")
                rf_closeDevice()
                Exit Sub
            End If

            If Not rf_WriteText(46, strValidate) Then
                MsgBox("IC卡有效期写入失败!", MsgBoxStyle.Critical, "系统提示")
                rf_closeDevice()
                Exit Sub
            End If

            If Not rf_WriteText(48, "0") Then
                MsgBox("IC卡工时券写入失败!", MsgBoxStyle.Critical, "系统提示")
                rf_closeDevice()
                Exit Sub
            End If

            If Not rf_WriteText(49, "0") Then
                MsgBox("IC卡代金券写入失败!", MsgBoxStyle.Critical, "系统提示")
                rf_closeDevice()
                Exit Sub
            End If

            If Not rf_WriteText(50, "0") Then
                MsgBox("IC卡储值金额写入失败!", MsgBoxStyle.Critical, "系统提示")
                rf_closeDevice()
                Exit Sub
            End If
        ElseIf PIcType = "M" Then
            If Not IcDevice_Prepare() Then
                MsgBox("读取[IC卡]失败!请确认[接触式读卡器]是否正确连接到电脑!", MsgBoxStyle.Critical, "系统提示")
                Exit Sub
            End If

            ' The 4442 initialisation also receives strPwd; failure closes the device.
            If Not rd_initIC_4442(strPwd) Then
                MsgBox("读取[IC卡]失败!请确认[IC卡]是否正确放置到[接触式读卡器]上!", MsgBoxStyle.Critical, "系统提示")
                rf_closeDevice()
                Exit Sub
            End If

            ' Same field order and widths as the T layout, shifted 6 addresses higher. The card
            ' number starts at 33 and the plate at 44, ending with validity at 158+8=166.
            If Not rd_swr4442("PP", 33, 11, strCardno, "卡号") Then Exit Sub        'address范围0-255
            If Not rd_swr4442("PP", 44, 14, strPzh, "牌照号") Then Exit Sub
            If Not rd_swr4442("PP", 58, 8, strCmpno, "维修站编号") Then Exit Sub
            If Not rd_swr4442("PP", 66, 40, Me.TxtFkKhmc.Text.Trim, "客户名称") Then Exit Sub
            If Not rd_swr4442("PP", 106, 8, strIssudate, "发卡日期") Then Exit Sub
            If Not rd_swr4442("PP", 114, 2, CStr(intlsno).Trim, "会员级别") Then Exit Sub
            If Not rd_swr4442("PP", 116, 10, strState, "卡状态") Then Exit Sub
            If Not rd_swr4442("PP", 126, 8, "0", "积分") Then Exit Sub
            If Not rd_swr4442("PP", 134, 8, "0", "工时券") Then Exit Sub
            If Not rd_swr4442("PP", 142, 8, "0", "代金券") Then Exit Sub
            If Not rd_swr4442("PP", 150, 8, "0", "储值金额") Then Exit Sub
            If Not rd_swr4442("PP", 158, 8, strValidate, "卡有效日期") Then Exit Sub
        ElseIf PIcType = "C" Then

            '二代证开卡直上传发卡数据到系统，不发行IC卡
        End If
        '-----------------------------------------------------------------------------------

        Dim strjyff As String = "发卡人[" & gPara.gstrUserName.Trim & "];发卡说明[" & Me.Txtfkremark.Text.Trim & "];发卡级别[" & Me.CmbFkClass.Text.Trim & "];牌照号[" & Me.TxtFkPzh.Text.Trim & "]"
        Dim strDjh As String
        Dim StrCz, strDjhcz As String
        Dim strUserczzs As String
        Dim strDatezs As String
        Dim datenew As DateTime
        Try
            ' Two numbers are drawn before the database work starts. strDjh marks the issue in
            ' Tb_card_operate, and strDjhcz marks the joining-package operation with all its item
            ' and flow rows.
            strDjh = F_CreatMaxDjh("IC卡发卡").Trim
            strDjhcz = F_CreatMaxDjh("储值登记")
            StrCz = txtCsxfPwd.Text.Trim
            ' An empty password box stores the fixed default with a blank setter and time. A typed
            ' password records the current user and GetDateTime() as who set it and when.
            If StrCz.Trim = "" Then
                StrCz = "888888"
                strUserczzs = ""
                strDatezs = ""
            Else
                strUserczzs = gPara.gstrUserName.Trim
                strDatezs = GetDateTime().ToString.Trim
            End If
            ' datenew is read once, so every 可变日期 item below counts its days from the same moment.
            datenew = GetDateTime()
            ' All database changes from here on sit between subBeginTransaction and
            ' subEndTransaction. subEndTransaction is reached only if no statement in between
            ' throws.
            subBeginTransaction()
            ' Column list and value list must stay in the same order; the values line up field by
            ' field with the form controls and the variables set above.
            strSql = " insert into tb_card_member(fmcardno,Fclsno,fissudate,fvaliddate,ffree,fcardmoney,fdeposit,fdpstmoney,fstate,fuser,fpzh,fdph,fcllx,fclxz,flzrq,fkhmc,Flxr,Flxdh,Fmobile,fremark," & vbCrLf
            strSql += " fcmpno,fsfzh,fseller,fpassword,fPWDPerson,fPWDDateTime,ffwgw,fnjrq,fbxxb,fzy,fhobby,flxqq,Femail,fdz,fprocess," & vbCrLf
            strSql += "Fmarried,fconway,feducation,fmicroletter,fusefrequency,fwebpurpose,fjoinactivity,fjoinactivitytime,fpreferential)" & vbCrLf
            strSql += " values('" & strCardno.Replace("'", "''") & "'," & intlsno & ",'" & dtmIssudate & "','" & dtmValidate & "',"
            strSql += " '" & strFree & "'," & dblFkfy & ",'" & strDeposit & "'," & dblDpstmoney & ","
            strSql += " '" & strState & "','" & strUser & "','" & strPzh.Replace("'", "''") & "','" & strDph.Replace("'", "''") & "','" & strCllx.Replace("'", "''") & "','" & cmbClxz.Text.Trim.Replace("'", "''") & "','" & dtmLzrq & "',"
            strSql += " '" & TxtFkKhmc.Text.Trim.Replace("'", "''") & "','" & strLxr.Replace("'", "''") & "','" & strLxdh.Replace("'", "''") & "','" & strMobile.Replace("'", "''") & "','" & strRemark.Replace("'", "''") & "','" & strCmpno & "'," & vbCrLf
            strSql += " '" & TxtSfzh.Text.Trim.Replace("'", "''") & "','" & CmbSeller.Text.Trim.Replace("'", "''") & "','" & StrCz.Replace("'", "''") & "','" & strUserczzs & "','" & strDatezs & "','" & cmbFwgw.Text.Trim.Replace("'", "''") & "','" & dtpNjrq.Text.Trim & "'," & vbCrLf
            strSql += " '" & dtpBxdq.Text.Trim & "','" & cmbZy.Text.Trim.Replace("'", "''") & "','" & txtxqah.Text.Trim.Replace("'", "''") & "','" & txtQQ.Text.Trim.Replace("'", "''") & "','" & txtEmail.Text.Trim.Replace("'", "''") & "','" & txtAddress.Text.Trim.Replace("'", "''") & "','" & CmbFkhj.Text.Trim.Replace("'", "''") & "'," & vbCrLf
            strSql += " '" & cmbHyzk.Text.Trim.Replace("'", "''") & "','" & txtlxfs.Text.Trim.Replace("'", "''") & "','" & cmbXl.Text.Trim.Replace("'", "''") & "','" & txtWxh.Text.Trim.Replace("'", "''") & "','" & cmbsypl.Text.Trim.Replace("'", "''") & "'," & vbCrLf
            strSql += " '" & txtswxg.Text.Trim.Replace("'", "''") & "','" & txtcyhd.Text.Trim.Replace("'", "''") & "','" & txthdsj.Text.Trim.Replace("'", "''") & "','" & txtxsyd.Text.Trim.Replace("'", "''") & "')" & vbCrLf
            '兴趣爱好
            If txtxqah.Text.Trim <> "" Then
                Dim arr() As String = txtxqah.Text.Trim.Split("|")
                For i As Integer = 0 To arr.Length - 1
                    strSql += "insert into tb_card_member_hobby(fcmpno,fmcardno,ftype,fhobby)values('" & gPara.gstrSSTCODE.Trim & "','" & strCardno & "','兴趣爱好','" & arr(i).ToString.Trim & "')" & vbCrLf
                Next

            End If
            subExcuteSQL(strSql)
            '联系方式
            strSql = ""
            ' The remaining lists each clear strSql and run their own batch only when their box is
            ' non-empty. They share tb_card_member_hobby and differ only in ftype.
            If txtlxfs.Text.Trim <> "" Then
                Dim arr() As String = txtlxfs.Text.Trim.Split("|")
                For i As Integer = 0 To arr.Length - 1
                    strSql += "insert into tb_card_member_hobby(fcmpno,fmcardno,ftype,fhobby)values('" & gPara.gstrSSTCODE.Trim & "','" & strCardno & "','期望联系方式','" & arr(i).ToString.Trim & "')" & vbCrLf
                Next
                subExcuteSQL(strSql)
            End If
            '上网倾向
            strSql = ""
            If txtswxg.Text.Trim <> "" Then
                Dim arr() As String = txtswxg.Text.Trim.Split("|")
                For i As Integer = 0 To arr.Length - 1
                    strSql += "insert into tb_card_member_hobby(fcmpno,fmcardno,ftype,fhobby)values('" & gPara.gstrSSTCODE.Trim & "','" & strCardno & "','上网目的','" & arr(i).ToString.Trim & "')" & vbCrLf
                Next
                subExcuteSQL(strSql)

            End If
            '希望参与活动
            strSql = ""
            If txtcyhd.Text.Trim <> "" Then
                Dim arr() As String = txtcyhd.Text.Trim.Split("|")
                For i As Integer = 0 To arr.Length - 1
                    strSql += "insert into tb_card_member_hobby(fcmpno,fmcardno,ftype,fhobby)values('" & gPara.gstrSSTCODE.Trim & "','" & strCardno & "','希望参与活动','" & arr(i).ToString.Trim & "')" & vbCrLf
                Next
                subExcuteSQL(strSql)
            End If
            '希望活动时间
            strSql = ""
            If txthdsj.Text.Trim <> "" Then
                Dim arr() As String = txthdsj.Text.Trim.Split("|")
                For i As Integer = 0 To arr.Length - 1
                    strSql += "insert into tb_card_member_hobby(fcmpno,fmcardno,ftype,fhobby)values('" & gPara.gstrSSTCODE.Trim & "','" & strCardno & "','希望活动时间','" & arr(i).ToString.Trim & "')" & vbCrLf
                Next
                subExcuteSQL(strSql)
            End If

            strSql = ""
            ' 希望优惠方式 entries come from txtxsyd, the same box whose whole text went into
            ' fpreferential above.
            If txtxsyd.Text.Trim <> "" Then

                Dim arr() As String = txtxsyd.Text.Trim.Split("|")

                For i As Integer = 0 To arr.Length - 1
                    strSql += "insert into tb_card_member_hobby(fcmpno,fmcardno,ftype,fhobby)values('" & gPara.gstrSSTCODE.Trim & "','" & strCardno & "','希望优惠方式','" & arr(i).ToString.Trim & "')" & vbCrLf
                Next

                subExcuteSQL(strSql)

            End If

            '保存操作记录
            strSql = "insert into Tb_card_operate(fmcardno,Foperno,Fopertype,Fdate,Fuser,Freason,Fdjh,fcmpno,Fclsno,fvaliddate,Fremark,fsxf,fdpstmoney) "
            ' The issue record uses strDjh as Foperno with an empty Fdjh. The fee goes in as fsxf,
            ' together with the deposit, and strjyff serves as the remark.
            strSql += "values ('" & strCardno & "','" & strDjh & "','发卡',getdate(),'" & gPara.gstrUserName.Trim & "','发卡','','" & gPara.gstrSSTCODE.Trim & "', " & vbCrLf
            strSql += "" & intlsno & ",'" & Me.DtpFkYxrq.Text & "','" & strjyff & "'," & dblFkfy & "," & dblDpstmoney & ")"
            subExcuteSQL(strSql)

            ' With Pstr_Icream T, the tb_cl vehicle row in the gstrSvwName database is updated or
            ' created, with missing values taken from the first row of dt_Cl, so dt_Cl must hold
            ' at least one row. Otherwise only an existing vehicle's class and dates are updated.
            If Pstr_Icream = "T" Then
                '如果客户车辆没有删除过,则把会员级别、购车日期、建卡日期讲车辆档案
                strSql = "select count(1) from " & gPara.gstrSvwName.Trim & ".dbo.tb_cl where fpzh='" & TxtFkPzh.Text.Trim & "'"
                ' The plate decides the path. An existing tb_cl row gets class, dates, vehicle
                ' nature and dt_Cl's ffdjh and fcllx; otherwise a full row is inserted from the
                ' form and dt_Cl.
                If GetScalar(strSql) > 0 Then


                    strSql = "update " & gPara.gstrSvwName.Trim & ".dbo.tb_cl set fhyjb='" & intlsno.ToString.Trim & "',fgcrq='" &
                      dtpNjrq.Text.Trim & "',flzrq='" & TxtFkLzrq.Text.Trim & "',"
                    strSql += "fbxdqsj='" & dtpBxdq.Text.Trim & "',fjqzzrq='" & dtpJqzz.Text.Trim & "',fclxz='" & cmbClxz.Text.ToString.Trim


                    strSql += "',fdph='" & TxtFkDph.Text.Trim & "',ffdjh='" & dt_Cl.Rows(0).Item("ffdjh").ToString.Trim & "',fcllx='" & dt_Cl.Rows(0).Item("fcllx").ToString.Trim & "' "
                    strSql += "where fpzh='" & TxtFkPzh.Text.Trim & "'"
                    subExcuteSQL(strSql)
                Else
                    strSql = "insert into " & gPara.gstrSvwName.Trim & ".dbo.tb_cl(fpzh,fdph,fkhmc,fkhh,ffdjh,fcllx,flzrq,fgcrq,flxr,flxdh,fmobile,fmobileMsg,flxdz,fprovince,fcity,farea," & vbCrLf
                    strSql += "femail,fyb,fjlrq,fclxz,fclyt,fbxdqsj,fjqzzrq) " & vbCrLf
                    strSql += "values('" & Me.TxtFkPzh.Text.Trim & "','" & Me.TxtFkDph.Text.Trim & "'," & vbCrLf


                    strSql += "'" & Me.TxtFkKhmc.Text.Trim & "','" & dt_Cl.Rows(0).Item("fkhh").ToString.Trim & "','" & dt_Cl.Rows(0).Item("ffdjh").ToString.Trim & "'," & vbCrLf
                    strSql += "'" & dt_Cl.Rows(0).Item("fcllx").ToString.Trim & "'," & vbCrLf
                    strSql += "'" & Me.TxtFkLzrq.Text.Trim & "','" & dtpNjrq.Text.Trim & "','" & Me.TxtFkLxr.Text.Trim & "','" & Me.TxtFkLxdh.Text.Trim & "'," & vbCrLf
                    strSql += "'" & Me.TxtFkmobile.Text.Trim & "','" & Me.TxtFkmobile.Text.Trim & "','" & txtAddress.Text.Trim & "',"
                    strSql += "'" & dt_Cl.Rows(0).Item("CONTACTOR_PROVINCE").ToString.Trim & "','" & dt_Cl.Rows(0).Item("CONTACTOR_CITY").ToString.Trim & "','" & dt_Cl.Rows(0).Item("CONTACTOR_DISTRICT").ToString.Trim & "'," & vbCrLf
                    strSql += "'" & dt_Cl.Rows(0).Item("femail").ToString.Trim & "','" & dt_Cl.Rows(0).Item("fyb").ToString.Trim & "','" & dt_Cl.Rows(0).Item("fjlrq").ToString.Trim & "'," & vbCrLf
                    strSql += "'" & cmbClxz.Text.ToString.Trim & "','" & dt_Cl.Rows(0).Item("fclyt").ToString.Trim & "','" & dtpBxdq.Text.Trim & "','" & dtpJqzz.Text.Trim & "')" & vbCrLf
                    subExcuteSQL(strSql)
                End If
                ' A tb_kh row is added only when dt_Cl supplies an fkhh that tb_kh does not yet
                ' hold. fpydm comes from fun_getPY on the customer name.
                If dt_Cl.Rows(0).Item("fkhh").ToString.Trim <> "" Then
                    strSql = "select count(1) from " & gPara.gstrSvwName.Trim & ".dbo.tb_kh where fkhh='" & dt_Cl.Rows(0).Item("fkhh").ToString.Trim & "'"
                    If GetScalar(strSql) = 0 Then
                        strSql = "insert into " & gPara.gstrSvwName.Trim & ".dbo.tb_kh(fkhh,fkhmc,fdz,fdh,flxr,fpydm)" & vbCrLf
                        strSql += "values('" & dt_Cl.Rows(0).Item("fkhh").ToString.Trim & "','" & TxtFkKhmc.Text.Trim & "'," & vbCrLf
                        strSql += "'" & txtAddress.Text.Trim & "','" & TxtFkLxdh.Text.Trim & "'," & vbCrLf
                        strSql += "'" & TxtFkLxr.Text.Trim & "','" & fun_getPY(TxtFkKhmc.Text.Trim) & "')" & vbCrLf
                        subExcuteSQL(strSql)
                    End If
                End If
            Else
                ' Without Pstr_Icream no vehicle row is ever inserted; an update that matches no
                ' plate simply changes nothing.
                strSql = "update " & gPara.gstrSvwName.Trim & ".dbo.tb_cl set fhyjb='" & intlsno.ToString.Trim & "',fgcrq='" &
                     dtpNjrq.Text.Trim & "',"
                strSql += "fbxdqsj='" & dtpBxdq.Text.Trim & "',fjqzzrq='" & dtpJqzz.Text.Trim & "' "
                strSql += "where fpzh='" & TxtFkPzh.Text.Trim & "'"
                subExcuteSQL(strSql)
            End If

            If cjzsdata Is Nothing Then
            Else
                If cjzsdata.Tables(0).Rows.Count > 0 Then
                    ' One Tb_card_operate row heads the package under strDjhcz, with all amounts
                    ' zero and ftjcs 1. Each package item then gives an item row, a matching flow
                    ' row and, for value types, a balance increase.
                    strSql = " insert into Tb_card_operate(fmcardno, Foperno,Fopertype, Fdate, Fuser, fcmpno,fvaliddate,fclsno,fdjh,"
                    strSql += "fmoney,fknmoney,fgsmoney,fdjmoney,fpoint,fconsumeMoney,ftjcs,fremark,fdpstType)"
                    strSql += " values('" & strCardno & "','" & strDjhcz & "','入会套餐',getdate(),"
                    strSql += "  '" & strUser & "','" & gPara.gstrSSTCODE.Trim & "',getdate()," & intlsno & ",'',"
                    strSql += "  0,0,0,0,0,0,1,'发卡系统自动发放入会套餐','储值')" & vbCrLf
                    subExcuteSQL(strSql)
                    Dim now As Date
                    For i As Integer = 0 To cjzsdata.Tables(0).Rows.Count - 1
                        Dim strSrcNo As String = ""
                        ' 指定日期 uses the package's fixed date; 可变日期 adds Fvaliddays to datenew, so
                        ' 30 gives 30 days after datenew. Either way a concrete date is stored,
                        ' which is why both rows below write flimittype 指定日期 and fvaliddays 0.
                        If cjzsdata.Tables(0).Rows(i).Item("Flimittype").ToString.Trim = "指定日期" Then
                            now = Convert.ToDateTime(cjzsdata.Tables(0).Rows(i).Item("Flimitdate").ToString.Trim)
                        ElseIf cjzsdata.Tables(0).Rows(i).Item("Flimittype").ToString.Trim = "可变日期" Then
                            now = datenew.AddDays(Convert.ToInt32(cjzsdata.Tables(0).Rows(i).Item("Fvaliddays").ToString.Trim))
                        End If

                        ' The Fitemno code depends only on the item type; a type not listed here
                        ' leaves it empty.
                        If cjzsdata.Tables(0).Rows(i).Item("Fitemtype").ToString.Trim = "工时券" Then
                            strSrcNo = "GSQ00001"
                        ElseIf cjzsdata.Tables(0).Rows(i).Item("Fitemtype").ToString.Trim = "代金券" Then
                            strSrcNo = "DJQ00001"
                        ElseIf cjzsdata.Tables(0).Rows(i).Item("Fitemtype").ToString.Trim = "现金" Then
                            strSrcNo = "XJ000001"
                        ElseIf cjzsdata.Tables(0).Rows(i).Item("Fitemtype").ToString.Trim = "积分" Then
                            strSrcNo = "JF000001"
                        ElseIf cjzsdata.Tables(0).Rows(i).Item("Fitemtype").ToString.Trim = "礼品" Then
                            strSrcNo = "LP000001"
                        End If
                        '保存会员卡明细
                        strSql = " insert into tb_card_itemdetail(Fdjh,Fpackno,Fpackname,Fmcardno,Fitemno,Fitemtype,Fitemname,Fprice,Fqty," & vbCrLf
                        strSql += " Fremark,Fcmpno,Fvalidlimit,Flimitdate,flimittype,fvaliddays,fopername,fkjtc)" & vbCrLf
                        ' The package name is the part after "|" in the class text plus 入会套餐, so
                        ' that text must contain "|" or Split(...)(1) throws into the catch. Price
                        ' is 1 and quantity is the package's Fqty; these are the rows FrmIcGiftMx
                        ' lists while fqty>0.
                        strSql += "values('" & strDjhcz & "','" & cjzsdata.Tables(0).Rows(i).Item("Fpackno").ToString.Trim & "','" & CmbFkClass.Text.Trim.Split("|")(1).Trim & "入会套餐','" & strCardno & "','" & strSrcNo & "','" _
                        & cjzsdata.Tables(0).Rows(i).Item("Fitemtype").ToString.Trim & "','" & cjzsdata.Tables(0).Rows(i).Item("FitemName").ToString.Trim & "',1," & cjzsdata.Tables(0).Rows(i).Item("Fqty").ToString.Trim _
                        & ",'" & cjzsdata.Tables(0).Rows(i).Item("Fremark").ToString.Trim & "','" & gPara.gstrSSTCODE.Trim & "','T','" & now.ToString("yyyy-MM-dd") & "','指定日期',0,'入会套餐',1)"
                        subExcuteSQL(strSql)
                        strSql = "insert into tb_card_itemdetail_flow(Fdjh,Fpackno,Fpackname,Fmcardno,Fitemno,Fitemtype,Fitemname,Fprice,Fqty,Fremark," & vbCrLf
                        strSql += "Fcmpno,Fvalidlimit,Flimitdate,flimittype,fvaliddays,fopername,fconsumetime,fczy,fconsumetype,fkjtc)" & vbCrLf
                        ' The flow copy adds consume time, fczy as the current user, and 储值.
                        ' FrmIcFetchGift lists flow rows by fdjh, so these appear there under
                        ' strDjhcz.
                        strSql += "values('" & strDjhcz & "','" & cjzsdata.Tables(0).Rows(i).Item("Fpackno").ToString.Trim & "','" & CmbFkClass.Text.Trim.Split("|")(1).Trim & "入会套餐','" & strCardno & "','" & strSrcNo & "','" _
                        & cjzsdata.Tables(0).Rows(i).Item("Fitemtype").ToString.Trim & "','" & cjzsdata.Tables(0).Rows(i).Item("FitemName").ToString.Trim & "',1," & cjzsdata.Tables(0).Rows(i).Item("Fqty").ToString.Trim _
                        & ",'" & cjzsdata.Tables(0).Rows(i).Item("Fremark").ToString.Trim & "','" & gPara.gstrSSTCODE.Trim & "','T','" & now.ToString("yyyy-MM-dd") & "','指定日期',0,'入会套餐',getdate(),'" & gPara.gstrUserName & "','储值',1)"
                        subExcuteSQL(strSql)
                        Dim strNum As String = cjzsdata.Tables(0).Rows(i).Item("Fqty").ToString.Trim

                        ' 工时券, 代金券 and 现金 raise fgsmoney, fdjmoney and fmoney by the Fqty text. 积分
                        ' raises both fpoint and fTotalPoint, so 100 points add 100 to each. 礼品
                        ' and other types change no balance.
                        If cjzsdata.Tables(0).Rows(i).Item("Fitemtype").ToString.Trim = "工时券" Then
                            strSql = "update tb_card_member set fgsmoney=fgsmoney+" & strNum & ""
                            strSql += " where fmcardno='" & strCardno & "' and fcmpno='" & gPara.gstrSSTCODE.Trim & "' "
                            subExcuteSQL(strSql)
                        ElseIf cjzsdata.Tables(0).Rows(i).Item("Fitemtype").ToString.Trim = "代金券" Then
                            strSql = "update tb_card_member set fdjmoney=fdjmoney+" & strNum & ""
                            strSql += " where fmcardno='" & strCardno & "' and fcmpno='" & gPara.gstrSSTCODE.Trim & "' "
                            subExcuteSQL(strSql)
                        ElseIf cjzsdata.Tables(0).Rows(i).Item("Fitemtype").ToString.Trim = "现金" Then
                            strSql = "update tb_card_member set fmoney=fmoney+" & strNum & ""
                            strSql += " where fmcardno='" & strCardno & "' and fcmpno='" & gPara.gstrSSTCODE.Trim & "' "
                            subExcuteSQL(strSql)
                        ElseIf cjzsdata.Tables(0).Rows(i).Item("Fitemtype").ToString.Trim = "积分" Then
                            strSql = "update tb_card_member set fpoint=fpoint+" & strNum & ",fTotalPoint=fTotalPoint+" & strNum & ""
                            strSql += " where fmcardno='" & strCardno & "' and fcmpno='" & gPara.gstrSSTCODE.Trim & "' "
                            subExcuteSQL(strSql)

                        End If
                    Next

                End If
            End If

            subEndTransaction()

        Catch ex As Exception
            ' Any exception in the block shows one failure message and logs the exception with the
            ' last SQL built. It closes the reader unless PIcType is C and returns before the
            ' lock-down below, so the form stays editable.
            MsgBox("发卡失败!", MsgBoxStyle.Exclamation, "系统提示")
            WriteErrorTextNew("发新卡", ex.ToString.Trim & vbCrLf & strSql)
            If PIcType <> "C" Then rf_closeDevice()
            Exit Sub
        End Try

        '操作记录到系统日志
        WriteSysLog("会员办卡管理", strjyff, "发新卡")

        MsgBox("发卡成功!", MsgBoxStyle.Information, "系统提示")
        ' A non-empty SendMessage.SendMessage.sn enables btnDxfs and calls Dxfs straight away.
        If SendMessage.SendMessage.sn <> "" Then
            btnDxfs.Enabled = True
            Dxfs()
        End If
        ' After success the entered data is frozen: fields become read-only or disabled, BtnFK is
        ' off and BtnFkCancel is on, so the same form cannot issue the card a second time.
        Me.txtQQ.ReadOnly = True
        Me.txtWxh.ReadOnly = True
        Me.txtEmail.ReadOnly = True

        Me.txtAddress.ReadOnly = True

        Me.cmbClxz.Enabled = False

        Me.TxtFkLxdh.ReadOnly = True

        Me.TxtFkmobile.ReadOnly = True

        Me.TxtFkLxr.ReadOnly = True
        Me.TxtFkKhmc.ReadOnly = True
        Me.cmbZy.Enabled = False
        Me.btnXqah.Enabled = False


        Me.TxtFkPzh.ReadOnly = True
        Me.TxtFkIckh.ReadOnly = True
        Me.CmbFkClass.Enabled = False
        Me.TxtFkUser.ReadOnly = True
        Me.CmbFkFree.Enabled = False
        Me.TxtFkfy.ReadOnly = True
        Me.CmbFkIsyj.Enabled = False
        Me.TxtFkdpstmoney.ReadOnly = True
        Me.CmbFkhj.Enabled = False
        Me.DtpFkYxrq.Enabled = False
        Me.Txtfkremark.ReadOnly = True
        Me.TxtSfzh.ReadOnly = True
        Me.BtnFK.Enabled = False
        Me.BtnFkCancel.Enabled = True
        Me.CmbSeller.Enabled = False
        Me.cmbFwgw.Enabled = False
        Me.dtpNjrq.Enabled = False
        Me.dtpJqzz.Enabled = False

        Me.dtpBxdq.Enabled = False
        Me.btnSet.Enabled = False
        Me.cmbsypl.Enabled = False
        Me.cmbXl.Enabled = False
        Me.cmbHyzk.Enabled = False
        Me.btnLxfs.Enabled = False
        Me.btnSwxg.Enabled = False
        Me.btnCyhd.Enabled = False
        Me.btnHdsj.Enabled = False
        Me.btnXsyd.Enabled = False

        ' The reader is closed only for types that opened one; C used no device.
        If PIcType <> "C" Then
            rf_closeDevice()
        End If


    End Sub
End Class
