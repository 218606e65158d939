''' <summary>会员到期提醒: members whose membership ends within the setting's days.</summary>
Public Class frmIcMemberValidateMX
    Inherits frmIcMemberRemindMX

    Public Sub New()
        MyBase.New("会员到期提醒", "会员有效期", "convert(char(10),a.fvaliddate,120)", False, _
                   "and convert(char(10),a.fvaliddate,120)>=@p1 and convert(char(10),a.fvaliddate,120)<=@p2", _
                   DayText(0), DayText(SettingPart("会员到期提醒", 1)))
    End Sub
End Class
