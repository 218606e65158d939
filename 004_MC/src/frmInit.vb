''' <summary>
''' Login window that connects to the chosen system's database and, once a user is accepted, sets up
''' the session and opens frmMain. On load it starts the updater, puts the station name in the
''' title, fills cmbSystem from PdsSysUser and restores the last login name from LoginUser.ini.
''' Choosing a system calls CreateConn, which reads the four encrypted lines of ConnRegister.Conn
''' and shows frmRegDatabase again and again until OpenConnect succeeds. A successful login stores
''' the user in gPara, writes LoginUser.ini, loads the SMS account and checks its balance, hands the
''' connection string to the helper classes, then reads or seeds two tb_ywcs settings.
''' strChangeLoginUser is "F" after load and after each system change, so initApplication runs on
''' the first login click after either.
''' </summary>
Public Class frmInit
    ''' <summary>
    ''' Counts rejected login attempts; it is reset only on load and after a successful login.
    ''' </summary>
    Public mintTimes As Integer
    Private strChangeLoginUser As String = "F"

    ''' <summary>
    ''' Enter moves focus to the next control in tab order (any control, nested ones included, no
    ''' wrap), so the form can be filled in without the Tab key.
    ''' </summary>
    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs) '将键盘KeyPress事件中的回车转换到Tab键
        If e.KeyChar = CChar(ChrW(Keys.Enter)) Then
            MyBase.SelectNextControl(MyBase.ActiveControl, True, False, True, False)
        End If
    End Sub


    Public Sub CreateConn(ByVal strdb As String)
        Dim strServer As String = ""
        Dim strDatabase As String = ""
        Dim strUserid As String = ""
        Dim strPassword As String = ""
        '创建StreamReader 对象

        Dim strStartupPath As String = System.Windows.Forms.Application.StartupPath + "\"
        Dim strFile As String = "ConnRegister.Conn"
        Dim File As String = strStartupPath + strFile
        ' Creating an empty file lets the StreamReader below open it; an empty file leaves all
        ' four fields blank, which leads to the registration dialog.
        If Not System.IO.File.Exists(File) Then
            System.IO.File.WriteAllText(File, "", System.Text.Encoding.GetEncoding("gb2312"))
        End If
        Using sw As New IO.StreamReader(File)
            Dim s As String = sw.ReadLine()
            Dim x As Integer = 0
            While Not s Is Nothing
                If x = 0 Then
                    strServer = Security.Decrypt(s, "CONN_KEY_PLACEHOLDER") '解密
                End If
                If x = 1 Then
                    strDatabase = Security.Decrypt(s, "CONN_KEY_PLACEHOLDER") '解密
                End If
                If x = 2 Then
                    strUserid = Security.Decrypt(s, "CONN_KEY_PLACEHOLDER") '解密
                End If
                If x = 3 Then
                    strPassword = Security.Decrypt(s, "CONN_KEY_PLACEHOLDER") '解密
                End If
                x = x + 1
                s = sw.ReadLine()
            End While

            sw.Close()
        End Using

        ' Only server, database and user ID must be non-blank, so an empty password still goes
        ' straight to the connection attempt at label a.
        If strServer.Trim = "" OrElse strDatabase.Trim = "" OrElse strUserid.Trim = "" Then
        Else
            GoTo a
        End If


        ' After the dialog closes the file is read again, so whatever it holds at that moment is
        ' used, even if the dialog was cancelled.
        Dim frm As New frmRegDatabase
        frm.ShowDialog()
        Using sw As New IO.StreamReader(File)
            Dim s As String = sw.ReadLine()
            Dim x As Integer = 0
            While Not s Is Nothing
                If x = 0 Then
                    strServer = Security.Decrypt(s, "CONN_KEY_PLACEHOLDER") '解密
                End If
                If x = 1 Then
                    strDatabase = Security.Decrypt(s, "CONN_KEY_PLACEHOLDER") '解密
                End If
                If x = 2 Then
                    strUserid = Security.Decrypt(s, "CONN_KEY_PLACEHOLDER") '解密
                End If
                If x = 3 Then
                    strPassword = Security.Decrypt(s, "CONN_KEY_PLACEHOLDER") '解密
                End If
                x = x + 1
                s = sw.ReadLine()
            End While
            sw.Close()
        End Using
a:
        ' The only way out of this loop is a call to OpenConnect that does not throw; each failure
        ' shows the error, reopens frmRegDatabase and rereads the file.
        While True

            ' For server S, database D, user U and password P this builds "Persist Security
            ' Info=False;User ID=U;Password=P;Initial Catalog=D;Server=S;Connection timeout=30".
            Dim sb As New System.Text.StringBuilder("Persist Security Info=False;User ID=")
            sb.Append(strUserid)
            sb.Append(";Password=")
            sb.Append(strPassword)
            sb.Append(";Initial Catalog=")
            sb.Append(strDatabase)
            sb.Append(";Server=")
            sb.Append(strServer)
            sb.Append(";Connection timeout=30")
            Try
                OpenConnect(sb.ToString)
                Exit While
            Catch ex As Exception
                MsgBox("连接数据库失败!", MsgBoxStyle.Critical, "系统提示")
                Dim frm2 As New frmRegDatabase()
                frm2.ShowDialog()
                Using sw As New IO.StreamReader(File)
                    Dim s As String = sw.ReadLine()
                    Dim x As Integer = 0
                    While Not s Is Nothing
                        If x = 0 Then
                            strServer = Security.Decrypt(s, "CONN_KEY_PLACEHOLDER") '解密
                        End If
                        If x = 1 Then
                            strDatabase = Security.Decrypt(s, "CONN_KEY_PLACEHOLDER") '解密
                        End If
                        If x = 2 Then
                            strUserid = Security.Decrypt(s, "CONN_KEY_PLACEHOLDER") '解密
                        End If
                        If x = 3 Then
                            strPassword = Security.Decrypt(s, "CONN_KEY_PLACEHOLDER") '解密
                        End If
                        x = x + 1
                        s = sw.ReadLine()
                    End While
                    sw.Close()

                End Using

            End Try
        End While

    End Sub



    Private Sub cmbSystem_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSystem.SelectedIndexChanged
        If cmbSystem.Text.Trim = "" Then
            Exit Sub
        End If

        Dim dwNew() As DataRow
        ' The filter looks up the PdsSysUser row whose fname is the chosen text, and dwNew(0)
        ' expects at least one match; the items come from that same column on load.
        dwNew = PdsSysUser.Tables(0).Select("fname='" + cmbSystem.Text.Trim + "' ")
        PSysDB = dwNew(0)("fdatabase").ToString.Trim()
        PSysUser = dwNew(0)("fname").ToString.Trim

        ' The connection must be opened before the user list below is queried.
        CreateConn(PSysDB)

        Dim strSql As String = ""

        cmbUser.Text = ""
        cmbUser.Items.Clear()
        ' Users are listed again from tb_user in the database named by gPara.gstrSvwName, and the
        ' typed user text is cleared first.
        strSql = "select fname from " + gPara.gstrSvwName.Trim + ".dbo.tb_user with(nolock) order by fname "
        subAddCmb(strSql, cmbUser, False)
        ' Resetting the flag makes the next login call initApplication again for the newly chosen
        ' system.
        strChangeLoginUser = "F"
    End Sub
    Private Sub frmInit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' AutoUpdate.exe is looked up in the current working directory, not the startup path;
            ' any failure to start it, such as a missing file, is ignored.
            Dim tempFile As String = System.IO.Path.Combine(System.IO.Directory.GetCurrentDirectory(), "AutoUpdate.exe")
            Process.Start(tempFile)
        Catch ex As Exception

        End Try
        Dim strsql As String = ""
        Dim wzzbm As String = ""
        wzzbm = GetScalar("select fcsvalue from " + gPara.gstrSvwName.Trim + ".dbo.tb_ywcs with(nolock) where fcsmc='维修站名称'").ToString().Trim()
        Me.Text = wzzbm + "  车友俱乐部管理系统"

        Dim x As Integer
        Dim strFileName As String
        Dim rwinit As System.IO.StreamReader

        cmbSystem.Items.Clear()
        For x = 0 To PdsSysUser.Tables(0).Rows.Count - 1
            cmbSystem.Items.Add(PdsSysUser.Tables(0).Rows(x)("fname").ToString.Trim)
        Next
        ' Setting index 0 raises SelectedIndexChanged, which opens the connection for the first
        ' system; PdsSysUser must have at least one row or this line throws.
        cmbSystem.SelectedIndex = 0

        strsql = "select fname from sys_user with(nolock) order by fname"
        subAddCmb(strsql, cmbUser, False)

        mintTimes = 0

        ' Only the first line of LoginUser.ini is used; appending "" turns the Nothing from an
        ' empty file into an empty string.
        If System.IO.File.Exists(System.Windows.Forms.Application.StartupPath + "\LoginUser.ini") Then
            rwinit = New System.IO.StreamReader(System.Windows.Forms.Application.StartupPath + "\LoginUser.ini")
            strFileName = ""
            strFileName = (rwinit.ReadLine() & "").Trim
            Me.cmbUser.Text = strFileName.Trim

            ' With a remembered user, focus starts in the password box.
            Me.ActiveControl = Me.txtPass
            rwinit.Close()
        End If
    End Sub

    Private Sub cmbUser_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbUser.TextChanged
        ' Assigning Text moves the caret to the start, so it is put back at the end to let typing
        ' continue.
        cmbUser.Text = cmbUser.Text.ToUpper
        cmbUser.SelectionStart = cmbUser.Text.Length
    End Sub


    Private Sub cmbUser_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbUser.Validating

        ' When focus leaves the box, the trimmed user text is replaced by the result of
        ' QuanJiaoConvert.
        Me.cmbUser.Text = QuanJiaoConvert(cmbUser.Text.Trim)
    End Sub


    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Application.Exit()
    End Sub

    Private Sub btnLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogin.Click
        If strChangeLoginUser = "F" Then
            initApplication()
        End If

        strChangeLoginUser = "T"

        Dim strSql As String
        Dim pDSUser As DataSet
        Dim rwUser As System.IO.StreamWriter
        Dim loginuser As String
        Dim userid As String
        Dim username As String
        Dim pwd As String

        ' The limit is checked before the credentials, so three rejections are allowed and the
        ' next click exits.
        If mintTimes = 3 Then
            MsgBox("您已经超过最大登录次数!", MsgBoxStyle.Critical, "系统提示")
            Application.Exit()
            Exit Sub
        End If

        ' Both values are upper-cased, so the password check ignores case, and apostrophes are
        ' doubled, e.g. O'K becomes O''K.
        loginuser = cmbUser.Text.Trim.ToUpper.Replace("'", "''")
        pwd = Me.txtPass.Text.Trim.ToUpper.Replace("'", "''")

        ' For ADMIN the password must equal, ignoring case, the fuserid of the first sys_right row
        ' with an fuserid of at least six characters, and that password becomes the user ID.
        If loginuser = "ADMIN" Then
            strSql = "select * from sys_right with(nolock) where len(fuserid)>=6 "
            pDSUser = funGetDataSet(strSql)
            ' A Nothing result ends the attempt without adding to mintTimes.
            If pDSUser Is Nothing Then Exit Sub
            If pDSUser.Tables(0).Rows.Count < 1 Then
                MsgBox("用户名或登录口令不正确,请重新输入!", MsgBoxStyle.Critical, "系统提示")
                mintTimes = mintTimes + 1
                Exit Sub
            End If

            If pDSUser.Tables(0).Rows(0)("fuserid").ToString.Trim.ToUpper <> pwd Then
                MsgBox("用户名或登录口令不正确,请重新输入!", MsgBoxStyle.Critical, "系统提示")
                mintTimes = mintTimes + 1
                Exit Sub
            End If

            userid = pwd
            username = "超级用户"

        Else

            ' A user may log in with either fuserid or fname, as long as fpwd matches.
            strSql = "select * from sys_user with(nolock) where " & _
                     " (fuserid = '" & loginuser & _
                     "' and fpwd = '" & pwd & "') or (fname ='" & loginuser & _
                     "' and fpwd = '" & pwd & "') "

            pDSUser = funGetDataSet(strSql)


            If pDSUser Is Nothing Then Exit Sub
            If pDSUser.Tables(0).Rows.Count < 1 Then
                MsgBox("用户名或登录口令不正确,请重新输入!", MsgBoxStyle.Critical, "系统提示")
                mintTimes = mintTimes + 1
                Exit Sub
            End If

            ' If several rows match, the first one returned is used.
            userid = pDSUser.Tables(0).Rows(0)("fuserid").ToString.ToUpper.Trim
            username = pDSUser.Tables(0).Rows(0)("fname").ToString.Trim.ToUpper
        End If

        gPara.gstrUserID = userid                    '记录当前用户
        gPara.gstrUserName = username
        gPara.gstrPassWord = pwd              '记录当前口令
        ' gstrSSTCODE has to be set here because LoadDxzh filters tb_card_para by it.
        gPara.gstrSSTCODE = GetScalar("select fcsvalue from " + gPara.gstrSvwName.Trim + ".dbo.tb_ywcs with(nolock) where fcsmc='维修站编号'").ToString().Trim
        gPara.gstrSSTNAME = GetScalar("select fcsvalue from " + gPara.gstrSvwName.Trim + ".dbo.tb_ywcs with(nolock) where fcsmc='维修站名称'").ToString().Trim
        ' The file is overwritten with the escaped login name, so doubled apostrophes are stored
        ' as they are.
        rwUser = New System.IO.StreamWriter(System.Windows.Forms.Application.StartupPath + "\LoginUser.ini", False)
        rwUser.WriteLine(loginuser)
        rwUser.Close()

        LoadDxzh() '读取短信帐号
        ' CheckDxye relies on the sn loaded just before and on gstrUserName set above.
        CheckDxye() '检查短信余额

        SetPointZero() '初始化计算小数点位数


        ' Each helper library gets the same connection string and database name before frmMain
        ' opens.
        VALRABEX.PublicClass.ConnectString = ConnectStringSVW
        VALRABEX.PublicClass.strDBName = gPara.gstrSvwName.Trim


        '新系统对接参数
        MiteFen.MiteFen.strConn = ConnectStringSVW
        MiteFen.MiteFen.str_SvwName = gPara.gstrSvwName.Trim
        BRADETO.BRADETOCls.strConn = ConnectStringSVW
        BRADETO.BRADETOCls.str_SvwName = gPara.gstrSvwName.Trim
        Crs.CrsCls.strConn = ConnectStringSVW
        Crs.CrsCls.str_SvwName = gPara.gstrSvwName.Trim
        DBUtility.DbHelperSQL.connectionString = ConnectStringSVW


        Dim tmpSQL As String = ""
        Dim tmpDS As DataSet

        ' If the setting row is missing, it is inserted with 'F' and that default is used, so
        ' later logins find it.
        tmpSQL = "select * from " + gPara.gstrSvwName.Trim + ".dbo.tb_ywcs with(nolock) where fcsmc='启用新系统对接'"
        tmpDS = funGetDataSet(tmpSQL)
        If tmpDS.Tables(0).Rows.Count > 0 Then
            Pstr_Icream = tmpDS.Tables(0).Rows(0)("fcsvalue").ToString.Trim
        Else
            funExcuteSQL("insert into " + gPara.gstrSvwName.Trim + ".dbo.tb_ywcs(fcstype,fcsmc,fcsvalue,fsm) values('CLUB','启用新系统对接','F','T：代表使用和新系统对接，需要注册到新系统')")
            Pstr_Icream = "F"
        End If

        ' The same pattern applies here, with a default of ICREAM.
        tmpSQL = "select * from " + gPara.gstrSvwName.Trim + ".dbo.tb_ywcs with(nolock) where fcsmc='对接DMS系统'"
        tmpDS = funGetDataSet(tmpSQL)
        If tmpDS.Tables(0).Rows.Count > 0 Then
            Pstr_Icream_Name = tmpDS.Tables(0).Rows(0)("fcsvalue").ToString.Trim
        Else
            funExcuteSQL("insert into " + gPara.gstrSvwName.Trim + ".dbo.tb_ywcs(fcstype,fcsmc,fcsvalue,fsm) values('CLUB','对接DMS系统','ICREAM','对接DMS系统类型')")
            Pstr_Icream_Name = "ICREAM"
        End If
        ' The login form is only hidden, not closed, while frmMain runs.
        Me.Hide()
        Dim frm As New frmMain()
        frm.Show()
        mintTimes = 0


    End Sub

    Private Sub txtPass_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPass.KeyDown
        If e.KeyValue = Keys.Enter Then
            ' Enter in the password box logs in directly, with Nothing for both arguments.
            btnLogin_Click(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>The station's SMS account, kept by frmParaDxzh in tb_card_para (fparatype 短信), for SendMessage.</summary>
    Private Sub LoadDxzh()
        ' Only the first row by forder is used; if there is none, sn and password keep their
        ' previous values.
        Dim ds As DataSet = GetDataset("select fparaname,fremark from tb_card_para where fcmpno=@p0 and fparatype='短信' order by forder", gPara.gstrSSTCODE)
        If ds.Tables(0).Rows.Count > 0 Then
            SendMessage.SendMessage.sn = ds.Tables(0).Rows(0)("fparaname").ToString.Trim
            SendMessage.SendMessage.password = ds.Tables(0).Rows(0)("fremark").ToString.Trim
            ' 短信帐号维护 keeps the password encrypted; a value that does not decrypt is used as stored.
            Try
                SendMessage.SendMessage.password = DBUtility.DESEncrypt.Decrypt(SendMessage.SendMessage.password)
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Shows a low-balance warning when the 短信余额提醒 setting reads "T:limit" and the current user's
    ''' name followed by "|" appears in its fsm text. With "T:100" and a balance of 80 it reports 80
    ''' 条; with a balance of 150 nothing is shown.
    ''' </summary>
    Private Sub CheckDxye()
        Try
            Dim strSndMsg As String = ""

            ' In VB, Nothing = "" is True, so an sn that was never set also ends the check here.
            If SendMessage.SendMessage.sn = "" Then
                Exit Sub
            End If

            Dim strSql As String
            Dim pDSUser As DataSet

            strSql = "select * from " + gPara.gstrSvwName.Trim + ".dbo.tb_ywcs with(nolock) where fcsmc='短信余额提醒'"
            pDSUser = GetDataset(strSql)

            If pDSUser.Tables(0).Rows.Count > 0 Then
                Dim strTmp() As String
                strTmp = pDSUser.Tables(0).Rows(0)("fcsvalue").ToString.Trim.Split(New Char() {":"c})
                If strTmp(0).Trim = "T" Then

                    strSndMsg = pDSUser.Tables(0).Rows(0)("fsm").ToString.Trim

                    If strSndMsg <> "" Then
                        If strSndMsg.IndexOf(gPara.gstrUserName.Trim + "|") >= 0 Then

                            Dim dxsl As Integer
                            Dim strErr As String = ""

                            dxsl = SendMessage.SendMessage.GetBalance(strErr)
                            ' A balance of zero or below is reported as a failed query rather than
                            ' an empty account.
                            If dxsl <= 0 Then
                                MsgBox("短信余额查询异常", MsgBoxStyle.Information, "系统提示")

                            Else
                                ' A missing or non-numeric part after ":" throws here, and the
                                ' Catch below drops it silently.
                                If Convert.ToInt32(strTmp(1).Trim) > dxsl Then
                                    MsgBox("短信账号余额为：" & dxsl.ToString & "条，请尽快充值！", MsgBoxStyle.Information, "系统提示")
                                End If

                            End If

                        End If
                    End If
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

End Class
