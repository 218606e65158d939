' Toggles eight input controls between editable and locked: text boxes through ReadOnly, combo
' boxes and the date picker through Enabled.
Partial Public Class FrmIcOperateFK
    Inherits FormBasePage

    '*****************会员信息窗体控件赋值部分开始*********************************'   
    Private Sub Control_Display(ByVal strDisplay As String)
        ' Only "C" and "O" are handled; any other value leaves every control as it was.
        Select Case strDisplay
            Case "C" '***********控件可编辑输入*************'
                TxtFkPzh.ReadOnly = False
                CmbFkClass.Enabled = True
                CmbFkFree.Enabled = True
                TxtFkfy.ReadOnly = False
                CmbFkIsyj.Enabled = True
                TxtFkdpstmoney.ReadOnly = False
                DtpFkYxrq.Enabled = True
                CmbFkhj.Enabled = True

            ' Mirrors the "C" branch control for control, so a control added to one branch must
            ' also be added here.
            Case "O" '***********控件只读*****************'
                TxtFkPzh.ReadOnly = True
                CmbFkClass.Enabled = False
                CmbFkFree.Enabled = False
                TxtFkfy.ReadOnly = True
                CmbFkIsyj.Enabled = False
                TxtFkdpstmoney.ReadOnly = True
                DtpFkYxrq.Enabled = False
                CmbFkhj.Enabled = False
        End Select
    End Sub

End Class
