Imports System.Windows.Forms
Imports MC

''' <summary>
''' modPublic and the start-up on database mc_test through the SQL Server stand-in (started by
''' stubs/start.sh), with the tables of 004_MC/db/SVW.sql.
''' </summary>
Public Class ModPublicTests

    Private Const Db As String = "mc_test"

    Public Sub New()
        SetUp(Db, upgrade:=False)
    End Sub

    <Fact>
    Public Sub FirstStartUpgradesTheDatabaseAndLoadsTheFlags()
        ' Only the labour-coupon flag is set to T. The card-type row is removed, yet after
        ' start-up PIcType is still expected as T.
        subExcuteSQL("delete from tb_ywcs where fcsmc in ('工时券一次使用','IC卡类型')")
        subExcuteSQL("insert into tb_ywcs(fcstype,fcsmc,fcsvalue,fsm) values('CLUB','工时券一次使用','T','')")

        ' Start-up prompts are answered OK. None of the shown text may hold the upgrade failure
        ' message.
        Assert.DoesNotContain("数据库升级失败!", Answered(DialogResult.OK, AddressOf initApplication))

        Assert.Equal(Db, gPara.gstrSvwName)
        Assert.Equal("123456", GetScalar("select max(fuserid) from sys_right where len(fuserid)>=6").ToString.Trim)
        Assert.Equal("T", PIcCarMemberGSUSE)
        Assert.Equal("T", PIcType)
        Assert.Equal("", GetParaValue("没有这个参数"))
    End Sub

    <Fact>
    Public Sub BillNumbersRunOnPerKindAndDay()
        subExcuteSQL("delete from tb_card_djbh")
        ' After tb_card_djbh is emptied, the first kind asked gets letter A and the next kind gets
        ' B. Each kind counts from 0001 behind the yyMMdd date, so a second bill of the same kind
        ' takes 0002.
        Dim first As String = F_CreatMaxDjh("结算单号")
        Dim second As String = F_CreatMaxDjh("结算单号")
        Dim other As String = F_CreatMaxDjh("储值登记")

        Assert.Equal(GetDateTime().ToString("yyMMdd") & "A0001", first)
        Assert.Equal(GetDateTime().ToString("yyMMdd") & "A0002", second)
        Assert.Equal(GetDateTime().ToString("yyMMdd") & "B0001", other)
    End Sub

    <Fact>
    Public Sub FullWidthTextBecomesHalfWidth()
        Assert.Equal("AB12 c,'x'", QuanJiaoConvert("ＡＢ１２　ｃ，＇ｘ＇"))
    End Sub

    <Fact>
    Public Sub AFailedStatementRollsTheTransactionBack()
        DropTable("t_trans")
        subExcuteSQL("create table t_trans (fno int not null)")

        ' The failing insert inside the transaction also undoes the earlier good insert, so the
        ' count is 0 once the transaction is ended.
        subBeginTransaction()
        subExcuteSQL("insert into t_trans(fno) values(@p0)", 1)
        Assert.ThrowsAny(Of Exception)(Sub() subExcuteSQL("insert into t_trans(fno) values(null)"))
        subEndTransaction()

        Assert.Equal(0, CInt(GetScalar("select count(*) from t_trans")))
    End Sub

    <Fact>
    Public Sub ExcuteSqlCountsAStatementThatTouchesNoRowAsDone()
        ' A delete that matches no row still returns 1. An error gives -1 here, and funGetDataSet
        ' gives Nothing.
        Assert.Equal(1, funExcuteSQL("delete from tb_card_djbh where fdjlx='没有'"))
        Assert.Equal(-1, funExcuteSQL("delete from no_such_table"))
        Assert.Null(funGetDataSet("select * from no_such_table"))
    End Sub

End Class
