''' <summary>
''' 会员质保期提醒: cars near the warranty mileage (@p2 ten-thousand km, @p4 km before it) while the
''' warranty (@p1 years from registration) runs, or whose warranty ends within @p3 days
''' (setting "T:years:mileage:days:margin").
''' </summary>
Public Class frmIcMemberZBQMX
    Inherits frmIcMemberRemindMX

    Public Sub New()
        MyBase.New("会员质保期提醒", "质保到期日期", "convert(char(10),dateadd(year,@p1,b.flzrq),120)", True, _
                   "and (b.fgls>=@p2*10000-@p4 and b.fgls<=@p2*10000 and convert(char(10),dateadd(year,@p1,b.flzrq),120)>=convert(char(10),getdate(),120) " & _
                   "or convert(char(10),dateadd(day,-1,dateadd(year,@p1,b.flzrq)),120)>=convert(char(10),getdate(),120) " & _
                   "and convert(char(10),dateadd(day,-@p3,dateadd(year,@p1,b.flzrq)),120)<=convert(char(10),getdate(),120) and b.fgls<=@p2*10000)", _
                   SettingPart("会员质保期提醒", 1), SettingPart("会员质保期提醒", 2), SettingPart("会员质保期提醒", 3), SettingPart("会员质保期提醒", 4))
    End Sub
End Class
