''' <summary>会员保险提醒: cars whose insurance ends within the setting's days.</summary>
Public Class frmIcMemberBXMX
    Inherits frmIcMemberRemindMX

    Public Sub New()
        MyBase.New("会员保险提醒", "保险到期日期", "convert(char(10),b.fbxdqsj,120)", True, _
                   "and convert(char(10),b.fbxdqsj,120)>=@p1 and convert(char(10),b.fbxdqsj,120)<=@p2", _
                   DayText(0), DayText(SettingPart("会员保险提醒", 1)))
    End Sub
End Class
