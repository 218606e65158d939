''' <summary>Asks for the card's stored-value password; the caller compares PWTSH with the stored one ("" when cancelled).</summary>
Public Class frmInputPWD
    Inherits FormBasePage

    Private Sub frmInputPWD_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PWTSH = ""
    End Sub

    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        PWTSH = txtPwd.Text
        Me.Close()
    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        PWTSH = ""
        Me.Close()
    End Sub
End Class
