Imports System.Windows.Forms
Imports MC

''' <summary>
''' The handlers of the package forms (FrmIcDepositRegister, _CZ, _Handle) through the forms' own
''' code, on database mc_testi through the SQL Server stand-in, for the card 20000000001 of site
''' I001 (no card reader: card type "C").
''' </summary>
Public Class DepositFormsTests

    ''' <summary>
    ''' The one card that every test loads. The constructor seeds its member, class and cash rows
    ''' under site I001.
    ''' </summary>
    Private Const Card As String = "20000000001"

    ''' <summary>
    ''' xUnit builds a new instance for each test, so this clears and reseeds the site's card data
    ''' before every test. Rows that a test adds, such as packages or a second card, therefore never
    ''' reach the next test.
    ''' </summary>
    Public Sub New()
        SetUp("mc_testi")
        gPara.gstrSSTCODE = "I001"
        gPara.gstrUserName = "王五"
        ' Only rows of site I001 are deleted, so data of other sites in the same database stay as
        ' they are.
        For Each t As String In New String() {"tb_card_member", "tb_card_class", "tb_card_operation", "tb_card_itemtype", "tb_card_package", "tb_card_packagesetdetail", "tb_card_itemdetail", "tb_card_itemdetail_flow", "tb_card_operate"}
            subExcuteSQL("delete from " & t & " where fcmpno='I001'")
        Next
        subExcuteSQL("insert into tb_card_class(fclsno,fclsname,fcmpno) values(1,'金卡','I001')")
        ' The valid date lies far ahead, so this card is never refused as expired, unlike the
        ' second card that the expiry tests add.
        subExcuteSQL("insert into tb_card_member(fmcardno,fclsno,fstate,fvaliddate,fpzh,fcmpno) values(@p0,1,'正常','2078-12-31','苏A12345','I001')", Card)
        ' A cash item of price 1 and quantity 200. The charge form shows it as the balance 200 in
        ' TxtJe.
        subExcuteSQL("insert into tb_card_itemdetail(fmcardno,fitemtype,fitemname,fprice,fqty,fvalidlimit,fcmpno) values(@p0,'现金','预充值',1,200,'F','I001')", Card)
        ' Each business type names as suitable person the user set above. These are the names the
        ' tests pick in CmbYwType.
        For Each op As String In New String() {"维修保养", "会员储值", "回馈活动"}
            subExcuteSQL("insert into tb_card_operation(fopername,fcmpno,fIsNeedDjh,fDataSource,fsuitablePerson) values(@p0,'I001','否','手工录入','王五')", op)
        Next
        ' The two item types that the quick-item tests choose in ckbItemType and that the package
        ' lines use.
        For Each kind As String In New String() {"工时券", "代金券"}
            subExcuteSQL("insert into tb_card_itemtype(fitemtype,fcmpno) values(@p0,'I001')", kind)
        Next
    End Sub

    ''' <summary>The form opened, then the card is loaded from its typed number, as when the number box is left.</summary>
    Private Shared Function LoadCard(ByVal frm As Form) As Form
        ' The same form is returned, so a test can open and load it in one expression.
        Opened(frm)
        C(frm, "TxtIckh").Text = Card
        Press(frm, "TxtIckh_LostFocus")
        Return frm
    End Function

    <Fact>
    Public Sub AQuickPackageOfTwoItemsIsIssuedToTheTablesAndTheBalances()
        Dim frm As Form = LoadCard(New FrmIcDepositRegister_Handle)
        C(frm, "CmbYwType").SelectedItem = "维修保养"
        C(frm, "dtpjzrq").Value = Date.Today.AddDays(30)
        ' Each item goes in with its own press of btnIn, answered Yes. The seed gives the card no
        ' voucher items, so the new balances are just 100 and 50.
        For Each entry As String() In {New String() {"工时券", "100"}, New String() {"代金券", "50"}}
            C(frm, "ckbItemType").SelectedItem = entry(0)
            C(frm, "txtSl").Text = entry(1)
            Answered(DialogResult.Yes, Sub() Press(frm, "btnIn_Click"))
        Next
        Assert.Equal("100", C(frm, "TxtGsq2").Text)
        Assert.Equal("50", C(frm, "TxtDjq2").Text)

        ' Writing answers Yes to each prompt. The test then expects Asked to count two prompts.
        Answered(DialogResult.Yes, Sub() Press(frm, "BtnWrite_Click"))

        Assert.Equal(2, Asked)
        Assert.Equal(100.0, GetICMoney(Card, "工时券"))
        Assert.Equal(50.0, GetICMoney(Card, "代金券"))
        ' One flow row per issued item, recorded as 储值 under the chosen business type.
        Assert.Equal(2, CInt(GetScalar("select count(*) from tb_card_itemdetail_flow where fcmpno='I001' and fconsumetype='储值' and fopername='维修保养'")))
        ' 100 labour coupons plus 50 vouchers: the member row keeps both totals, summing to 150.
        Assert.Equal(150.0, CDbl(GetScalar("select fgsmoney+fdjmoney from tb_card_member where fcmpno='I001'")))
        Assert.True(C(frm, "BtnPrint").Enabled)
    End Sub

    <Fact>
    Public Sub AQuickItemWithoutQuantityIsNotListed()
        Dim frm As Form = LoadCard(New FrmIcDepositRegister_Handle)
        C(frm, "CmbYwType").SelectedItem = "维修保养"
        C(frm, "ckbItemType").SelectedItem = "工时券"
        ' A quantity of 0 is the case tested. After one prompt, no grid row is listed and the
        ' amount to add stays "0".
        C(frm, "txtSl").Text = "0"

        Answered(DialogResult.Yes, Sub() Press(frm, "btnIn_Click"))

        Assert.Equal(1, Asked)
        Assert.Equal(0, C(frm, "DgvTcxs").Rows.Count)
        Assert.Equal("0", C(frm, "TxtAddGsq").Text)
    End Sub

    <Fact>
    Public Sub AChosenPackageListsItsItemsForTheAmountAndUntickedItemsAreNotCounted()
        ' @p0 fills both the item type and the item name. Line one is 50 labour coupons at rate 2
        ' with an empty calc type. Line two is 30 vouchers at rate 1 with calc type 范围 for amounts
        ' 100 to 1000.
        Dim sql As String = "insert into tb_card_packagesetdetail(fpackno,fpackname,fitemtype,fitemname,fqty,fcalcrate,fcalctype,fminmoney,fmaxmoney,fcmpno) values('P1','保养套餐',@p0,@p0,@p1,@p2,@p3,@p4,@p5,'I001')"
        subExcuteSQL(sql, "工时券", 50, 2, "", 0, 0)
        subExcuteSQL(sql, "代金券", 30, 1, "范围", 100, 1000)
        subExcuteSQL("insert into tb_card_package(fpackno,fpackname,fisvalid,fcmpno) values('P1','保养套餐','F','I001')")
        ' The column is added only when syscolumns lacks ftckx on tb_card_package, and new rows
        ' default to 'F'. The update below sets 'T' for this test only. The next test leaves its
        ' fresh rows at the default.
        If GetScalar("select count(*) from syscolumns where name='ftckx' and object_name(id)='tb_card_package'") = 0 Then subExcuteSQL("alter table tb_card_package add ftckx varchar(1) not null default('F')")
        subExcuteSQL("update tb_card_package set ftckx='T' where fcmpno='I001'")
        Dim frm As Form = LoadCard(New FrmIcDepositRegister)
        Dim money As TextBox = C(frm, "TxtConsumeMoney")
        C(frm, "CmbYwType").SelectedItem = "回馈活动"
        money.Text = "500"
        ' The package list is checked only after the amount's Validated handler has run with 500,
        ' which lies inside the voucher line's 100 to 1000 range.
        Answered(DialogResult.Yes, Sub() Press(frm, "TxtConsumeMoney_Validated"))
        Dim pack As ComboBox = C(frm, "cmbPackage")
        Assert.Equal(New Object() {"P1|保养套餐"}, pack.Items.Cast(Of Object).ToArray)

        pack.SelectedIndex = 0
        ' Worked: 100 matches quantity 50 times rate 2. 30 matches quantity 30 times rate 1 for
        ' the 500 amount.
        Assert.Equal("100", C(frm, "TxtAddGsq").Text)
        Assert.Equal("30", C(frm, "TxtAddDjq").Text)

        C(frm, "BtnWrite").Enabled = True
        ' Clicking the first cell of row 0 unticks that line. The test expects only the voucher
        ' total to drop to 0 while the labour coupons stay at 100.
        Press(frm, "DgvTcxs_CellClick", New DataGridViewCellEventArgs(0, 0))
        Assert.Equal("0", C(frm, "TxtAddDjq").Text)
        Assert.Equal("100", C(frm, "TxtAddGsq").Text)
    End Sub

    <Fact>
    Public Sub DecliningAnotherTypeKeepsTheTypeItsPackagesAndTheAmount()
        Dim sql As String = "insert into tb_card_packagesetdetail(fpackno,fpackname,fitemtype,fitemname,fqty,fcalcrate,fcalctype,fminmoney,fmaxmoney,fcmpno) values('P1','保养套餐',@p0,@p0,@p1,@p2,@p3,@p4,@p5,'I001')"
        subExcuteSQL(sql, "工时券", 50, 2, "", 0, 0)
        subExcuteSQL(sql, "代金券", 30, 1, "范围", 100, 1000)
        subExcuteSQL("insert into tb_card_package(fpackno,fpackname,fisvalid,fcmpno) values('P1','保养套餐','F','I001')")
        Dim frm As Form = LoadCard(New FrmIcDepositRegister)
        Dim kind As ComboBox = C(frm, "CmbYwType")
        kind.SelectedItem = "回馈活动"
        C(frm, "TxtConsumeMoney").Text = "500"
        Answered(DialogResult.Yes, Sub() Press(frm, "TxtConsumeMoney_Validated"))
        C(frm, "cmbPackage").SelectedIndex = 0
        ' The listed row count is kept for comparison after the declined change.
        Dim lines As Integer = C(frm, "DgvTcxs").Rows.Count
        Assert.NotEqual(0, lines)

        ' Changing the type asks once. Answering No must leave the type, the listed lines and the
        ' typed amount as they were.
        Answered(DialogResult.No, Sub() kind.SelectedItem = "维修保养")

        Assert.Equal(1, Asked)
        Assert.Equal("回馈活动", kind.Text)
        Assert.Equal(lines, C(frm, "DgvTcxs").Rows.Count)
        Assert.Equal("500", C(frm, "TxtConsumeMoney").Text)
    End Sub

    <Fact>
    Public Sub APackageWhoseCardWriteFailsIsNotIssuedAgain()
        ' The card is read from a contactless reader, then taken off and another put on before
        ' the packages are issued, so the card write fails after they are in the database.
        Dim sql As String = "insert into tb_card_packagesetdetail(fpackno,fpackname,fitemtype,fitemname,fqty,fcalcrate,fcalctype,fminmoney,fmaxmoney,fcmpno) values('P1','保养套餐',@p0,@p0,@p1,@p2,@p3,@p4,@p5,'I001')"
        subExcuteSQL(sql, "工时券", 50, 2, "", 0, 0)
        subExcuteSQL("insert into tb_card_package(fpackno,fpackname,fisvalid,fcmpno) values('P1','保养套餐','F','I001')")
        OnACardFile(Sub(file)
            PutCard(file, Card)
            PIcType = "F"
            Dim frm As Form = Opened(New FrmIcDepositRegister)
            ' An empty result means the read raised no message.
            Assert.Equal("", Pressed(frm, "BtnRead_Click"))
            C(frm, "CmbYwType").SelectedItem = "回馈活动"
            C(frm, "TxtConsumeMoney").Text = "500"
            Answered(DialogResult.Yes, Sub() Press(frm, "TxtConsumeMoney_Validated"))
            C(frm, "cmbPackage").SelectedIndex = 0
            ' The card file is switched only after the package is chosen, so the read and the
            ' listing both used the first card.
            Environment.SetEnvironmentVariable("MC_CARD_FILE", file & ".new")
            Dim write As ToolStripButton = C(frm, "BtnWrite")
            Assert.Contains("IC卡积分写入失败!", Answered(DialogResult.Yes, Sub() write.PerformClick()))
            ' The write button stays off and tb_card_operate holds a single row for the card. A
            ' second click therefore cannot issue the package again.
            Assert.False(write.Enabled)
            Assert.Equal("1", Scalar("select count(*) from tb_card_operate where fmcardno='" & Card & "'"))
        End Sub)
    End Sub

    <Fact>
    Public Sub AnExpiredCardIsNotTakenUpButTheNextCardIs()
        ' A second card of the same class whose valid date has already passed.
        subExcuteSQL("insert into tb_card_member(fmcardno,fclsno,fstate,fvaliddate,fpzh,fcmpno) values('20000000002',1,'正常','2020-12-31','苏A20002','I001')")
        Dim frm As Form = Opened(New FrmIcDepositRegister_CZ)
        Dim box As TextBox = C(frm, "TxtIckh")
        box.Text = "20000000002"
        ' The expiry message comes from leaving the box. The box stays editable, so another number
        ' can be typed in.
        Assert.Contains("]已于2020-12-31过期!", Pressed(frm, "TxtIckh_LostFocus"))
        Assert.False(box.ReadOnly)

        box.Text = Card
        Press(frm, "TxtIckh_LostFocus")
        Assert.True(box.ReadOnly)
        ' 200 is the seeded cash item: quantity 200 at price 1.
        Assert.Equal("200", C(frm, "TxtJe").Text)
    End Sub

    <Fact>
    Public Sub AnExpiredCardIsNotTakenUpByThePackageFormEither()
        subExcuteSQL("insert into tb_card_member(fmcardno,fclsno,fstate,fvaliddate,fpzh,fcmpno) values('20000000002',1,'正常','2020-12-31','苏A20002','I001')")
        ' The same expiry check as above, this time on the package form instead of the charge
        ' form.
        Dim frm As Form = Opened(New FrmIcDepositRegister)
        Dim box As TextBox = C(frm, "TxtIckh")
        box.Text = "20000000002"
        Assert.Contains("]已于2020-12-31过期!", Pressed(frm, "TxtIckh_LostFocus"))
        Assert.False(box.ReadOnly)
    End Sub

    <Fact>
    Public Sub ADepositAddsItsBonusToTheCashAndCannotTakeBackMoreThanTheCardHolds()
        Dim frm As Form = LoadCard(New FrmIcDepositRegister_CZ)
        Dim money As TextBox = C(frm, "TxtConsumeMoney")
        ' Taking back 300 from a card that holds 200 cash. After one prompt, the amount is reset
        ' to 0.00.
        money.Text = "-300"
        Answered(DialogResult.Yes, Sub() Press(frm, "TxtConsumeMoney_Validated"))
        Assert.Equal(1, Asked)
        Assert.Equal("0.00", money.Text)

        ' The later amount of 500 is validated on its own, before the bonus is typed.
        money.Text = "500"
        Answered(DialogResult.Yes, Sub() Press(frm, "TxtConsumeMoney_Validated"))
        C(frm, "txtZsje").Text = "50"
        Press(frm, "txtZsje_Validating", New System.ComponentModel.CancelEventArgs)

        ' Worked: 500 deposited plus a 50 bonus adds 550. With the 200 already held, the new
        ' balance is 750, and the value to write to the card is expected as 75000, that balance
        ' times 100.
        Assert.Equal("550", C(frm, "TxtAddJe").Text)
        Assert.Equal("750", C(frm, "TxtJe2").Text)
        Assert.Equal("75000", C(frm, "strWriteMoney"))
    End Sub

End Class
