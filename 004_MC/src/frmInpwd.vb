' Password confirmation dialog. OK compares the trimmed entry with gPara.gstrPassWord, ignoring
' case, then sets PWTSH to "GSZK" and closes. Exit clears PWTSH instead. Callers read PWTSH after
' the dialog closes.
Imports System.Data.SqlClient
Imports System.Windows.Forms.Form
Imports System.Windows.Forms.DataGridView
Imports System.Windows.Forms.DataGridViewCellEventArgs
Public Class frmInpwd
    Inherits FormBasePage

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        PWTSH = ""
        Me.Close()
    End Sub

    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        ToolStrip1.Focus()
        If txtPwd.Text.Trim.ToUpper <> gPara.gstrPassWord.ToUpper.Trim Then
            MsgBox("当前用户密码不对，请重新输入!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "系统提示")
            txtPwd.Focus()
            Exit Sub
        End If
        PWTSH = "GSZK"
        Me.Close()
    End Sub
End Class
