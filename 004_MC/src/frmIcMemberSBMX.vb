''' <summary>会员首保提醒: cars registered between the setting's two day counts ago ("T:from:to").</summary>
Public Class frmIcMemberSBMX
    Inherits frmIcMemberRemindMX

    Public Sub New()
        MyBase.New("会员首保提醒", "领证日期", "convert(char(10),b.flzrq,120)", True, _
                   "and convert(char(10),b.flzrq,120)>=@p1 and convert(char(10),b.flzrq,120)<=@p2", _
                   DayText(-SettingPart("会员首保提醒", 2)), DayText(-SettingPart("会员首保提醒", 1)))
    End Sub
End Class
