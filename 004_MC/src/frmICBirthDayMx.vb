''' <summary>会员生日提醒: members whose birthday (from the ID card number) falls within the setting's days.</summary>
Public Class frmICBirthDayMx
    Inherits frmIcMemberRemindMX

    ''' <summary>
    ''' BIRTH turns the ID number into a yyyy-mm-dd string. A 15-character number gets '19' plus the
    ''' two digits at position 7, then month and day from 9 and 11. An 18-character number takes the
    ''' year from 7 and month and day from 11 and 13. Any other length gives ''.
    ''' </summary>
    Private Const BIRTH As String = "(case when len(a.fsfzh)=15 then '19'+substring(rtrim(a.fsfzh),7,2)+'-'+substring(rtrim(a.fsfzh),9,2)+'-'+substring(rtrim(a.fsfzh),11,2) " & _
        "when len(a.fsfzh)=18 then substring(rtrim(a.fsfzh),7,4)+'-'+substring(rtrim(a.fsfzh),11,2)+'-'+substring(rtrim(a.fsfzh),13,2) else '' end)"

    Public Sub New()
        ' substring(BIRTH,5,10) keeps '-mm-dd', so '1985-03-07' gives '-03-07'. That is tested
        ' with both this year and next year in front, so a window that crosses New Year still
        ' matches.
        MyBase.New("会员生日提醒", "出生日期", BIRTH, False, _
                   "and a.fsfzh<>'' and (len(a.fsfzh)=18 or len(a.fsfzh)=15) " & _
                   "and (ltrim(rtrim(str(year(getdate()))))+substring(" & BIRTH & ",5,10) between @p1 and @p2 " & _
                   "or ltrim(rtrim(str(year(getdate())+1)))+substring(" & BIRTH & ",5,10) between @p1 and @p2)", _
                   DayText(0), DayText(SettingPart("会员生日提醒", 1)))
    End Sub
End Class
