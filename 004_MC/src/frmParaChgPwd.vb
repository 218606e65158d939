''' <summary>
''' Changes the logged-in user's password (upper case, as the login compares it). An operator's
''' password is sys_user.fpwd; the super user's password is its user id in sys_right (and
''' sys_daywork), at least 6 characters, as the login finds it.
''' </summary>
Public Class frmParaChgPwd

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim strOld As String = QuanJiaoConvert(txtOld.Text.Trim).ToUpper
        Dim strNew As String = QuanJiaoConvert(txtNew.Text.Trim).ToUpper
        ' A user id of six or more characters marks the super user, whose id is its password.
        Dim blnAdmin As Boolean = gPara.gstrUserID.Trim.Length >= 6
        ' Both sides are upper-cased, so typing "abc123" matches a stored "ABC123".
        If strOld <> gPara.gstrPassWord.ToUpper Then
            MsgBox("原密码不正确!", MsgBoxStyle.Exclamation, "系统提示")
            txtOld.Focus()
            Exit Sub
        End If
        If strNew <> QuanJiaoConvert(txtConfirm.Text.Trim).ToUpper Then
            MsgBox("两次输入的新密码不一致!", MsgBoxStyle.Exclamation, "系统提示")
            txtConfirm.Focus()
            Exit Sub
        End If
        If blnAdmin AndAlso strNew.Length < 6 Then
            MsgBox("超级用户的密码不能少于6位!", MsgBoxStyle.Exclamation, "系统提示")
            txtNew.Focus()
            Exit Sub
        End If
        Try
            ' Both sys_right and sys_daywork change inside one transaction; a failing statement
            ' rolls it back, so they change together or not at all.
            subBeginTransaction()
            If blnAdmin Then
                subExcuteSQL("update sys_right set fuserid=@p0 where fuserid=@p1", strNew, gPara.gstrUserID)
                subExcuteSQL("update sys_daywork set fuserid=@p0 where fuserid=@p1", strNew, gPara.gstrUserID)
                ' The id itself changes, so the session keeps the new id to match the renamed
                ' rows.
                gPara.gstrUserID = strNew
            Else
                subExcuteSQL("update sys_user set fpwd=@p0 where fuserid=@p1", strNew, gPara.gstrUserID)
            End If
            subEndTransaction()
        Catch ex As Exception
            MsgBox("修改密码失败!", MsgBoxStyle.Critical, "系统提示")
            WriteErrorTextNew("修改密码", ex.ToString)
            Exit Sub
        End Try
        ' Runs only after a commit; a failure keeps the old password in memory.
        gPara.gstrPassWord = strNew
        MsgBox("密码已修改!", MsgBoxStyle.Information, "系统提示")
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
