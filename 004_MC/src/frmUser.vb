''' <summary>
''' Adds a new operator once both boxes are filled and the work number is unused, inserting a
''' sys_user row plus copied sys_right rows, then closes.
''' </summary>
Public Class frmUser

    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        If txtgh.Text.Trim = "" Then
            txtgh.Focus()
            Exit Sub
        End If
        If txtXm.Text.Trim = "" Then
            txtXm.Focus()
            Exit Sub
        End If
        Dim strSQL, strUser, strName As String
        strUser = txtgh.Text.Trim
        strName = txtXm.Text.Trim
        ' Quotes are doubled before embedding; a nonzero count of matching fuserid rows means the
        ' work number is taken.
        strSQL = "select count(1)as fsl from sys_user with(nolock) where fuserid='" & Replace(strUser, "'", "''") & "' "
        If CShort(GetScalar(strSQL)) > 0 Then
            MsgBox("对应工号已存在!", MsgBoxStyle.Critical, "系统提示")
            txtgh.Focus()
            Exit Sub
        End If
        strSQL = "insert into sys_user(fuserid,fname) values('" & Replace(strUser, "'", "''") & "', '" & Replace(strName, "'", "''") & "')"

        ' Both inserts run inside this transaction; a negative funExcuteSQL result counts as
        ' failure and leaves the form open.
        subBeginTransaction()
        If funExcuteSQL(strSQL) < 0 Then
            MsgBox("增加操作员失败!", MsgBoxStyle.Critical, "系统提示")
            Exit Sub
        End If
        ' Rows whose fuserid has six or more characters act as the template, copied under the new
        ' work number with fright 'N'.
        strSQL = "insert into sys_right(fuserid,frightcode,frightname,fright,fdetail,formname,fdisplay) select '" & Replace(strUser, "'", "''") & "',frightcode,frightname,'N',fdetail,formname,fdisplay from sys_right with(nolock) where len(fuserid) >=6 "
        If funExcuteSQL(strSQL) < 0 Then
            MsgBox("增加操作员权限信息失败!", MsgBoxStyle.Critical, "系统提示")
            Exit Sub
        End If

        subEndTransaction()
        Me.Close()
    End Sub
    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub
End Class
