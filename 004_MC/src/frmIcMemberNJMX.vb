''' <summary>
''' 会员年检提醒: cars within @p1 years of registration due on their 2nd, 4th or 6th anniversary,
''' older ones every year, within the next @p2 days (setting "T:years:times:step:days").
''' </summary>
Public Class frmIcMemberNJMX
    Inherits frmIcMemberRemindMX

    Private Const ANNIV As String = "case when month(b.fgcrq)=2 and day(b.fgcrq)=29 then datediff(day,getdate(),ltrim(str(year(getdate())))+substring(convert(char(10),dateadd(day,1,b.fgcrq),120),5,6))-1 " & _
        "else datediff(day,getdate(),ltrim(str(year(getdate())))+substring(convert(char(10),b.fgcrq,120),5,6)) end"

    Public Sub New()
        MyBase.New("会员年检提醒", "购车日期", "convert(char(10),b.fgcrq,120)", True, _
                   "and b.fgcrq<>'' and (datediff(month,b.fgcrq,getdate())<=12*@p1 and (" & _
                   "datediff(day,getdate(),dateadd(year,2,b.fgcrq)) between 0 and @p2 or " & _
                   "datediff(day,getdate(),dateadd(year,4,b.fgcrq)) between 0 and @p2 or " & _
                   "datediff(day,getdate(),dateadd(year,6,b.fgcrq)) between 0 and @p2) or " & _
                   "datediff(month,b.fgcrq,getdate())>12*@p1 and " & ANNIV & "<=@p2 and " & ANNIV & ">=0)", _
                   SettingPart("会员年检提醒", 1), SettingPart("会员年检提醒", 4))
    End Sub
End Class
