''' <summary>Shows a remark in full (a grid cell shows only its start).</summary>
Public Class frmLookBzsm
    Inherits FormBasePage

    Public Sub New(ByVal kind As String, ByVal text As String)
        InitializeComponent()
        If kind = "ICCZLS" Then Me.Text = "IC卡操作备注"
        txtBzsm.Text = text
    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub
End Class
