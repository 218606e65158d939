' Saves an edited member-card record and lets staff set a new card password through a hardware PIN
' pad. BtnOk_Click checks the required fields and builds one SQL batch in the shared strSql
' string. The batch updates tb_card_member, updates tb_cl in the database named by
' gPara.gstrSvwName, and rewrites six categories of rows in tb_card_member_hobby. It runs the
' batch once and locks the form on success. btnSet_Click reads the card number from the reader
' type chosen by PIcType and checks that the card matches the displayed member. It then reads the
' password twice from the PIN pad and leaves it in txtCsxfPwd, which the next save writes to
' fpassword. The Validating handlers convert full-width characters to half-width and check the
' mobile number format.
Imports System.Windows.Forms
Imports System.Data
Imports System.Data.SqlClient
Imports System.IO
Imports System.Math

Partial Public Class FrmIcDetail
    Inherits FormBasePage
    Private Sub BtnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOk.Click
        Dim strCsxfPwd As String = Me.txtCsxfPwd.Text.Trim
        Dim strclr As String
        Dim Sysdate As String
        ' With no password entered, the default "888888" is saved and fPWDPerson/fPWDDateTime are
        ' written blank. Only a password captured through btnSet records the operator name and the
        ' GetDateTime timestamp.
        If strCsxfPwd.Trim = "" Then
            strCsxfPwd = "888888"
            strclr = ""
            Sysdate = ""
        Else
            strclr = gPara.gstrUserName.Trim
            Sysdate = GetDateTime().ToString.Trim
        End If
        '检测车辆性质
        If cmbClxz.Text.ToString.Trim = "" Then
            MsgBox("车辆性质不可以为空!", vbExclamation + vbOKOnly, "系统提示")
            cmbClxz.Focus()
            Exit Sub
        End If

        '检测客户联系人
        If TxtLxr.Text.ToString.Trim = "" Then
            MsgBox("联系人不可以为空!", vbExclamation + vbOKOnly, "系统提示")
            TxtLxr.Focus()
            Exit Sub
        End If
        If TxtKhmc.Text.ToString.Trim = "" Then
            MsgBox("客户名称不可以为空!", vbExclamation + vbOKOnly, "系统提示")
            TxtKhmc.Focus()
            Exit Sub
        End If
        ''检测客户联系电话
        If TxtLxdh.Text.ToString.Trim = "" And Txtmobile.Text.ToString.Trim = "" Then
            MsgBox("客户手机和电话不能同时为空!", vbExclamation + vbOKOnly, "系统提示")
            TxtLxdh.Focus()
            Exit Sub
        End If
        If Txtmobile.Text.Trim <> "" And IsValidMobilePhoneNumber(Txtmobile.Text.Trim) = False Then
            MsgBox("手机号码格式不对!", vbOKOnly + vbExclamation, "系统提示")
            Txtmobile.Focus()
            Exit Sub
        End If


        ' Every free-text value goes through EscapeSql so a quote inside it cannot end the SQL
        ' literal. NMCC and nudChildNum values are inserted without escaping.
        strSql = " update tb_card_member set fkhmc='" & EscapeSql(TxtKhmc.Text.Trim) & "',Flxr='" & EscapeSql(TxtLxr.Text.Trim) & "',Flxdh='" & EscapeSql(TxtLxdh.Text.Trim) & "',Fmobile='" & EscapeSql(Txtmobile.Text.Trim) & "',fregion='" & EscapeSql(CmbSspq.Text.Trim) & "',"
        strSql += "fdhqh='" & EscapeSql(TxtDhqh.Text.Trim) & "',fResidence='" & EscapeSql(CmbXq.Text.Trim) & "',fDistance='" & NMCC.Value.ToString.Trim & "',fsex='" & EscapeSql(CmbSex.Text.Trim) & "',fmarried='" & EscapeSql(cmbHyzk.Text.Trim) & "',"
        strSql += "Fdz='" & EscapeSql(TxtDz.Text.Trim) & "',fyb='" & EscapeSql(TxtYb.Text.Trim) & "',fchildnum=" & nudChildNum.Value & ",fcontime='" & EscapeSql(CmbLxsj.Text.Trim) & "',fzy='" & EscapeSql(CmbZy.Text.Trim) & "',"
        strSql += "fPosition='" & EscapeSql(CmbZw.Text.Trim) & "',fhobby='" & EscapeSql(txtxqah.Text.Trim) & "',fsrsp='" & EscapeSql(CmbSrsp.Text.Trim) & "',fsfzh='" & EscapeSql(TxtSfzh.Text.Trim) & "',fdph='" & EscapeSql(TxtDph.Text.Trim) & "',"
        ' The three date fields get the DateTimePicker Value converted to text in the current
        ' culture. The tb_cl update below uses the pickers' displayed Text instead.
        strSql += "fbxxb='" & dtpBxxb.Value & "',fnjrq='" & dtpClnj.Value & "',fbyrq='" & dtpClby.Value & "',fremark='" & EscapeSql(Txtremark.Text.Trim) & "',flxqq='" & EscapeSql(txtQQ.Text.Trim) & "',femail='" & EscapeSql(TxtEmail.Text.Trim) & "',"
        ' strclr and Sysdate are not escaped. vbNewLine only separates statements inside the
        ' single batch.
        strSql += "fpassword='" & EscapeSql(strCsxfPwd) & "',fPWDPerson='" & strclr & "',fPWDDateTime='" & Sysdate & "',fseller='" & EscapeSql(CmbSeller.Text.Trim) & "',ffwgw='" & EscapeSql(cmbFwgw.Text.Trim) & "',fclxz='" & EscapeSql(cmbClxz.Text.Trim) & "'," & vbNewLine
        strSql += "fconway='" & EscapeSql(txtlxfs.Text.Trim) & "',feducation='" & EscapeSql(cmbXl.Text.Trim) & "',fmicroletter='" & EscapeSql(txtWxh.Text.Trim) & "',fusefrequency='" & EscapeSql(cmbsypl.Text.Trim) & "',"
        strSql += "fwebpurpose='" & EscapeSql(txtswxg.Text.Trim) & "',fjoinactivity='" & EscapeSql(txtcyhd.Text.Trim) & "',fjoinactivitytime='" & EscapeSql(txthdsj.Text.Trim) & "',fpreferential='" & EscapeSql(txtxsyd.Text.Trim) & "' " & vbNewLine
        ' The stored key is PIcStart plus the displayed card number. For example, prefix "A" and
        ' TxtIckh "12345" match fmcardno 'A12345' within the current company code.
        strSql += "where fmcardno='" & PIcStart.Trim & EscapeSql(TxtIckh.Text.Trim) & "' and fcmpno='" & gPara.gstrSSTCODE.Trim & "'" & vbNewLine

        ' The vehicle row is found by plate number (TxtPzh), not by card. A plate with no matching
        ' row simply updates nothing.
        strSql += "update " & gPara.gstrSvwName.Trim & ".dbo.tb_cl set fgcrq='" & dtpClnj.Text.Trim & "',"
        strSql += "fbxdqsj='" & dtpBxxb.Text.Trim & "',fjqzzrq='" & dtpJqzz.Text.Trim & "',fdph='" & EscapeSql(TxtDph.Text.Trim) & "' "
        strSql += "where fpzh='" & EscapeSql(TxtPzh.Text.Trim) & "'" & vbNewLine

        '同步更新个人会员兴趣爱好
        strSql += "delete from tb_card_member_hobby where fmcardno='" & PIcStart.Trim & EscapeSql(TxtIckh.Text.Trim) & "' and fcmpno='" & gPara.gstrSSTCODE.Trim & "' and ftype='兴趣爱好'" & vbNewLine
        If txtxqah.Text.Trim <> "" Then
            Dim strzz() As String
            Dim k As Integer
            strzz = txtxqah.Text.Trim.Split("|")
            For k = 0 To strzz.Length - 1
                strSql += "insert into tb_card_member_hobby(fcmpno,fmcardno,ftype,fhobby)values('" & gPara.gstrSSTCODE.Trim & "','" & PIcStart.Trim & EscapeSql(TxtIckh.Text.Trim) & "','兴趣爱好','" & EscapeSql(strzz(k).ToString.Trim) & "')" & vbNewLine
            Next
        End If

        '同步更新个人会员期望联系方式
        strSql += "delete from tb_card_member_hobby where fmcardno='" & PIcStart.Trim & EscapeSql(TxtIckh.Text.Trim) & "' and fcmpno='" & gPara.gstrSSTCODE.Trim & "' and ftype='期望联系方式'" & vbNewLine
        If txtlxfs.Text.Trim <> "" Then
            Dim strzz() As String
            Dim k As Integer
            strzz = txtlxfs.Text.Trim.Split("|")
            For k = 0 To strzz.Length - 1
                strSql += "insert into tb_card_member_hobby(fcmpno,fmcardno,ftype,fhobby)values('" & gPara.gstrSSTCODE.Trim & "','" & PIcStart.Trim & EscapeSql(TxtIckh.Text.Trim) & "','期望联系方式','" & EscapeSql(strzz(k).ToString.Trim) & "')" & vbNewLine
            Next
        End If

        '同步更新个人会员上网目的
        strSql += "delete from tb_card_member_hobby where fmcardno='" & PIcStart.Trim & EscapeSql(TxtIckh.Text.Trim) & "' and fcmpno='" & gPara.gstrSSTCODE.Trim & "' and ftype='上网目的'" & vbNewLine
        If txtswxg.Text.Trim <> "" Then
            Dim strzz() As String
            Dim k As Integer
            strzz = txtswxg.Text.Trim.Split("|")
            For k = 0 To strzz.Length - 1
                strSql += "insert into tb_card_member_hobby(fcmpno,fmcardno,ftype,fhobby)values('" & gPara.gstrSSTCODE.Trim & "','" & PIcStart.Trim & EscapeSql(TxtIckh.Text.Trim) & "','上网目的','" & EscapeSql(strzz(k).ToString.Trim) & "')" & vbNewLine
            Next
        End If

        '同步更新个人会员希望参与活动
        strSql += "delete from tb_card_member_hobby where fmcardno='" & PIcStart.Trim & EscapeSql(TxtIckh.Text.Trim) & "' and fcmpno='" & gPara.gstrSSTCODE.Trim & "' and ftype='希望参与活动'" & vbNewLine
        If txtcyhd.Text.Trim <> "" Then
            Dim strzz() As String
            Dim k As Integer
            strzz = txtcyhd.Text.Trim.Split("|")
            For k = 0 To strzz.Length - 1
                strSql += "insert into tb_card_member_hobby(fcmpno,fmcardno,ftype,fhobby)values('" & gPara.gstrSSTCODE.Trim & "','" & PIcStart.Trim & EscapeSql(TxtIckh.Text.Trim) & "','希望参与活动','" & EscapeSql(strzz(k).ToString.Trim) & "')" & vbNewLine
            Next
        End If

        '同步更新个人会员希望活动时间
        strSql += "delete from tb_card_member_hobby where fmcardno='" & PIcStart.Trim & EscapeSql(TxtIckh.Text.Trim) & "' and fcmpno='" & gPara.gstrSSTCODE.Trim & "' and ftype='希望活动时间'" & vbNewLine
        If txthdsj.Text.Trim <> "" Then
            Dim strzz() As String
            Dim k As Integer
            strzz = txthdsj.Text.Trim.Split("|")
            For k = 0 To strzz.Length - 1
                strSql += "insert into tb_card_member_hobby(fcmpno,fmcardno,ftype,fhobby)values('" & gPara.gstrSSTCODE.Trim & "','" & PIcStart.Trim & EscapeSql(TxtIckh.Text.Trim) & "','希望活动时间','" & EscapeSql(strzz(k).ToString.Trim) & "')" & vbNewLine
            Next
        End If

        '同步更新个人会员希望优惠方式
        strSql += "delete from tb_card_member_hobby where fmcardno='" & PIcStart.Trim & EscapeSql(TxtIckh.Text.Trim) & "' and fcmpno='" & gPara.gstrSSTCODE.Trim & "' and ftype='希望优惠方式'" & vbNewLine
        If txtxsyd.Text.Trim <> "" Then
            Dim strzz() As String
            Dim k As Integer
            strzz = txtxsyd.Text.Trim.Split("|")
            For k = 0 To strzz.Length - 1
                strSql += "insert into tb_card_member_hobby(fcmpno,fmcardno,ftype,fhobby)values('" & gPara.gstrSSTCODE.Trim & "','" & PIcStart.Trim & EscapeSql(TxtIckh.Text.Trim) & "','希望优惠方式','" & EscapeSql(strzz(k).ToString.Trim) & "')" & vbNewLine
            Next
        End If

        ' The whole batch goes through one ExecuteSQLCommand call. On failure the form stays
        ' editable so the user can correct the data and retry.
        If ExecuteSQLCommand(strSql) = True Then
            MsgBox("修改成功!", vbInformation + vbOKOnly, "系统提示")
        Else
            MsgBox("修改不成功!", vbExclamation + vbOKOnly, "系统提示")
            Exit Sub
        End If
        ' After a successful save the editable controls are locked, including BtnOk and btnSet, so
        ' another edit needs them re-enabled elsewhere.
        Me.TxtEmail.ReadOnly = True
        Me.txtQQ.ReadOnly = True
        Me.TxtKhmc.ReadOnly = True
        Me.TxtLxr.ReadOnly = True
        Me.TxtDph.ReadOnly = True
        Me.TxtLxdh.ReadOnly = True
        Me.Txtmobile.ReadOnly = True
        Me.TxtYb.ReadOnly = True
        Me.TxtDz.ReadOnly = True
        Me.TxtDhqh.ReadOnly = True
        Me.TxtSfzh.ReadOnly = True
        Me.btnXqah.Enabled = False
        Me.txtWxh.ReadOnly = True
        '新添加
        cmbsypl.Enabled = False
        Me.cmbXl.Enabled = False
        Me.cmbHyzk.Enabled = False
        btnLxfs.Enabled = False
        btnSwxg.Enabled = False
        btnCyhd.Enabled = False
        btnHdsj.Enabled = False
        btnXsyd.Enabled = False

        Me.cmbClxz.Enabled = False
        Me.CmbSspq.Enabled = False
        Me.CmbXq.Enabled = False
        Me.NMCC.Enabled = False
        Me.CmbSex.Enabled = False
        Me.cmbHyzk.Enabled = False
        Me.nudChildNum.Enabled = False
        Me.CmbLxsj.Enabled = False

        Me.Cmblsfs.Enabled = False
        Me.CmbZy.Enabled = False
        Me.CmbZw.Enabled = False
        Me.CmbAh.Enabled = False
        Me.CmbSrsp.Enabled = False
        Me.TxtSfzh.ReadOnly = True
        Me.dtpClby.Enabled = False
        Me.Txtremark.ReadOnly = True
        Me.BtnOk.Enabled = False
        Me.btnSet.Enabled = False
        Me.CmbSeller.Enabled = False
        Me.cmbFwgw.Enabled = False
        Me.dtpClnj.Enabled = False
        Me.dtpJqzz.Enabled = False
        Me.dtpBxxb.Enabled = False
    End Sub

    ''' <summary>
    ''' Doubles every single quote, so O'Neil becomes O''Neil and reads back as one quote inside a
    ''' T-SQL literal.
    ''' </summary>
    Private Function EscapeSql(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function

    ''' <summary>
    ''' The order matters: read the card, check it in the database, close the reader, then read the
    ''' password twice from the PIN pad named in KeyBoard.ick. Any failure shows a message and
    ''' leaves txtCsxfPwd without a new value.
    ''' </summary>
    Private Sub btnSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSet.Click
        Dim objds As DataSet
        Dim iRet As Integer
        Dim strPwd As String
        Dim strOPwd As String
        Dim strPath As String
        Dim strRead As StreamReader
        Dim strPwdConfig As String
        Dim strComName As String
        strPath = Application.StartupPath & "\" & "KeyBoard.ick"
        strComName = String.Empty
        strPwdConfig = String.Empty
        strOPwd = String.Empty
        strPwd = String.Empty
        Dim strValue As String = ""
        ' Each reader type reads an 11-character card number with its own calls. "T" and "M" use
        ' contact readers with different offsets. "F" uses the contactless reader and reads block
        ' 36.
        If PIcType = "T" Then
            If IcDevice_Prepare() = False Then
                MsgBox("读取[IC卡]失败!请确认[接触式读卡器]是否正确连接到电脑!", vbCritical + vbOKOnly, "系统提示")
                Exit Sub
            End If
            rd_beep(10)
            ' The 11-space string is the buffer the reader call fills.
            strValue = Space(11)
            strValue = rd_GetDataRd4428(27, 11, strValue, "IC卡号")
            ' In VB, comparing a string with Nothing is also true for "", so both a null and an
            ' empty result fail here.
            If strValue = Nothing Then
                MsgBox("读取[IC卡]失败!请确认[IC卡]是否正确放置到[接触式读卡器]上!", vbCritical + vbOKOnly, "系统提示")
                Exit Sub
            End If
        ElseIf PIcType = "F" Then
            If dev_init() = False Then
                MsgBox("读取[IC卡]失败!请确认[非接触式读卡器]是否正确连接到电脑!", vbCritical + vbOKOnly, "系统提示")
                Exit Sub
            End If
            If m1_getCarNo() = "-1" Then
                MsgBox("读取[IC卡]失败!请确认[IC卡]是否正确放置到[非接触式读卡器]上!", vbCritical + vbOKOnly, "系统提示")
                rf_closeDevice()
                Exit Sub
            End If
            strValue = rf_ReadText(36)
            ' "-1" is the reader's failure value. Any reply shorter than 11 trimmed characters is
            ' also rejected before its first 11 characters are kept.
            If strValue = "-1" Or strValue.Trim.Length < 11 Then
                MsgBox("读取[IC卡]卡号失败!请确认[IC卡]是否正确放置到[非接触式读卡器]上!", vbCritical + vbOKOnly, "系统提示")
                rf_closeDevice()
                Exit Sub
            End If
            strValue = strValue.Substring(0, 11).Trim
        ElseIf PIcType = "M" Then
            If IcDevice_Prepare() = False Then
                MsgBox("读取[IC卡]失败!请确认[接触式读卡器]是否正确连接到电脑!", vbCritical + vbOKOnly, "系统提示")
                Exit Sub
            End If
            rd_beep(10)
            strValue = Space(11)
            strValue = rd_GetDataRd4442(33, 11, strValue, "IC卡号")
            If strValue = Nothing Then
                MsgBox("读取[IC卡]失败!请确认[IC卡]是否正确放置到[接触式读卡器]上!", vbCritical + vbOKOnly, "系统提示")
                Exit Sub
            End If
        End If

        ' The value read from the card includes the PIcStart prefix, so it is matched against
        ' fmcardno directly.
        objds = GetDataset("select * from tb_card_member with(nolock) where fmcardno='" & EscapeSql(strValue) & "' and fcmpno='" & gPara.gstrSSTCODE.Trim & "'")
        If objds.Tables(0).Rows.Count = 0 Then
            MsgBox("系统中不存在该卡的记录！", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "系统提示")
            ' rf_closeDevice is called on every exit after the lookup, whichever reader type was
            ' used.
            rf_closeDevice()
            Exit Sub
        End If
        Dim strState As String = objds.Tables(0).Rows(0).Item("fstate").ToString.Trim
        If strState <> "正常" Then
            ' The message strips the prefix by its length so it shows the same number as TxtIckh.
            MsgBox("该卡" & strValue.Substring(PIcStart.Trim.Length) & "是:[" & strState & "]状态,请查看！", vbOKOnly + vbCritical, "系统提示")
            rf_closeDevice()
            Exit Sub
        End If
        ' Prevents setting a password with another member's card. For example, fmcardno "A12345"
        ' with prefix "A" becomes "12345", which must equal TxtIckh.Text exactly, untrimmed.
        If TxtIckh.Text <> objds.Tables(0).Rows(0).Item("fmcardno").ToString.Trim.Substring(PIcStart.Trim.Length) Then
            MsgBox("要修改的卡号和当前卡号不是同一会员,请确认!", vbCritical + vbOKOnly, "系统提示")
            rf_closeDevice()
            Exit Sub
        End If
        rf_closeDevice()
        ' KeyBoard.ick in the startup folder holds the PIN pad port on its first line.
        If System.IO.File.Exists(strPath) = False Then
            MsgBox("当前目录下不存在密码录入器文件!", vbCritical + vbOKOnly, "系统提示")
            Exit Sub
        End If
        strRead = New StreamReader(strPath)
        '打开密码输入器，并将密码输入值COM设置端口
        Try
            strComName = strRead.ReadLine
            If strComName.Trim.Length = 0 Then
                MsgBox("密码录入器未连接或COM端口未设置!", vbCritical + vbOKOnly, "系统提示")
                strRead.Close()
                Exit Sub
            End If
            ' Drops the first three characters, so "COM3" gives "3". A line shorter than three
            ' characters makes Substring throw, and the Catch reports it.
            strPwdConfig = strComName.Trim.Substring(3).Trim
            strRead.Close()
            strOPwd = Space(255)
            ' Readkey fills the 255-space buffer and returns 1 on success. The third argument
            ' selects the first (1) or second (2) entry.
            iRet = Readkey(strPwdConfig, strOPwd, 1)
            If iRet <> 1 Then
                txtCsxfPwd.Text = ""
                MsgBox("密码录入器未连接或COM端口设置不正确!", vbCritical + vbOKOnly, "系统提示")
                Exit Sub
            End If

            If strOPwd.Length > 1 Then
                ' Quote characters are removed before the length check. The trimmed value must be
                ' seven characters long.
                strPwd = strOPwd.Trim.Replace("""", "")
            Else
                strPwd = strOPwd.Trim
            End If
            If strPwd.Trim.Length <> 7 Then  '由6位该为7位，摆脱前面的A
                txtCsxfPwd.Text = ""
                MsgBox("密码长度必须为6位数字!", vbCritical + vbOKOnly, "系统提示")
                Exit Sub
            End If
            ' The second entry overwrites strOPwd and must equal the first, after trimming, before
            ' it is accepted.
            iRet = Readkey(strPwdConfig, strOPwd, 2)
            If iRet <> 1 Then
                txtCsxfPwd.Text = ""
                MsgBox("密码录入器COM端口设置不正确!", vbCritical + vbOKOnly, "系统提示")
                Exit Sub
            End If
            If strPwd.Trim <> strOPwd.Trim Then
                MsgBox("两次输入密码不一致,请用户重新输入!", vbCritical + vbOKOnly, "系统提示")
                Exit Sub
            End If
            ' The confirmed password is only shown in txtCsxfPwd. It is written to the database by
            ' the next BtnOk_Click, together with the operator and time.
            txtCsxfPwd.Text = strOPwd.Trim
        Catch ex As Exception
            ' Closes the reader for exceptions thrown while the file is still open. Closing an
            ' already closed StreamReader does not throw.
            strRead.Close()
            MsgBox(ex.Message, vbCritical + vbOKOnly, "系统提示")
        End Try
    End Sub

    ''' <summary>
    ''' On leaving the insurance date, dtpJqzz is set to the same date when its displayed text is
    ''' exactly 1900-01-01. The match depends on the picker's display format.
    ''' </summary>
    Private Sub dtpBxxb_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles dtpBxxb.Validating
        If dtpJqzz.Text.Trim = "1900-01-01" Then
            dtpJqzz.Value = dtpBxxb.Value
        End If
    End Sub
    ''' <summary>
    ''' Opens the XQAH lookup with the current text. After the modal dialog returns, the box takes
    ''' whatever PWTSH holds, and BtnOk_Click later splits that text on "|".
    ''' </summary>
    Private Sub btnXqah_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnXqah.Click
        If txtxqah.Text Is Nothing Then
            txtxqah.Text = "''"
        End If
        Dim xqah As New frmLookItemNew("XQAH", txtxqah.Text.ToString, "")
        xqah.ShowDialog()
        txtxqah.Text = PWTSH

    End Sub
    ''' <summary>
    ''' Read-only boxes and empty values are skipped. The number is converted to half-width before
    ''' the format check. The warning does not cancel validation, so focus can still move on.
    ''' </summary>
    Private Sub Txtmobile_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Txtmobile.Validating
        If Me.Txtmobile.ReadOnly = True Then Exit Sub
        If Txtmobile.Text.Trim = "" Then   '手机号码允许为空的 
            Exit Sub
        End If

        Txtmobile.Text = QuanJiaoConvert(Txtmobile.Text) '全角换半角
        '手机号码的正则表达式检验
        If IsValidMobilePhoneNumber(Txtmobile.Text) = False Then
            MsgBox("手机号码格式不对!", vbOKOnly + vbExclamation, "系统提示")
            Txtmobile.Focus()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Only converts full-width characters to half-width. The landline number gets no format check.
    ''' </summary>
    Private Sub TxtLxdh_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TxtLxdh.Validating
        TxtLxdh.Text = QuanJiaoConvert(TxtLxdh.Text) '全角转半角
    End Sub
End Class
