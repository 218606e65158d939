''' <summary>Chooses the DMS a two-connector station reads from: strPortName is "Icream", "Crs", or "" when cancelled.</summary>
Public Class frmSelPort
    Inherits FormBasePage

    Public strPortName As String = ""

    Private Sub frmSelPort_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        rbIcream.Checked = True
    End Sub

    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        strPortName = IIf(rbCrs.Checked, "Crs", "Icream")
        Me.Close()
    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        strPortName = ""
        Me.Close()
    End Sub
End Class
