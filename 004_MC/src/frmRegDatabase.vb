''' <summary>
''' Asks for the database server, database, user and password and writes them, encrypted the way
''' frmInit.CreateConn reads them, one a line to ConnRegister.Conn beside the program. Cancel ends
''' the program, which can't run without a connection.
''' </summary>
Public Class frmRegDatabase

    Private ReadOnly strFile As String = System.Windows.Forms.Application.StartupPath + "\ConnRegister.Conn"

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If txtServer.Text.Trim = "" OrElse txtDatabase.Text.Trim = "" OrElse txtUser.Text.Trim = "" Then
            MsgBox("服务器、数据库和用户名不能为空!", MsgBoxStyle.Exclamation, "系统提示")
            Exit Sub
        End If
        Dim lines() As String = {txtServer.Text.Trim, txtDatabase.Text.Trim, txtUser.Text.Trim, txtPassword.Text}
        For i As Integer = 0 To lines.Length - 1
            lines(i) = Security.Encrypt(lines(i), "CONN_KEY_PLACEHOLDER") '加密
        Next
        System.IO.File.WriteAllLines(strFile, lines, System.Text.Encoding.GetEncoding("gb2312"))
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        End
    End Sub
End Class
