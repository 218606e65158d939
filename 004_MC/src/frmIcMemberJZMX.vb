''' <summary>会员未进站提醒: members whose car has not been in for the setting's days.</summary>
Public Class frmIcMemberJZMX
    Inherits frmIcMemberRemindMX

    Public Sub New()
        MyBase.New("会员未进站提醒", "最近进站日期", "convert(char(10),b.fnewrq,120)", True, _
                   "and convert(char(10),b.fnewrq,120)<=@p1 and convert(char(10),b.fnewrq,120)<>'1900-01-01'", _
                   DayText(-SettingPart("会员流失提醒", 1)))
    End Sub
End Class
