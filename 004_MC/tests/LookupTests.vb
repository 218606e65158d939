Imports MC

''' <summary>
''' The rules of the screens added to 004_MC, on database mc_testg through the SQL Server stand-in
''' (the columns of tb_card_package that the package editor writes).
''' </summary>
Public Class LookupTests

    Public Sub New()
        SetUp("mc_testg", upgrade:=False)
        DropTable("tb_card_package")
        subExcuteSQL("create table tb_card_package (fpackno varchar(11) not null, fpackname varchar(100) not null, fisvalid varchar(1) not null, fvalidbegin datetime not null, " & _
                     "fvalidend datetime not null, foperater varchar(500) not null, fclsno varchar(30) not null, fcllx varchar(2000) not null, fxllx varchar(500) not null, fopername varchar(200) not null, fcmpno varchar(8) not null)")
        gPara.gstrSSTCODE = "G001"
        gPara.gstrUserName = "张三"
    End Sub

    ''' <summary>A stored-value bill offers the packages whose lists hold its car series, class, business type and user, and that are in force.</summary>
    <Fact>
    Public Sub ABillIsOfferedThePackagesWhoseListsHoldItsCase()
        Dim sql As String = "insert into tb_card_package(fpackno,fpackname,fisvalid,fvalidbegin,fvalidend,foperater,fclsno,fcllx,fxllx,fopername,fcmpno) values(@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7,'',@p8,'G001')"
        subExcuteSQL(sql, "P1", "保养套餐", "F", "2000-01-01", "2000-01-01", "", "1|2", "朗逸|速腾", "会员储值")
        subExcuteSQL(sql, "P2", "高级卡套餐", "F", "2000-01-01", "2000-01-01", "", "3", "", "")
        subExcuteSQL(sql, "P3", "过期套餐", "T", "2000-01-01", "2000-12-31", "", "", "", "")
        subExcuteSQL(sql, "P4", "通用套餐", "T", "2000-01-01", "2078-12-31", "张三|李四", "", "", "")
        subExcuteSQL(sql, "P5", "李四的套餐", "F", "2000-01-01", "2000-01-01", "李四", "", "", "")

        Assert.Equal(New String() {"P1|保养套餐", "P4|通用套餐"}, PackageList("速腾", "2", "会员储值", "", "").ToArray)
        Assert.Equal(New String() {"P4|通用套餐"}, PackageList("速腾", "2", "维修保养", "", "").ToArray)
    End Sub

End Class
