Imports MC
Namespace Global.CYNOVIA
Partial Public Class FrmIcDepositRegister_CZ
    Inherits FormBasePage

    Friend WithEvents TxtIckh As System.Windows.Forms.TextBox

    Private Sub btnKnls_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKnls.Click
        Dim frm As frmIcTcls

        ' A blank or whitespace-only entry opens nothing.
        If TxtIckh.Text.Trim = "" Then Exit Sub
        frm = New frmIcTcls(PIcStart.Trim & TxtIckh.Text.ToString.Trim)
        frm.ShowDialog()
        ' ShowDialog does not dispose the form on close, so release it here.
        frm.Dispose()
    End Sub


End Class
End Namespace
