' Sets up the main window after login. It titles the window with the station name from the tb_ywcs
' parameter table plus the app version, docks a navigation tree on the left that opens the daily
' work menu, and runs the serial number check to decide whether the registration controls show.
' The same check runs again when the registration button is clicked. Logout and close share
' frmInit.mintTimes: logout sets it to 3 so the closing handler skips its exit prompt and resets
' it to 0, while an ordinary close asks for confirmation first.
Imports System.IO


Public Class frmMain

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '添加窗体标题函数、窗体初始化
        Dim strCompName As String = ""
        Dim strCSSeries As String = "", strStaName As String = "", strStaID As String = "", strCurrDate As String = ""
        Dim intResult As Integer = 0
        strCompName = GetScalar("select fcsvalue from " + gPara.gstrSvwName.Trim + ".dbo.tb_ywcs with(nolock) where fcsmc='维修站名称'").ToString.Trim
        Me.Text = strCompName.Trim

        formInit()
        Me.Text = Me.Text & "【V" & My.Application.Info.Version.ToString.Trim & "】"
        btnUpdateSM.Text = "【V" & My.Application.Info.Version.ToString.Trim & "】" & btnUpdateSM.Text
        '[1]获取序列号、维修站编号、名称
        strCSSeries = CStr(GetScalar("select fcsvalue from " + gPara.gstrSvwName.ToString + ".dbo.tb_ywcs with(nolock) where fcsmc='CLUB序列号'"))
        strStaID = GetScalar("select fcsvalue from " + gPara.gstrSvwName.ToString + ".dbo.tb_ywcs with(nolock) where fcsmc='维修站编号'").ToString.Trim
        strStaName = GetScalar("select fcsvalue from " + gPara.gstrSvwName.ToString + ".dbo.tb_ywcs with(nolock) where fcsmc='维修站名称'").ToString.Trim
        '[2]获取当前日期
        strCurrDate = Convert.ToDateTime(GetScalar("select convert(char(30),getdate(),121)")).ToString("yyyy-MM-dd")
        '[3]程序序列号验证
        intResult = BIMP_SN.Sn_Class.check_int(strCSSeries, strStaID, strStaName, strCurrDate, 3)
        ' Only a result of 3 shows the registration button and its status label; any other result
        ' hides both.
        If intResult = 3 Then
            btnRegSn.Visible = True
            ttsRegSn.Visible = True
        Else
            btnRegSn.Visible = False
            ttsRegSn.Visible = False
        End If
    End Sub
    Private Sub formInit()
        tsState.Text = ""
        tsUser.Text = "登录用户:" & gPara.gstrUserName
        tsLoginTime.Text = "登录日期:" & DateTime.Now.ToString()

        ' The dock panel fills what the tool and status strips leave, so it must lay out after them.
        dpMain.BringToFront()
        '树窗体
        fTree = New frmTree(dpMain)
        fTree.AllowDrop = False
        fTree.AllowEndUserDocking = False
        fTree.AllowTransparency = False
        fTree.CloseButtonVisible = False
        ' The left dock portion is a fraction of the panel width, e.g. a 200-pixel tree in a
        ' 1000-pixel panel gives 0.2.
        dpMain.DockLeftPortion = Convert.ToDouble(fTree.Width) / Convert.ToDouble(dpMain.Width)
        fTree.Show(dpMain, WeifenLuo.WinFormsUI.Docking.DockState.DockLeft)
        fTree.OpenForm("MC.frmDayWorkMenu", "我的工作台")
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnLogout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogout.Click
        ' The login form is cleared and its user list reloaded from sys_user before it is shown
        ' again.
        frmInit.cmbUser.Text = ""
        frmInit.txtPass.Text = ""

        Dim strSql As String = "select fname from sys_user order by fname"
        subAddCmb(strSql, frmInit.cmbUser, False)

        If System.IO.File.Exists(Application.StartupPath + "\LoginUser.ini") Then

            Using sr As New StreamReader(Application.StartupPath + "\LoginUser.ini")
                Dim strClass As String = ""
                ' Concatenating "" turns the Nothing returned for an empty file into an empty
                ' string, so Trim cannot fail; only the first line is used, as the remembered user
                ' name.
                strClass = (sr.ReadLine() & "").Trim()
                frmInit.cmbUser.Text = strClass.Trim
            End Using
            frmInit.Show()

        Else
            frmInit.Show()
            frmInit.cmbUser.Focus()
            frmInit.cmbUser.Text = String.Empty
        End If
        ' Setting 3 before closing makes frmMain_FormClosing skip the exit prompt, so frmInit
        ' stays open for the next login.
        frmInit.mintTimes = 3
        Me.Close()
    End Sub

    Private Sub btnChangePassword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangePassword.Click
        Dim frmChgPwd As New frmParaChgPwd()
        frmChgPwd.ShowDialog()
    End Sub

    Private Sub frmMain_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Below 3 this is a normal exit: the user must confirm, and confirming also closes
        ' frmInit; declining cancels the close.
        If frmInit.mintTimes < 3 Then
            If MsgBox("您确定要退出系统吗?", MsgBoxStyle.YesNo, "系统提示") <> MsgBoxResult.Yes Then
                e.Cancel = True
            Else
                frmInit.Close()
            End If
        Else
            frmInit.mintTimes = 0
        End If
    End Sub

    Private Sub tssContactUs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tssContactUs.Click
        Process.Start("http://www.vendor.example")
    End Sub

    Private Sub btnUpdateSM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdateSM.Click
        Dim strFile As String = Application.StartupPath + "\Update\(V" & My.Application.Info.Version.ToString.Trim & ").doc"
        If File.Exists(strFile) Then
            System.Diagnostics.Process.Start(strFile)
        Else
            MsgBox("【(V" & My.Application.Info.Version.ToString.Trim & ").doc】文件不存在!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "系统提示")
        End If
    End Sub

    Private Sub btnWork_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWork.Click
        fTree.OpenForm("MC.frmDayWorkMenu", "我的工作台")
    End Sub

    Private Sub btnRegSn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRegSn.Click
        '[1]获取序列号、维修站编号、名称
        Dim intResult As Integer = 0
        Dim strCSSeries As String = CStr(GetScalar("select fcsvalue from " + gPara.gstrSvwName.ToString + ".dbo.tb_ywcs with(nolock) where fcsmc='CLUB序列号'"))
        Dim strStaID As String = GetScalar("select fcsvalue from " + gPara.gstrSvwName.ToString + ".dbo.tb_ywcs with(nolock) where fcsmc='维修站编号'").ToString.Trim
        Dim strStaName As String = GetScalar("select fcsvalue from " + gPara.gstrSvwName.ToString + ".dbo.tb_ywcs with(nolock) where fcsmc='维修站名称'").ToString.Trim
        '[2]获取当前日期
        Dim strCurrDate As String = Convert.ToDateTime(GetScalar("select convert(char(30),getdate(),121)")).ToString("yyyy-MM-dd")
        '[3]程序序列号验证
        intResult = BIMP_SN.Sn_Class.check_int(strCSSeries, strStaID, strStaName, strCurrDate, 3)
        ' The check is repeated at click time, so the dialog opens only while the result is still
        ' 3; otherwise nothing happens.
        If intResult = 3 Then
            Dim frmSn As New frmInputSerialNumber
            frmSn.ShowDialog()
            ' The registration controls are hidden only when the serial number dialog reports
            ' success through isTrue; a cancelled or failed entry leaves them visible.
            If frmSn.isTrue = True Then
                btnRegSn.Visible = False
                ttsRegSn.Visible = False
            End If
        Else
            Exit Sub
        End If
    End Sub
End Class
