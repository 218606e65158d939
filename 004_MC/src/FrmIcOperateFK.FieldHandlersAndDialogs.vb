' Handles field-level behaviour and pop-up dialogs for the form's entry controls. Combo handlers
' decide which money boxes are editable, KeyPress handlers drop letters, and Validating handlers
' pass typed text through QuanJiaoConvert and check the ID and mobile numbers. IsNeedFwgw looks up
' the chosen card class and stores "T" or "F" in the shared strNeedFwgw field, and it queries
' through the shared strSql and ds fields. BtnFkCancel_Click puts every control back into its
' locked starting state, and dtpBxdq_Validating later tests for the 1900-01-01 placeholder dates
' it sets. Other buttons read a password twice from a keypad on a COM port, open lookup and
' history dialogs, and pass a one-row table to the SendMessage library to send an SMS.
Imports System.IO
Imports SendMessage

Partial Public Class FrmIcOperateFK
    Inherits FormBasePage


    Private Sub CmbfkFree_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbFkFree.SelectedIndexChanged
        ' When the combo reads "是", the fee box is locked and emptied so no fee value survives.
        ' Any other text makes the box editable again.
        If CmbFkFree.Text.ToString.Trim = "是" Then
            TxtFkfy.ReadOnly = True
            TxtFkfy.Text = ""
        Else
            TxtFkfy.ReadOnly = False
        End If
    End Sub

    ''' <summary>
    ''' This mirrors the fee combo with the opposite sense: "有" opens the deposit box, and anything
    ''' else locks it and clears its text.
    ''' </summary>
    Private Sub CmbfkIsyj_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbFkIsyj.SelectedIndexChanged
        If CmbFkIsyj.Text.ToString.Trim = "有" Then
            TxtFkdpstmoney.ReadOnly = False
        Else
            TxtFkdpstmoney.ReadOnly = True
            TxtFkdpstmoney.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Setting Handled for letter keys swallows them. Digits, punctuation and control keys such as
    ''' Backspace still reach the box.
    ''' </summary>
    Private Sub TxtFkfy_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtFkfy.KeyPress
        If Char.IsLetter(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub

    Private Sub TxtFkdpstmoney_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtFkdpstmoney.KeyPress
        If Char.IsLetter(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Uses the same letter filter as the fee and deposit boxes.
    ''' </summary>
    Private Sub TxtXkf_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If Char.IsLetter(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub

    Private Sub TxtGssxf_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If Char.IsLetter(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub

    Private Sub TxtJgSxf_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If Char.IsLetter(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub

    Private Sub TxtHkSxf_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If Char.IsLetter(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Uses the same letter filter as the boxes above.
    ''' </summary>
    Private Sub TxtTkyj_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If Char.IsLetter(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub

    Private Sub CmbFkClass_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbFkClass.SelectedIndexChanged

        ' A blank class text skips the lookup, so clearing the combo leaves strNeedFwgw unchanged.
        If Me.CmbFkClass.Text.Trim = "" Then
            Exit Sub
        Else
            Call IsNeedFwgw()
        End If
    End Sub
    '判断是否需要添加服务顾问信息
    Private Sub IsNeedFwgw()
        ' Combo items are expected as "number|name". For example, "3|Gold" splits into "3" and
        ' "Gold", and only the number is used.
        Dim NewClass() As String
        If Me.CmbFkClass.Text.Trim <> "" Then
            NewClass = Me.CmbFkClass.Text.Trim.Split("|"c)
        Else
            Exit Sub
        End If
        Dim lngClsNo As Long
        ' A leading part that is not numeric ends the method here. This also keeps non-numeric
        ' text out of the SQL built below.
        If Not Long.TryParse(NewClass(0), lngClsNo) Then
            Exit Sub
        End If
        strSql = ("select ffwgw from tb_card_class with(nolock) ")
        strSql += ("where fclsno = " + NewClass(0) + "")

        ds = GetDataset(strSql)
        ' If no class row matches, strNeedFwgw keeps whatever value it held before. A found row
        ' sets it to "T" when ffwgw is "是" and to "F" otherwise.
        If ds.Tables(0).Rows.Count > 0 Then
            If ds.Tables(0).Rows(0).Item("ffwgw").ToString.Trim = "是" Then
                strNeedFwgw = "T"
            Else
                strNeedFwgw = "F"
            End If
        End If

    End Sub

    Private Sub TxtSfzh_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TxtSfzh.Validating
        Dim strSfzh As String = Me.TxtSfzh.Text.Trim
        Dim dt As DateTime
        Dim strDate As String
        ' An empty box is accepted without a message.
        If strSfzh.Length = 0 Then Exit Sub
        ' The box is rewritten through QuanJiaoConvert, and strSfzh is read again after that
        ' call so the checks below use the converted text.
        TxtSfzh.Text = QuanJiaoConvert(TxtSfzh.Text.Trim)
        strSfzh = TxtSfzh.Text.Trim

        ' Only the birth date embedded in the number is parsed, so only 15- and 18-character
        ' numbers get past this point.
        If strSfzh.Length = 15 Or strSfzh.Length = 18 Then
            Try
                ' For a 15-digit number such as "000000850312000", the code takes two-digit year,
                ' month and day from positions 7, 9 and 11 and prefixes "19", giving "1985-03-12".
                ' For an 18-digit "000000198503120000", it takes positions 7, 11 and 13, giving
                ' the same date.
                If strSfzh.Length = 15 Then
                    strDate = "19" & Mid(strSfzh, 7, 2) & "-" & Mid(strSfzh, 9, 2) & "-" & Mid(strSfzh, 11, 2)
                Else
                    strDate = Mid(strSfzh, 7, 4) & "-" & Mid(strSfzh, 11, 2) & "-" & Mid(strSfzh, 13, 2)
                End If
                ' CDate throws on an impossible date, such as month 13, so the Catch reports that
                ' case the same way as a wrong length.
                dt = CDate(strDate)
            Catch
                ' The message is followed by focusing the box and selecting all its text, so the
                ' user can retype the number straight away.
                MsgBox("身份证号填写不正确!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "系统提示")
                Me.TxtSfzh.Focus()
                Me.TxtSfzh.SelectAll()
            End Try
        Else
            MsgBox("身份证号填写不正确!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "系统提示")
            Me.TxtSfzh.Focus()
            Me.TxtSfzh.SelectAll()
        End If
    End Sub

    Private Sub BtnFkCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFkCancel.Click

        ' Resets the form to its idle state: send and issue buttons off, fields emptied, and
        ' almost every input locked.
        Me.btnDxfs.Enabled = False
        Me.BtnFK.Enabled = False
        Me.TxtFkIckh.Text = ""
        Me.CmbFkClass.Text = ""
        Me.DtpFkFkrq.Text = ""
        Me.TxtFkdpstmoney.Text = ""
        Me.TxtFkfy.Text = ""
        Me.TxtFkPzh.Text = ""
        Me.TxtFkDph.Text = ""
        Me.TxtFkCllx.Text = ""
        Me.txtcxmc.Text = ""
        Me.TxtFkLzrq.Text = ""
        Me.TxtFkKhmc.Text = ""
        Me.TxtFkLxr.Text = ""
        Me.TxtFkLxdh.Text = ""
        Me.TxtFkmobile.Text = ""
        Me.cmbZy.Text = ""
        Me.txtxqah.Text = ""
        Me.Txtfkremark.Text = ""
        Me.TxtSfzh.Text = ""
        ' The deposit and free combos return to their default texts instead of being blanked.
        Me.CmbFkIsyj.Text = "无"
        Me.CmbFkFree.Text = "否"
        Me.CmbFkhj.Text = Nothing
        Me.cmbFwgw.Text = ""
        ' 1900-01-01 serves as the "no date" placeholder. dtpBxdq_Validating compares against it
        ' to decide whether to copy a date.
        Me.dtpNjrq.Value = #1/1/1900#
        Me.dtpJqzz.Value = #1/1/1900#
        Me.dtpBxdq.Value = #1/1/1900#
        Me.BtnFkCancel.Enabled = False
        ' The validity date defaults to today's date plus PInt_ValidYear years. For example, 2
        ' years from a 10 March date gives 10 March two years later.
        Me.DtpFkYxrq.Value = GetDateTime.Date.AddYears(CInt(PInt_ValidYear))
        Me.TxtFkLxdh.ReadOnly = True
        Me.TxtFkmobile.ReadOnly = True
        Me.TxtFkKhmc.ReadOnly = True
        Me.TxtFkLxr.ReadOnly = True
        Me.cmbZy.Enabled = False
        Me.btnXqah.Enabled = False
        Me.TxtFkIckh.ReadOnly = True
        Me.CmbFkClass.Enabled = False
        Me.CmbFkClass.SelectedIndex = 0
        Me.TxtFkCllx.ReadOnly = True
        Me.TxtFkKhmc.ReadOnly = True
        Me.TxtFkLxdh.ReadOnly = True
        Me.TxtFkLxr.ReadOnly = True
        Me.TxtFkLzrq.ReadOnly = True
        Me.TxtFkmobile.ReadOnly = True
        Me.TxtFkDph.ReadOnly = True
        Me.CmbFkClass.Enabled = False
        Me.TxtFkUser.ReadOnly = True
        Me.CmbFkFree.Enabled = False
        Me.TxtFkfy.ReadOnly = True
        Me.CmbFkIsyj.Enabled = False
        Me.TxtFkdpstmoney.ReadOnly = True
        Me.CmbFkhj.Enabled = False
        Me.DtpFkYxrq.Enabled = False
        Me.DtpFkFkrq.Enabled = False
        Me.Txtfkremark.ReadOnly = True
        Me.TxtFkIckh.ReadOnly = True
        Me.CmbSeller.Enabled = False
        Me.cmbFwgw.Enabled = False
        Me.dtpNjrq.Enabled = False
        Me.dtpJqzz.Enabled = False
        Me.dtpBxdq.Enabled = False
        ' TxtFkPzh is the only box left editable, and it receives focus at the end, so the next
        ' entry starts there.
        Me.TxtFkPzh.ReadOnly = False
        Me.TxtSfzh.ReadOnly = True
        Me.CmbFkClass.Text = Nothing
        Me.txtQQ.ReadOnly = True
        Me.txtWxh.ReadOnly = True
        Me.txtEmail.ReadOnly = True
        Me.txtAddress.ReadOnly = True
        Me.cmbClxz.Enabled = False
        Me.txtWxh.Text = ""
        Me.txtQQ.Text = ""
        Me.txtEmail.Text = ""
        Me.txtAddress.Text = ""
        Me.cmbClxz.Text = Nothing
        Me.txtCsxfPwd.Text = ""
        Me.btnSet.Enabled = False

        Me.cmbsypl.Text = Nothing
        Me.cmbHyzk.Text = Nothing
        Me.cmbXl.Text = Nothing
        Me.txtlxfs.Text = ""
        Me.txtswxg.Text = ""
        Me.txtcyhd.Text = ""
        Me.txthdsj.Text = ""
        Me.txtxsyd.Text = ""
        Me.cmbsypl.Enabled = False
        Me.cmbXl.Enabled = False
        Me.cmbHyzk.Enabled = False
        Me.btnLxfs.Enabled = False
        Me.btnSwxg.Enabled = False
        Me.btnCyhd.Enabled = False
        Me.btnHdsj.Enabled = False
        Me.btnXsyd.Enabled = False
        Me.TxtFkPzh.Focus()

        ' These two shared fields go back to the values this reset expects.
        Me.strPortName = "Icream"
        Me.strIsF2 = "false"

    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub
    Private Sub btnSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSet.Click
        Dim i As Integer
        ' The keypad's port comes from KeyBoard.ick in the application folder. A missing file
        ' stops the method before anything is read.
        Dim strPath As String = Application.StartupPath & "\KeyBoard.ick"
        If File.Exists(strPath) = False Then
            MsgBox("当前目录下不存在密码录入器文件!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "系统提示")
            Exit Sub
        End If
        Dim fs As New StreamReader(strPath)
        Dim str1 As String = String.Empty
        Dim strPort As String = String.Empty
        Dim str2 As String = String.Empty
        Dim strpwd1 As String = String.Empty
        Dim strpwd2 As String = String.Empty

        Try

            Me.lblMsg.Text = "等待用户输入密码,提醒用户按确认键..."
            ' An empty file makes ReadLine return Nothing, and the Trim then throws. The Catch
            ' handles that by closing the reader, clearing the password box and showing the error.
            str1 = fs.ReadLine
            If str1.Trim.Length = 0 Then
                fs.Close()
                MsgBox("密码录入器COM端口未设置!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "系统提示")
                Exit Sub
            Else
                ' The port is the first line with its first three characters removed, then
                ' trimmed. A line shorter than three characters throws and is handled by the
                ' Catch.
                strPort = str1.Trim.Substring(3).Trim
            End If
            fs.Close()
            ' str2 is filled with 255 spaces before the read. After the call, the code takes the
            ' entered value from str2.
            str2 = Space(255)
            ' The code treats a Readkey return of 1 as success. Any other value clears the
            ' password box and stops.
            i = Readkey(strPort, str2, 1)
            If i <> 1 Then
                Me.txtCsxfPwd.Text = ""
                MsgBox("密码录入器未连接或COM端口设置不正确!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "系统提示")
                Exit Sub

            End If

            ' Double quotes are removed from the first entry before its length is checked.
            If str2.Length > 1 Then
                strpwd1 = str2.Trim.Replace("""", "")
            Else
                strpwd1 = str2.Trim
            End If
            ' After trimming, the cleaned first entry must be exactly seven characters long.
            ' Otherwise the box is cleared and the method ends.
            If strpwd1.Trim.Length <> 7 Then
                Me.txtCsxfPwd.Text = ""
                MsgBox("密码长度必须为6位数字!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "系统提示")
                Exit Sub

            End If
            Me.lblMsg.Text = "再次输入密码,提醒用户按确认键..."
            ' The second read reuses the same port and buffer. The last argument, 2, is passed for
            ' the repeat entry.
            i = Readkey(strPort, str2, 2)
            If i <> 1 Then
                Me.txtCsxfPwd.Text = ""
                MsgBox("密码录入器未连接或COM端口设置不正确!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "系统提示")
                Exit Sub

            End If

            strpwd2 = str2
            ' The two entries are compared after trimming. On a mismatch, the box keeps its
            ' earlier contents and the user has to press the button again.
            If strpwd1.Trim <> strpwd2.Trim Then
                Me.lblMsg.Text = "两次输入密码不一致,请用户重新输入..."
                MsgBox("两次输入密码不一致,请用户重新输入!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "系统提示")
                Exit Sub

            End If

            ' The password box is filled only after both reads succeed and match.
            Me.txtCsxfPwd.Text = strpwd2.Trim

            Me.lblMsg.Text = "等待用户输入密码,提醒用户按确认键..."
        Catch ex As Exception

            fs.Close()
            Me.txtCsxfPwd.Text = ""
            Me.lblMsg.Text = ""
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "系统提示")

            Exit Sub
        End Try

    End Sub

    Private Sub btnWxls_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWxls.Click
        ' Without text in TxtFkPzh there is nothing to query, so the dialog is not opened.
        If Me.TxtFkPzh.Text.Trim = "" Then
            Exit Sub
        End If
        Dim objFrmQryServiceHis As frmquery_servicehis
        ' The dialog receives the trimmed TxtFkPzh text and two empty strings. It is disposed once
        ' ShowDialog returns.
        objFrmQryServiceHis = New frmquery_servicehis(Me.TxtFkPzh.Text.Trim, "", "")
        objFrmQryServiceHis.ShowDialog()
        objFrmQryServiceHis.Dispose()

        objFrmQryServiceHis = Nothing
    End Sub

    Private Sub dtpBxdq_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles dtpBxdq.Validating
        ' This works only if the picker's display format yields exactly "1900-01-01". In that case
        ' the still-unset dtpJqzz date is copied from dtpBxdq.
        If Me.dtpJqzz.Text.Trim = "1900-01-01" Then
            Me.dtpJqzz.Value = Me.dtpBxdq.Value
        End If
    End Sub

    Private Sub TxtFkmobile_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TxtFkmobile.Validating
        ' An empty mobile box skips conversion and checking.
        If Me.TxtFkmobile.Text = "" Then Exit Sub
        ' The text is converted first, so IsValidMobilePhoneNumber checks the converted form that
        ' stays in the box.
        Me.TxtFkmobile.Text = QuanJiaoConvert(Me.TxtFkmobile.Text)
        If Not IsValidMobilePhoneNumber(Me.TxtFkmobile.Text) Then
            MsgBox("手机号码格式不对!", MsgBoxStyle.Exclamation, "系统提示")
            Me.TxtFkmobile.Focus()
        End If
    End Sub

    Private Sub TxtFkLxdh_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TxtFkLxdh.Validating
        Me.TxtFkLxdh.Text = QuanJiaoConvert(Me.TxtFkLxdh.Text)
    End Sub

    Private Sub btnXqah_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnXqah.Click
        ' A Nothing text is replaced with two single quotes before it is passed to the dialog as
        ' the current value.
        If Me.txtxqah.Text Is Nothing Then
            Me.txtxqah.Text = "''"
        End If
        Dim objFrmLookItemNew As frmLookItemNew
        ' "XQAH" is the category key passed to the lookup dialog. After the dialog closes, the box
        ' takes whatever PWTSH holds, even if the user made no choice.
        objFrmLookItemNew = New frmLookItemNew("XQAH", Me.txtxqah.Text.ToString, "")
        objFrmLookItemNew.ShowDialog()
        Me.txtxqah.Text = PWTSH

        objFrmLookItemNew = Nothing
    End Sub

    Private Sub txtQQ_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtQQ.Validating
        Me.txtQQ.Text = QuanJiaoConvert(Me.txtQQ.Text)
    End Sub

    Private Sub TxtFkIckh_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TxtFkIckh.Validating
        Me.TxtFkIckh.Text = QuanJiaoConvert(Me.TxtFkIckh.Text)
    End Sub

    Private Sub TxtFkfy_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TxtFkfy.Validating
        Me.TxtFkfy.Text = QuanJiaoConvert(Me.TxtFkfy.Text)
    End Sub

    Private Sub TxtFkdpstmoney_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TxtFkdpstmoney.Validating
        Me.TxtFkdpstmoney.Text = QuanJiaoConvert(Me.TxtFkdpstmoney.Text)
    End Sub

    Private Sub txtEmail_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtEmail.Validating
        Me.txtEmail.Text = QuanJiaoConvert(Me.txtEmail.Text)
    End Sub

    Private Sub txtAddress_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtAddress.Validating
        Me.txtAddress.Text = QuanJiaoConvert(Me.txtAddress.Text)
    End Sub

    Private Sub btnDxfs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDxfs.Click
        Call Dxfs()
    End Sub
    Public Sub Dxfs()
        ' Reads the 会员新入会 setting from tb_ywcs in the database named by gPara.gstrSvwName.
        strSql = "select fcsvalue from " + gPara.gstrSvwName.Trim + ".dbo.tb_ywcs where fcsmc='会员新入会'"
        Dim DS_DX As DataSet = GetDataset(strSql)
        ' When the setting row exists but is not "T", the method returns silently. With no row, it
        ' goes on to ask the user but sends nothing later.
        If DS_DX.Tables(0).Rows.Count > 0 Then
            If Not (DS_DX.Tables(0).Rows(0).Item("fcsvalue").ToString.Trim = "T") Then
                Exit Sub
            End If
        End If

        If MsgBox("是否发送会员入会祝福短信?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "系统提示") = MsgBoxResult.Yes Then
            ' An empty SendMessage.SendMessage.sn ends the method with a message before any table
            ' is built.
            If SendMessage.SendMessage.sn = "" Then
                MsgBox("未开通短信权限，请和软件供应商联系！", MsgBoxStyle.Exclamation, "系统提示")
                Exit Sub
            End If
            If DS_DX.Tables(0).Rows.Count > 0 Then
                If DS_DX.Tables(0).Rows(0).Item("fcsvalue").ToString.Trim = "T" Then
                    ' The one-row table is built with 22 untyped columns. Most are filled with
                    ' empty strings, and only the customer, vehicle, contact, card and sender
                    ' fields carry values.
                    Dim Dt As DataTable = New DataTable
                    Dt.Columns.Add("fchoice")
                    Dt.Columns.Add("khmc")
                    Dt.Columns.Add("pzh")
                    Dt.Columns.Add("dph")
                    Dt.Columns.Add("lxr")
                    Dt.Columns.Add("lxdh")
                    Dt.Columns.Add("sjhm")
                    Dt.Columns.Add("fssjhm")  '发手机号码
                    Dt.Columns.Add("rq")
                    Dt.Columns.Add("jxs")
                    Dt.Columns.Add("ljxf")
                    Dt.Columns.Add("csjf")
                    Dt.Columns.Add("ljjf")
                    Dt.Columns.Add("yk")
                    Dt.Columns.Add("sjk")
                    Dt.Columns.Add("sxjf")
                    Dt.Columns.Add("sendtime")
                    Dt.Columns.Add("cmpno")
                    Dt.Columns.Add("sendperson")
                    Dt.Columns.Add("dxph")
                    Dt.Columns.Add("cardno")
                    Dt.Columns.Add("groupCode")
                    Dim dr As DataRow = Dt.NewRow
                    dr.Item("fchoice") = ""
                    dr.Item("khmc") = Me.TxtFkKhmc.Text  '客户名称
                    dr.Item("pzh") = Me.TxtFkPzh.Text
                    dr.Item("dph") = Me.TxtFkDph.Text
                    dr.Item("lxr") = Me.TxtFkLxr.Text '联系人
                    dr.Item("lxdh") = Me.TxtFkLxdh.Text '联系电话
                    dr.Item("sjhm") = Me.TxtFkmobile.Text '手机号码
                    ' The number to send to is the trimmed mobile number. When that is blank, the
                    ' contact phone is used as it stands.
                    If Me.TxtFkmobile.Text.ToString.Trim <> "" Then
                        dr.Item("fssjhm") = Me.TxtFkmobile.Text.ToString.Trim
                    Else
                        dr.Item("fssjhm") = Me.TxtFkLxdh.Text
                    End If
                    dr.Item("rq") = Now.Date.ToString
                    dr.Item("jxs") = ""
                    dr.Item("ljxf") = ""
                    dr.Item("csjf") = ""
                    dr.Item("ljjf") = ""
                    dr.Item("yk") = Me.CmbFkClass.Text.Trim  '卡类型
                    dr.Item("sjk") = ""
                    dr.Item("sxjf") = ""
                    dr.Item("sendtime") = Now.TimeOfDay
                    dr.Item("cmpno") = gPara.gstrSSTCODE
                    dr.Item("sendperson") = gPara.gstrUserName
                    ' dxph takes the number F_CreatMaxDjh returns for the key 短信批号.
                    dr.Item("dxph") = F_CreatMaxDjh("短信批号")
                    ' The card number is stored with PIcStart in front of the trimmed card box
                    ' text.
                    dr.Item("cardno") = PIcStart & Me.TxtFkIckh.Text.Trim  '卡号
                    dr.Item("groupCode") = gPara.gstrSSTCODE  '分店代码
                    Dt.Rows.Add(dr)
                    Dim strcn = ConnectStringSVW
                    Dim strPH As String = "会员新入会"
                    ' The table, the SVW connection string, the setting name and the database name
                    ' go to MessageSend_single, which is shown modally.
                    Dim fm As MessageSend_single = New SendMessage.MessageSend_single(Dt, strcn, strPH, gPara.gstrSvwName)
                    fm.ShowDialog()
                Else
                    MsgBox("未开通会员新入会环节短信提醒，请和系统管理员联系！", MsgBoxStyle.Exclamation, "系统提示")

                End If

            Else

            End If
        Else

        End If
    End Sub

    Private Sub txtWxh_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtWxh.Validating
        Me.txtWxh.Text = QuanJiaoConvert(Me.txtWxh.Text)
    End Sub

    ''' <summary>
    ''' Uses the same lookup pattern as btnXqah_Click, with category "QWLXFS". The box is
    ''' overwritten with PWTSH after the dialog closes.
    ''' </summary>
    Private Sub btnLxfs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLxfs.Click
        If Me.txtlxfs.Text Is Nothing Then
            Me.txtlxfs.Text = "''"
        End If
        Dim objFrmLookItemNew As frmLookItemNew
        objFrmLookItemNew = New frmLookItemNew("QWLXFS", Me.txtlxfs.Text.ToString, "")
        objFrmLookItemNew.ShowDialog()
        Me.txtlxfs.Text = PWTSH

        objFrmLookItemNew = Nothing
    End Sub

    ''' <summary>
    ''' Uses the same lookup pattern, with category "SWXG".
    ''' </summary>
    Private Sub btnSwxg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSwxg.Click
        If Me.txtswxg.Text Is Nothing Then
            Me.txtswxg.Text = "''"
        End If
        Dim objFrmLookItemNew As frmLookItemNew
        objFrmLookItemNew = New frmLookItemNew("SWXG", Me.txtswxg.Text.ToString, "")
        objFrmLookItemNew.ShowDialog()
        Me.txtswxg.Text = PWTSH

        objFrmLookItemNew = Nothing
    End Sub

    ''' <summary>
    ''' Uses the same lookup pattern, with category "CYHD".
    ''' </summary>
    Private Sub btnCyhd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCyhd.Click
        If Me.txtcyhd.Text Is Nothing Then
            Me.txtcyhd.Text = "''"
        End If
        Dim objFrmLookItemNew As frmLookItemNew
        objFrmLookItemNew = New frmLookItemNew("CYHD", Me.txtcyhd.Text.ToString, "")
        objFrmLookItemNew.ShowDialog()
        Me.txtcyhd.Text = PWTSH

        objFrmLookItemNew = Nothing
    End Sub

    ''' <summary>
    ''' Uses the same lookup pattern, with category "HDSJ".
    ''' </summary>
    Private Sub btnHdsj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHdsj.Click
        If Me.txthdsj.Text Is Nothing Then
            Me.txthdsj.Text = "''"
        End If
        Dim objFrmLookItemNew As frmLookItemNew
        objFrmLookItemNew = New frmLookItemNew("HDSJ", Me.txthdsj.Text.ToString, "")
        objFrmLookItemNew.ShowDialog()
        Me.txthdsj.Text = PWTSH

        objFrmLookItemNew = Nothing
    End Sub

    ''' <summary>
    ''' Uses the same lookup pattern, with category "XSYD". As in the others, a Nothing text is
    ''' turned into two single quotes first.
    ''' </summary>
    Private Sub btnXsyd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnXsyd.Click
        If Me.txtxsyd.Text Is Nothing Then
            Me.txtxsyd.Text = "''"
        End If
        Dim objFrmLookItemNew As frmLookItemNew
        objFrmLookItemNew = New frmLookItemNew("XSYD", Me.txtxsyd.Text.ToString, "")
        objFrmLookItemNew.ShowDialog()
        Me.txtxsyd.Text = PWTSH

        objFrmLookItemNew = Nothing
    End Sub

End Class
