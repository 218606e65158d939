' Makes the Enter key move focus forward through the form's controls, much like Tab.
Imports System.Data.SqlClient
Imports DBUtility
Partial Public Class FrmIcDepositRegister
    Inherits MC.FormBasePage

    Private WithEvents fst_tcff As FastReport.Report

#Region "全局变量"
    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)

        If e.KeyChar = ChrW(Keys.Enter) Then
            ' Moves forward into nested controls, including ones with TabStop off; with no
            ' wrapping, Enter on the last control leaves focus in place.
            Me.SelectNextControl(Me.ActiveControl, True, False, True, False)
        End If
    End Sub

#End Region
End Class
