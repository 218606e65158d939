''' <summary>会员升级提醒: members whose points (accumulated ones when 累计积分升级 is T) reach the next class.</summary>
Public Class FrmIcMemberUpMX
    Inherits frmIcMemberRemindMX

    Public Sub New()
        MyBase.New("会员升级提醒", "积分", IIf(GetParaValue("累计积分升级") = "T", "a.ftotalpoint", "a.fpoint"), False, _
                   "and exists(select 1 from tb_card_class n with(nolock) where n.fcmpno=a.fcmpno and n.fclsno=a.fclsno+1 and n.fupcore>0 " & _
                   "and " & IIf(GetParaValue("累计积分升级") = "T", "a.ftotalpoint", "a.fpoint") & ">=n.fupcore) and a.fclsno>=1")
    End Sub
End Class
