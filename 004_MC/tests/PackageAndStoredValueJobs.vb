Imports System.Windows.Forms
Imports MC

''' <summary>
''' The package, stored-value, collection and points jobs through the forms' own code, on
''' database mc_packagejobs through the SQL Server stand-in, with the made-up data of tests/data/package_stored_value_jobs.sql
''' (station 10001, clerk 郑十四, cards 14000000001 and 14000000002, typed cards, no prefix).
''' </summary>
Public Class PackageAndStoredValueJobs

    ''' <summary>
    ''' This runs before every test, so each test starts from the seed file. The tests rely on card
    ''' 14000000001 holding 200 cash, 300 points and the bill CZ1401. The clerk name is set for the
    ''' forms.
    ''' </summary>
    Public Sub New()
        SetUp("mc_packagejobs", "package_stored_value_jobs.sql")
        gPara.gstrUserName = "郑十四"
    End Sub

    <Fact>
    Public Sub AStoredValueWithABonusGoesToTheCardsCash()
        Dim frm As frmIChycz = Opened(New frmIChycz)
        C(frm, "TxtIckh").Text = "14000000001"
        ' Validating the number loads the card, and TxtJe then shows its 200 cash.
        Press(frm, "TxtIckh_Validating")
        Assert.Equal("200", C(frm, "TxtJe").Text)
        C(frm, "TxtConsumeMoney").Text = "500"
        Press(frm, "TxtConsumeMoney_Validating")
        C(frm, "txtZsje").Text = "50"
        ' Worked: a 500 deposit plus a 50 bonus makes 550 added, and 200 + 550 = 750, both on the
        ' member row and in the card's cash.
        Dim said As String = Answered(DialogResult.OK, Sub() Press(frm, "BtnWrite_Click"))
        Assert.Contains("储值金额：[500元] 赠送金额：[50元] 合计：[550元]", said)
        Assert.Contains("储值成功!", said)
        Assert.Equal("750", Scalar("select cast(fmoney as int) from tb_card_member where fmcardno='14000000001'"))
        Assert.Equal(750.0, GetICMoney("14000000001", "现金"))
        ' The seeded bill CZ1401 is left out, so only the new row is read: type 会员储值, amount 550
        ' including the bonus, and 500 actually paid.
        Assert.Equal("会员储值|550|500", Scalar("select fopertype+'|'+cast(cast(fmoney as int) as varchar)+'|'+cast(cast(fconsumemoney as int) as varchar) from tb_card_operate where fmcardno='14000000001' and foperno<>'CZ1401'"))
        Assert.Equal(1, CType(C(frm, "DgvTcxs"), DataGridView).Rows.Count)
    End Sub

    <Fact>
    Public Sub TakingBackMoreThanTheCardHoldsOrWithoutARemarkIsRefused()
        Dim frm As frmIChycz = Opened(New frmIChycz)
        C(frm, "TxtIckh").Text = "14000000001"
        Press(frm, "TxtIckh_Validating")
        ' -50 is within the 200 held, so the missing remark is the only reason for the refusal.
        C(frm, "TxtConsumeMoney").Text = "-50"
        Assert.Contains("备注说明不能为空!", Answered(DialogResult.OK, Sub() Press(frm, "BtnWrite_Click")))
        C(frm, "TxtConsumeMoney").Text = "-300"
        C(frm, "TxtRemark").Text = "退款"
        ' -300 exceeds the 200 held and is refused even with a remark. The card keeps only its
        ' seeded row in tb_card_operate.
        Assert.Contains("抵扣储值金额大于卡内金额!", Answered(DialogResult.OK, Sub() Press(frm, "BtnWrite_Click")))
        Assert.Equal("1", Scalar("select count(*) from tb_card_operate where fmcardno='14000000001'"))
    End Sub

    <Fact>
    Public Sub AStoredValueWhoseCardWriteFailsIsNotSavedAgain()
        ' The card read (a contactless one) is taken off the reader and a new card put on before
        ' the deposit is saved, so the card write fails after the deposit is in the database.
        OnACardFile(Sub(card)
            PutCard(card, "14000000001")
            PIcType = "F"
            Dim frm As frmIChycz = Opened(New frmIChycz)
            Assert.Equal("", Pressed(frm, "BtnRead_Click"))
            C(frm, "TxtConsumeMoney").Text = "500"
            Press(frm, "TxtConsumeMoney_Validating")
            Environment.SetEnvironmentVariable("MC_CARD_FILE", card & ".new")
            Dim write As ToolStripButton = C(frm, "BtnWrite")
            ' The write button ends up off, and the member row shows 700: the 200 held plus the
            ' 500 saved once, since no bonus was typed.
            Assert.Contains("IC卡储值金额写入失败!", Answered(DialogResult.OK, Sub() write.PerformClick()))
            Assert.False(write.Enabled)
            Assert.Equal("700", Scalar("select cast(fmoney as int) from tb_card_member where fmcardno='14000000001'"))
        End Sub)
    End Sub

    <Fact>
    Public Sub AStoredValueTheDatabaseRefusesIsNotCreditedNorShownAsSaved()
        ' The remark is longer than its column, so the stored value's first insert fails.
        Dim frm As frmIChycz = Opened(New frmIChycz)
        C(frm, "TxtIckh").Text = "14000000001"
        Press(frm, "TxtIckh_Validating")
        C(frm, "TxtConsumeMoney").Text = "500"
        C(frm, "TxtRemark").Text = New String("a"c, 201)
        Dim said As String = Answered(DialogResult.OK, Sub() Press(frm, "BtnWrite_Click"))
        ' After the refusal, the balance is still 200 and tb_card_operate holds only the seeded
        ' row, so nothing was credited.
        Assert.Contains("储值失败!", said)
        Assert.Equal("200|1", Scalar("select cast(cast(fmoney as int) as varchar)+'|'+(select cast(count(*) as varchar) from tb_card_operate where fmcardno='14000000001') from tb_card_member where fmcardno='14000000001'"))
    End Sub

    <Fact>
    Public Sub APackageIsIssuedToTheCardsItemsAndBalances()
        Dim frm As FrmIcDepositRegister = Opened(New FrmIcDepositRegister)
        C(frm, "TxtIckh").Text = "14000000001"
        Press(frm, "TxtIckh_Validating")
        ' The business type is set through Text here, and the first package offered for the 500
        ' amount is chosen.
        C(frm, "CmbYwType").Text = "维修保养"
        C(frm, "TxtConsumeMoney").Text = "500"
        Press(frm, "TxtConsumeMoney_Validated")
        C(frm, "cmbPackage").SelectedIndex = 0
        ' These are the totals that writing then stores on the member row and on the card itself.
        Assert.Equal("100|30", C(frm, "TxtAddGsq").Text & "|" & C(frm, "TxtAddDjq").Text)
        Dim said As String = Answered(DialogResult.Yes, Sub() Press(frm, "BtnWrite_Click"))
        ' The message lists each issued item with its count. Two flow rows follow, one per item.
        Assert.Contains("【保养工时】发放数量:2", said)
        Assert.Contains("套餐发放成功!", said)
        Assert.Equal("100|30", Scalar("select cast(cast(fgsmoney as int) as varchar)+'|'+cast(cast(fdjmoney as int) as varchar) from tb_card_member where fmcardno='14000000001'"))
        Assert.Equal(100.0, GetICMoney("14000000001", "工时券"))
        Assert.Equal(30.0, GetICMoney("14000000001", "代金券"))
        Assert.Equal("2", Scalar("select count(*) from tb_card_itemdetail_flow where fmcardno='14000000001' and fconsumetype='储值' and fopername='维修保养'"))
    End Sub

    <Fact>
    Public Sub AStoredValuePackageAddsTheDepositAndBonusToTheCash()
        Dim frm As FrmIcDepositRegister_CZ = Opened(New FrmIcDepositRegister_CZ)
        ' The second card starts with no cash. The read must raise no message.
        C(frm, "TxtIckh").Text = "14000000002"
        Assert.Equal("", Pressed(frm, "TxtIckh_Validating"))
        C(frm, "CmbYwType").Text = "会员储值"
        C(frm, "TxtConsumeMoney").Text = "300"
        Press(frm, "TxtConsumeMoney_Validated")
        C(frm, "txtZsje").Text = "30"
        Press(frm, "txtZsje_Validating")
        ' Worked: a 300 deposit plus a 30 bonus gives 330, the figure the member row and the
        ' card's cash are expected to show afterwards.
        Assert.Equal("330", C(frm, "TxtJe2").Text)
        Answered(DialogResult.Yes, Sub() Press(frm, "BtnWrite_Click"))
        Assert.Equal("330", Scalar("select cast(fmoney as int) from tb_card_member where fmcardno='14000000002'"))
        Assert.Equal(330.0, GetICMoney("14000000002", "现金"))
        ' The row is typed 储值 in fdpsttype, with 330 recorded and 300 paid.
        Assert.Equal("储值|330|300", Scalar("select fdpsttype+'|'+cast(cast(fmoney as int) as varchar)+'|'+cast(cast(fconsumemoney as int) as varchar) from tb_card_operate where fmcardno='14000000002'"))
    End Sub

    <Fact>
    Public Sub ADepositWhoseCardWriteFailsIsNotSavedAgain()
        ' The card read (a contactless one) is taken off the reader and a new card put on before
        ' the deposit is saved, so the card write fails after the deposit is in the database.
        OnACardFile(Sub(card)
            PutCard(card, "14000000002")
            PIcType = "F"
            Dim frm As FrmIcDepositRegister_CZ = Opened(New FrmIcDepositRegister_CZ)
            Assert.Equal("", Pressed(frm, "BtnRead_Click"))
            C(frm, "CmbYwType").Text = "会员储值"
            C(frm, "TxtConsumeMoney").Text = "300"
            Press(frm, "TxtConsumeMoney_Validated")
            Environment.SetEnvironmentVariable("MC_CARD_FILE", card & ".new")
            Dim write As ToolStripButton = C(frm, "BtnWrite")
            Assert.Contains("IC卡积分写入失败!", Answered(DialogResult.Yes, Sub() write.PerformClick()))
            ' With no bonus typed, the database holds 300 and a single operation row. The write
            ' button is off, so the deposit cannot be saved a second time.
            Assert.False(write.Enabled)
            Assert.Equal("300", Scalar("select cast(fmoney as int) from tb_card_member where fmcardno='14000000002'"))
            Assert.Equal("1", Scalar("select count(*) from tb_card_operate where fmcardno='14000000002'"))
        End Sub)
    End Sub

    <Fact>
    Public Sub AReturnedDepositLeavesTheCardAndItsBalance()
        Dim frm As FrmIcMemberTcth = Opened(New FrmIcMemberTcth)
        C(frm, "TxtHykh").Text = "14000000001"
        ' chkFfrq is unticked before searching, and the test then expects the seeded bill CZ1401
        ' listed with its 200.00.
        C(frm, "chkFfrq").Checked = False
        Assert.Equal("", Pressed(frm, "BtnSelect_Click"))
        Dim grid As DataGridView = C(frm, "DgvCardPack")
        Assert.Equal("CZ1401|200.00", grid.Rows(0).Cells("colDjh").Value.ToString.Trim & "|" & grid.Rows(0).Cells("colJe").Value.ToString)
        ' Pressing return with no package chosen only prompts.
        Assert.Contains("请选择要退回的套餐", Answered(DialogResult.Yes, Sub() Press(frm, "btnTh_Click")))
        ' The row is both made current and passed to the CellClick handler, as a user's click
        ' would do.
        grid.CurrentCell = grid.Rows(0).Cells(1)
        Press(frm, "DgvCardPack_CellClick", New DataGridViewCellEventArgs(1, 0))
        Dim said As String = Answered(DialogResult.Yes, Sub() Press(frm, "btnTh_Click"))
        Assert.Contains("储值金额：[200.00]", said)
        Assert.Contains("套餐退回成功!", said)
        ' Returning the 200 deposit leaves the member row and the card's cash at 0 and removes the
        ' rows of CZ1401.
        Assert.Equal("0", Scalar("select cast(fmoney as int) from tb_card_member where fmcardno='14000000001'"))
        Assert.Equal(0.0, GetICMoney("14000000001", "现金"))
        Assert.Equal("0", Scalar("select count(*) from tb_card_operate where foperno='CZ1401'"))
    End Sub

    <Fact>
    Public Sub APackageReturnTakesOnlyTheCardOfTheTickedPackages()
        ' A return needs the card on the reader (no 凭卡套餐退回 row): another member's card is refused.
        OnACardFile(Sub(card)
            ' The reader holds the second card while the first card's packages are listed.
            PutCard(card, "14000000002")
            PIcType = "F"
            Dim frm As FrmIcMemberTcth = Opened(New FrmIcMemberTcth)
            C(frm, "TxtHykh").Text = "14000000001"
            C(frm, "chkFfrq").Checked = False
            Assert.Equal("", Pressed(frm, "BtnSelect_Click"))
            Dim grid As DataGridView = C(frm, "DgvCardPack")
            grid.CurrentCell = grid.Rows(0).Cells(1)
            Press(frm, "DgvCardPack_CellClick", New DataGridViewCellEventArgs(1, 0))
            ' The return is refused with the mismatch message. The CZ1401 row and the 200 balance
            ' are left untouched.
            Assert.Contains("该卡与之前所读的卡号不一致!", Answered(DialogResult.Yes, Sub() Press(frm, "btnTh_Click")))
            Assert.Equal("1|200", Scalar("select cast(count(*) as varchar)+'|'+(select cast(cast(fmoney as int) as varchar) from tb_card_member where fmcardno='14000000001') from tb_card_operate where foperno='CZ1401'"))
            ' Once the first card is on the reader, the same press succeeds.
            PutCard(card, "14000000001")
            Assert.Contains("套餐退回成功!", Answered(DialogResult.Yes, Sub() Press(frm, "btnTh_Click")))
        End Sub)
    End Sub

    <Fact>
    Public Sub AGiftIsCollectedFromTheCardsPackageButNotMoreThanItHolds()
        Dim frm As FrmIcMemberTclq = Opened(New FrmIcMemberTclq)
        C(frm, "TxtIckh").Text = "14000000001"
        Assert.Equal("", Pressed(frm, "TxtIckh_Validating"))
        Dim grid As DataGridView = C(frm, "DgvLp")
        ' The seeded package item holds 2 of this gift.
        Assert.Equal("机油滤芯|2.00", grid.Rows(0).Cells("ColXmmc1").Value.ToString & "|" & grid.Rows(0).Cells("ColXmsl1").Value.ToString)
        grid.CurrentCell = grid.Rows(0).Cells("ColDhsl1")
        grid.BeginEdit(True)
        ' Entering 3 against the 2 held prompts when the edit ends, and the cell is reset to 0.00.
        grid.EditingControl.Text = "3"
        Assert.Contains("领取数量不能超过该套餐总数!", Answered(DialogResult.OK, Sub() grid.EndEdit()))
        Assert.Equal("0.00", grid.Rows(0).Cells("ColDhsl1").Value)
        grid.Rows(0).Cells("ColDhsl1").Value = "1"
        ' Worked: collecting 1 of 2 leaves 1 on item bill TC1401. It records a gift whose detail
        ' quantity is 1 and a flow row of -1.
        Dim said As String = Answered(DialogResult.Yes, Sub() Press(frm, "BtnOk2_Click"))
        Assert.Contains("套餐领取成功!", said)
        Assert.Equal("1", Scalar("select cast(fqty as int) from tb_card_itemdetail where fdjh='TC1401'"))
        Assert.Equal("机油滤芯|1", Scalar("select b.fitemname+'|'+cast(cast(b.fqty as int) as varchar) from tb_card_gift a join tb_card_giftdetail b on a.fgiftno=b.fgiftno where a.fmcardno='14000000001'"))
        Assert.Equal("-1", Scalar("select cast(fqty as int) from tb_card_itemdetail_flow where fmcardno='14000000001' and fconsumetype='套餐项目领取'"))
    End Sub

    <Fact>
    Public Sub TickingAndUntickingAPackageItemOpensAndLocksItsQuantity()
        Dim frm As FrmIcMemberTclq = Opened(New FrmIcMemberTclq)
        C(frm, "TxtIckh").Text = "14000000001"
        Assert.Equal("", Pressed(frm, "TxtIckh_Validating"))
        Dim grid As DataGridView = C(frm, "DgvLp")
        ' The first click ticks the row with √ and opens its quantity for editing.
        Press(frm, "DgvLp_CellClick", New DataGridViewCellEventArgs(0, 0))
        Assert.Equal("√|False", grid.Rows(0).Cells("ColXz1").Value.ToString & "|" & grid.Rows(0).Cells("ColDhsl1").ReadOnly)
        ' The second click clears the tick, resets the quantity to 0.00 and locks the quantity
        ' again.
        Press(frm, "DgvLp_CellClick", New DataGridViewCellEventArgs(0, 0))
        Assert.Equal("|0.00|True", grid.Rows(0).Cells("ColXz1").Value.ToString & "|" & grid.Rows(0).Cells("ColDhsl1").Value.ToString & "|" & grid.Rows(0).Cells("ColDhsl1").ReadOnly)
    End Sub

    <Fact>
    Public Sub PointsAreExchangedForVouchersByTheRuleButNotMoreThanTheCardHas()
        Dim frm As FrmIcMemberJlkf = Opened(New FrmIcMemberJlkf)
        C(frm, "TxtIckh").Text = "14000000001"
        Assert.Equal("", Pressed(frm, "TxtIckh_Validating"))
        ' The card's 300 points, as read on validation.
        Assert.Equal("300.00", C(frm, "TxtJf1").Text)
        C(frm, "TxtdhJf").Text = "400"
        Press(frm, "TxtdhJf_Validating")
        ' 400 is more than the 300 held, so the exchange is refused.
        Assert.Contains("本次兑换积分大于卡内可兑换积分!", Answered(DialogResult.Yes, Sub() Press(frm, "btnDh_Click")))
        C(frm, "TxtdhJf").Text = "100"
        Press(frm, "TxtdhJf_Validating")
        ' Worked: 100 points give a voucher of 10.00 and leave 200.00, so the rule in use turns 10
        ' points into 1 of voucher.
        Assert.Equal("10.00|200.00", C(frm, "txtJl").Text & "|" & C(frm, "TxtJf2").Text)
        Assert.Contains("项目兑换成功!", Answered(DialogResult.Yes, Sub() Press(frm, "btnDh_Click")))
        ' Both the member row and the card are expected to show 200 points and a 10 voucher.
        Assert.Equal("200|10", Scalar("select cast(cast(fpoint as int) as varchar)+'|'+cast(cast(fdjmoney as int) as varchar) from tb_card_member where fmcardno='14000000001'"))
        Assert.Equal(200.0, GetICMoney("14000000001", "积分"))
        Assert.Equal(10.0, GetICMoney("14000000001", "代金券"))
    End Sub

    <Fact>
    Public Sub AContactlessCardIsReadOnTheExchangeAndReturnScreens()
        OnACardFile(Sub(card)
            PutCard(card, "14000000001")
            ' With PIcType F, BtnRead takes the number from the card file. The exchange screen
            ' also fills its 300.00 points.
            PIcType = "F"
            Dim jlkf As FrmIcMemberJlkf = Opened(New FrmIcMemberJlkf)
            Assert.Equal("", Pressed(jlkf, "BtnRead_Click"))
            Assert.Equal("14000000001|300.00", C(jlkf, "TxtIckh").Text & "|" & C(jlkf, "TxtJf1").Text)
            Dim tcth As FrmIcMemberTcth = Opened(New FrmIcMemberTcth)
            Assert.Equal("", Pressed(tcth, "BtnRead_Click"))
            Assert.Equal("14000000001", C(tcth, "TxtHykh").Text)
        End Sub)
    End Sub

    <Fact>
    Public Sub AnExchangeTheDatabaseRefusesLeavesTheCardAndTheBalances()
        ' The exchange bill number the form takes next is already used, so its first insert fails.
        OnACardFile(Sub(card)
            PutCard(card, "14000000001")
            ' The 300.00 points text is written to the card first, at the same place that is read
            ' back at the end. This lets the card's own value be checked after the failure.
            Assert.True(dev_init())
            Assert.NotEqual("-1", m1_getCarNo())
            Assert.True(rf_WriteText(45, "300.00"))
            rf_closeDevice()
            ' Taking the next 会员兑换 number and setting the counter back by one makes the form draw
            ' that same number again. An exchange row of the other card already holds that number.
            Dim taken As String = F_CreatMaxDjh("会员兑换")
            subExcuteSQL("update tb_card_djbh set flsh=flsh-1 where fdjlx='会员兑换'")
            subExcuteSQL("insert into tb_card_exchange(fmcardno,fcmpno,fconsumeDjh,fconsumeType) values('14000000002','10001','" & taken & "','礼品兑换')")
            PIcType = "F"
            Dim frm As FrmIcMemberJlkf = Opened(New FrmIcMemberJlkf)
            Assert.Equal("", Pressed(frm, "BtnRead_Click"))
            C(frm, "TxtdhJf").Text = "100"
            Press(frm, "TxtdhJf_Validating")
            Dim said As String = Answered(DialogResult.Yes, Sub() Press(frm, "btnDh_Click"))
            Assert.Contains("项目兑换失败!", said)
            ' Points stay at 300 and vouchers at 0. There is no operation row besides the seeded
            ' CZ1401.
            Assert.Equal("300|0|0", Scalar("select cast(cast(fpoint as int) as varchar)+'|'+cast(cast(fdjmoney as int) as varchar)+'|'+(select cast(count(*) as varchar) from tb_card_operate where fmcardno='14000000001' and foperno<>'CZ1401') from tb_card_member where fmcardno='14000000001'"))
            Assert.True(dev_init())
            Assert.NotEqual("-1", m1_getCarNo())
            ' Trailing zero chars are trimmed from the read text. The card still holds 300.00.
            Assert.Equal("300.00", rf_ReadText(45).TrimEnd(ChrW(0)))
            rf_closeDevice()
        End Sub)
    End Sub

    <Fact>
    Public Sub TheExchangeListOffersTheClassesItemsStillValidAndReturnsTheChoice()
        ' The test expects just two items, in this order, with a limit date shown for the second.
        Dim frm As FrmLookExchangItem = Opened(New FrmLookExchangItem("郑十四", "", 1, ""))
        Dim grid As DataGridView = C(frm, "dgvExchangeItem")
        Assert.Equal("洗车一次|冬季检测", String.Join("|", grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("ColExchangeItem").Value.ToString.Trim).ToArray))
        Assert.Equal("2030-12-31", grid.Rows(1).Cells("ColLimitDate").Value.ToString.Trim)
        grid.CurrentCell = grid.Rows(1).Cells("ColExchangeItem")
        ' OK puts the chosen item and its type, joined by |, into PWTSH.
        Press(frm, "BtnOK_Click")
        Assert.Equal("冬季检测|积分", PWTSH)
    End Sub

    <Fact>
    Public Sub TheExchangeListLeavesOutTheItemsOfAClassWhoseNumberHoldsTheCardsClass()
        ' A row with class '10' is added. The test expects the offered list to stay unchanged by
        ' it.
        subExcuteSQL("insert into tb_card_exchangeitem(fitem,fpydm,fcmpno,ftype,fvalidlimit,fprice,fpercent,flimitdate,flimitbegin,fclsno,fmaxby,fxllx,fsuitableperson,finventory) values('十号卡打蜡','SHDL','10001','积分','F',30,100,'2026-01-01','2026-01-01','10','','','',5)")
        Dim frm As FrmLookExchangItem = Opened(New FrmLookExchangItem("郑十四", "", 1, ""))
        Dim grid As DataGridView = C(frm, "dgvExchangeItem")
        Assert.Equal("洗车一次|冬季检测", String.Join("|", grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("ColExchangeItem").Value.ToString.Trim).ToArray))
    End Sub

    <Fact>
    Public Sub StoredValueBillsAreListedAndShowTheirItems()
        Dim frm As FrmIcMemberczdjCheck = Opened(New FrmIcMemberczdjCheck)
        ' The card number is typed into the bill search box. The seeded bill CZ1401 is expected as
        ' type 储值.
        C(frm, "txtXsdh").Text = "14000000001"
        Assert.Equal("", Pressed(frm, "btnCheck_Click"))
        Dim grid As DataGridView = C(frm, "dgvdj")
        Assert.Equal("CZ1401|储值|周十四", grid.Rows(0).Cells("coldjh").Value.ToString.Trim & "|" & grid.Rows(0).Cells("colczlb").Value.ToString.Trim & "|" & grid.Rows(0).Cells("colkhmc").Value.ToString.Trim)
        ' The detail form is opened directly for the same bill and is expected to show its 200.00
        ' amount.
        Dim detail As New FrmLookDepositeDetail("CZ1401", "开卡储值", "会员储值")
        Opened(detail)
        Assert.Equal("200.00", C(detail, "TxtJe").Text)
    End Sub

End Class
