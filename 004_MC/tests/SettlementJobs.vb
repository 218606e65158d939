Imports System.IO
Imports System.Windows.Forms
Imports MC

''' <summary>
''' The settlement, undo and slip jobs through the forms' own code, on database mc_settlementjobs
''' through the SQL Server stand-in, with the made-up data of tests/data/settlement_jobs.sql (station 10001,
''' clerk 钱十五, cards 15000000001 and 15000000002, typed cards, no prefix).
''' </summary>
Public Class SettlementJobs

    ''' <summary>
    ''' xUnit builds a new instance for each test, so this runs before every test: the data script
    ''' is run again, and the deletes then drop the settlement rows that earlier tests left behind.
    ''' </summary>
    Public Sub New()
        SetUp("mc_settlementjobs", "settlement_jobs.sql")
        ' The LIKE pattern's single-character wildcard covers all three test cards, 15000000001 to
        ' 15000000003, but no longer numbers.
        subExcuteSQL("delete from tb_icjsxx where ickh like '1500000000_'")
        ' The header and detail rows are removed by the plates the cards carry, so an undo test
        ' starts with no earlier settlement of the same order.
        subExcuteSQL("delete from tb_jswts where fpzh in ('沪A12345','吉A88888','浙A12345')")
        subExcuteSQL("delete from tb_jszxx where fpzh in ('沪A12345','吉A88888','浙A12345')")
        ' The clerk's name and ID are set after SetUp, because SetUp replaces gPara with a fresh
        ' GlobalPara.
        gPara.gstrUserName = "钱十五"
        gPara.gstrUserID = "J15"
    End Sub

    ''' <summary>Types the text into the box and leaves it (its Validating handler runs).</summary>
    Private Shared Sub Type(ByVal frm As Object, ByVal box As String, ByVal text As String)
        ' The text is set before the handler runs, since the handler reads the box. Press passes
        ' the handler a CancelEventArgs when its second parameter asks for one.
        C(frm, box).Text = text
        Press(frm, box & "_Validating")
    End Sub

    ''' <summary>
    ''' FrmIcYwjs opened from the menu, card 15000000001 typed and its order W2026001 (首保, labour 80,
    ''' parts 120) picked in the Crs DMS look-up that the settings select.
    ''' </summary>
    Private Function CardOrder() As FrmIcYwjs
        ' Opened creates the handles and runs OnLoad, as the menu would, before any box is typed
        ' into.
        Dim frm As FrmIcYwjs = Opened(New FrmIcYwjs)
        Type(frm, "TxtXkIckh", "15000000001")
        ' The DMS flags are set after the card is read and before the order button is pressed. The
        ' order look-up that the button opens depends on them.
        Pstr_Icream = "T"
        Pstr_Icream_Name = "Crs"
        ' OK closes the look-up window after PickFirst has selected its first row. Any other
        ' window that opens during the press is answered OK too.
        Answered(DialogResult.OK, Sub() Press(frm, "btnWts_Click"), AddressOf PickFirst)
        ' The labour and parts totals come from the picked order before any discount is applied.
        Assert.Equal("W2026001|首保|80.00|120.00", C(frm, "txtWtsh").Text & "|" & C(frm, "cmbxllx").Text & "|" & C(frm, "tx_gshj").Text & "|" & C(frm, "tx_xlclhj").Text)
        Return frm
    End Function

    ''' <summary>Puts the amount into the card item row of the given type, as typed into the grid.</summary>
    Private Shared Sub Spend(ByVal frm As FrmIcYwjs, ByVal itemType As String, ByVal amount As Double)
        ' Spend writes only to the cells, as typing into the grid would. It raises no grid event,
        ' so the totals checked next are worked out later by the form's own code.
        Dim dgv As DataGridView = C(frm, "DgvCardPack")
        For Each r As DataGridViewRow In dgv.Rows
            ' Every row whose item type matches gets the amount, and other rows keep what they
            ' hold. A row with an empty type cell would throw on ToString.
            If r.Cells("ColXmlb").Value.ToString.Trim = itemType Then r.Cells("Colbcsysl").Value = amount
        Next
    End Sub

    <Fact>
    Public Sub ACardSettlementTakesTheClassDiscountTheVoucherAndAddsPoints()
        Dim frm As FrmIcYwjs = CardOrder()
        Assert.Equal("2|金卡", C(frm, "TxtXkClass").Text)
        ' The class rates are 0.1 on labour and 0.05 on parts.
        Assert.Equal("0.1|0.05", CDbl(C(frm, "txtGsyhl").Text) & "|" & CDbl(C(frm, "txtPjyhl").Text))
        Spend(frm, "工时券", 50)
        ' The labour voucher of 50 covers that much labour, and the rate applies only to the other
        ' 30. So labour is 80 - 3 = 77, parts are 120 × 0.95 = 114, and the amount due is 77 + 114
        ' - 50 = 141.
        Assert.Equal("77.00|114.00|141.00", C(frm, "ED_GSF").Text & "|" & C(frm, "ED_XLPJJE").Text & "|" & C(frm, "Ed_bcyszk").Text)
        ' Yes answers the confirmation. The returned text joins the title and strings of every
        ' window met, so the success message can be looked for in it.
        Dim said As String = Answered(DialogResult.Yes, Sub() Press(frm, "BtnJS_Click"))
        Assert.Contains("当前会员结算成功!", said)
        ' Points go from 1000 to 1014, adding 14, which is 141 / 10. The labour voucher balance
        ' drops from 100 to 50.
        Assert.Equal("1014|50|50|300", Scalar("select cast(cast(fpoint as int) as varchar)+'|'+cast(cast(fgsmoney as int) as varchar)+'|'+cast(cast(fdjmoney as int) as varchar)+'|'+cast(cast(fmoney as int) as varchar) from tb_card_member where fmcardno='15000000001'"))
        Assert.Equal("W2026001|141.00|14", Scalar("select icwts+'|'+cast(icsjfy as varchar)+'|'+cast(cast(icsjjf as int) as varchar) from tb_icjsxx where ickh='15000000001'"))
        Assert.Equal("50", Scalar("select cast(fqty as int) from tb_card_itemdetail where fmcardno='15000000001' and fitemtype='工时券'"))
    End Sub

    <Fact>
    Public Sub ASettlementAddsOnlyTheWholePointsItEarns()
        Dim frm As FrmIcYwjs = CardOrder()
        Spend(frm, "代金券", 20)
        ' Labour is 72 and parts are 114, so 186 less the 20 voucher leaves 166.
        Assert.Equal("166.00", C(frm, "Ed_bcyszk").Text)
        Assert.Contains("当前会员结算成功!", Answered(DialogResult.Yes, Sub() Press(frm, "BtnJS_Click")))
        ' 166 / 10 is 16.6, and only 16 is added to the card and stored on the settlement.
        Assert.Equal("1016|16", Scalar("select cast(cast(a.fpoint as int) as varchar)+'|'+cast(cast(b.icsjjf as int) as varchar) from tb_card_member a join tb_icjsxx b on b.ickh=a.fmcardno where a.fmcardno='15000000001'"))
    End Sub

    <Fact>
    Public Sub WithTheRateOnTheWholeLabourTheDiscountStoredIsTheOneTakenOffTheBill()
        ' This switch is set before the form opens, so the typed labour discount is read by the
        ' form's own code.
        PIcCarMemberGSZK = "T"
        Dim frm As FrmIcYwjs = CardOrder()
        ' Labour is 80 × 0.9 = 72, less the typed 10, giving 62. The discount is (80 - 62) + (120
        ' - 114) = 24.
        Type(frm, "txtGsyh", "10")
        C(frm, "txtRemark").Text = "老客户"
        Assert.Equal("62.00|114.00|176.00|24.00", C(frm, "ED_GSF").Text & "|" & C(frm, "ED_XLPJJE").Text & "|" & C(frm, "Ed_bcyszk").Text & "|" & C(frm, "ED_YHJE").Text)
        Assert.Contains("当前会员结算成功!", Answered(DialogResult.Yes, Sub() Press(frm, "BtnJS_Click")))
        ' The header stores the same 176 total and 24 discount that the bill showed.
        Assert.Equal("176.00|24.00", Scalar("select cast(fzje as varchar)+'|'+cast(fyhje as varchar) from tb_jszxx where fwtsh='W2026001'"))
    End Sub

    <Fact>
    Public Sub UndoingASettlementGivesBackTheVoucherAndThePointsSpentAndTakesBackThePointsEarned()
        Dim pay As FrmIcYwjs = CardOrder()
        Spend(pay, "工时券", 50)
        Spend(pay, "积分", 100)
        ' The 100 points count as 10, so the amount due is 141 - 10 = 131.
        Assert.Equal("131.00", C(pay, "Ed_bcyszk").Text)
        Assert.Contains("当前会员结算成功!", Answered(DialogResult.Yes, Sub() Press(pay, "BtnJS_Click")))
        ' Points are 1000 - 100 + 13 = 913.
        Assert.Equal("913|50", Scalar("select cast(cast(fpoint as int) as varchar)+'|'+cast(cast(fgsmoney as int) as varchar) from tb_card_member where fmcardno='15000000001'"))
        Dim frm As FrmIcFYwjs = Opened(New FrmIcFYwjs)
        Type(frm, "txtWtsh", "W2026001")
        ' Typing the order number fills the undo screen from the settlement: card, labour voucher
        ' 50 and points worth 10.
        Assert.Equal("15000000001|50|10", C(frm, "TxtXkIckh").Text & "|" & C(frm, "txt_cardGsq").Text & "|" & C(frm, "txt_CardJf").Text)
        ' Without a remark the undo is refused. The prompt is answered OK, and nothing is written.
        Assert.Contains("请填写撤销结算说明!", Answered(DialogResult.OK, Sub() Press(frm, "BtnJS_Click")))
        C(frm, "txtRemark").Text = "客户取消"
        Assert.Contains("卡已经负撤销结算了!", Answered(DialogResult.Yes, Sub() Press(frm, "BtnJS_Click")))
        ' The undo returns the 100 points spent and removes the 13 earned, so points and total
        ' points are both back at 1000. The voucher balance is back at 100.
        Assert.Equal("1000|100|1000", Scalar("select cast(cast(fpoint as int) as varchar)+'|'+cast(cast(fgsmoney as int) as varchar)+'|'+cast(cast(ftotalpoint as int) as varchar) from tb_card_member where fmcardno='15000000001'"))
        Assert.Equal(100.0, GetICMoney("15000000001", "工时券"))
        Assert.Equal(1000.0, GetICMoney("15000000001", "积分"))
        ' The order's header is marked as undone.
        Assert.Equal("T", Scalar("select ffjsbz from tb_jswts where fwtsh='W2026001'"))
    End Sub

    <Fact>
    Public Sub AnUndoWhoseCardWriteFailsLeavesTheSettlementAndThePoints()
        ' The contactless card's points sector has another key, so its number reads but the points cannot be written.
        Dim pay As FrmIcYwjs = CardOrder()
        ' Points are 1000 - 100 + 17 = 917, since 186 - 10 = 176 earns 17.
        Spend(pay, "积分", 100)
        Assert.Contains("当前会员结算成功!", Answered(DialogResult.Yes, Sub() Press(pay, "BtnJS_Click")))
        ' The card file exists only inside this body. The variable and the file are put back and
        ' removed afterwards even if an assertion fails.
        OnACardFile(Sub(card)
            PutCard(card, "15000000001")
            ' "m1.47=" followed by the twelve hex digits takes 18 characters, so each line for
            ' that sector keeps everything after its old key and gets the new one.
            IO.File.WriteAllLines(card, IO.File.ReadAllLines(card).Select(Function(l) If(l.StartsWith("m1.47="), "m1.47=A0A1A2A3A4A5" & l.Substring(18), l)).ToArray)
            ' PIcType is changed from the value SetUp sets before the undo form opens. The undo
            ' then goes through the card file instead of a typed card number.
            PIcType = "F"
            Dim frm As FrmIcFYwjs = Opened(New FrmIcFYwjs)
            Type(frm, "txtWtsh", "W2026001")
            C(frm, "txtRemark").Text = "客户取消"
            Assert.Contains("IC卡积分写入失败!", Answered(DialogResult.Yes, Sub() Press(frm, "BtnJS_Click")))
            ' The points stay at 917, and only the original detail row exists, so no negative row
            ' was added.
            Assert.Equal("917|1", Scalar("select cast(cast(fpoint as int) as varchar)+'|'+(select cast(count(*) as varchar) from tb_jszxx where fwtsh='W2026001') from tb_card_member where fmcardno='15000000001'"))
        End Sub)
    End Sub

    ''' <summary>
    ''' FrmIcYwjs_WK opened, card 15000000002 typed, its order B26030001 (保养, labour 150, parts 260)
    ''' picked in the BRADETO DMS look-up that the settings select, and settled.
    ''' </summary>
    Private Function SettledWithoutCard() As FrmIcYwjs_WK
        Dim frm As FrmIcYwjs_WK = Opened(New FrmIcYwjs_WK)
        Type(frm, "TxtXkIckh", "15000000002")
        ' Card 15000000002 carries plate 吉A88888 and is of class 1.
        Assert.Equal("吉A88888|1|普通卡", C(frm, "txtXkpzh").Text & "|" & C(frm, "TxtXkClass").Text)
        Pstr_Icream = "T"
        Pstr_Icream_Name = "一汽大众"
        Answered(DialogResult.OK, Sub() Press(frm, "btnWts_Click"), AddressOf PickFirst)
        Assert.Equal("B26030001|保养|150.00|260.00", C(frm, "txtWtsh").Text & "|" & C(frm, "cmbxllx").Text & "|" & C(frm, "tx_gshj").Text & "|" & C(frm, "tx_xlclhj").Text)
        ' Labour is 150 × 0.8 = 120, and parts are not discounted, so 120 + 260 = 380 is due.
        Assert.Equal("120.00|260.00|380.00", C(frm, "ED_GSF").Text & "|" & C(frm, "ED_XLPJJE").Text & "|" & C(frm, "Ed_bcyszk").Text)
        Assert.Contains("当前会员结算成功!", Answered(DialogResult.Yes, Sub() Press(frm, "BtnJS_Click")))
        Return frm
    End Function

    <Fact>
    Public Sub ASettlementWithoutCardTakesTheRuleOfItsClassRepairTypeAndCarType()
        SettledWithoutCard()
        ' The card earns 380 / 10 = 38 points, and its running cost reaches 380.
        Assert.Equal("38|380.00", Scalar("select cast(cast(fpoint as int) as varchar)+'|'+cast(fljfy as varchar) from tb_card_member where fmcardno='15000000002'"))
        Assert.Equal("B26030001|150.00|260.00", Scalar("select b.fwtsh+'|'+cast(b.fzxcost as varchar)+'|'+cast(b.fxlcost as varchar) from tb_jswts a join tb_jszxx b on a.fjsdjh=b.fjsdjh where a.fpzh='吉A88888'"))
        Dim again As FrmIcYwjs_WK = Opened(New FrmIcYwjs_WK)
        Type(again, "TxtXkIckh", "15000000002")
        ' A second settlement is refused as soon as the order number is left. The Validating
        ' handler shows the message.
        Assert.Contains("委托工单【B26030001】已做过结算!", Answered(DialogResult.OK, Sub() Type(again, "txtWtsh", "B26030001")))
    End Sub

    <Fact>
    Public Sub UndoingASettlementWithoutCardPicksTheOrderByPlateAndTakesItsPointsBack()
        SettledWithoutCard()
        Dim frm As FrmIcFYwjs_WK = Opened(New FrmIcFYwjs_WK)
        ' BtnRead opens the plate look-up, which PickByPlate fills before OK closes it.
        Answered(DialogResult.OK, Sub() Press(frm, "BtnRead_Click"), AddressOf PickByPlate)
        Assert.Equal("B26030001|15000000002|380.00", C(frm, "txtWtsh").Text & "|" & C(frm, "TxtXkIckh").Text & "|" & C(frm, "Ed_bcyszk").Text)
        C(frm, "txtRemark").Text = "重复结算"
        Assert.Contains("卡已经负撤销结算了!", Answered(DialogResult.Yes, Sub() Press(frm, "BtnJS_Click")))
        ' The undo takes back all 38 points and the 380 of running cost.
        Assert.Equal("0|0.00", Scalar("select cast(cast(fpoint as int) as varchar)+'|'+cast(fljfy as varchar) from tb_card_member where fmcardno='15000000002'"))
        ' The original row and a negative copy of -380 share the order number. Both max and min
        ' are used so that the flag and the negative total come from one query.
        Assert.Equal("T|-380.00", Scalar("select max(ffjsbz)+'|'+cast(min(fzje) as varchar) from tb_jszxx where fwtsh='B26030001'"))
    End Sub

    <Fact>
    Public Sub UndoingASettlementWithoutCardGivesBackThePointsSpent()
        Dim pay As FrmIcYwjs = CardOrder()
        Spend(pay, "积分", 100)
        Assert.Contains("当前会员结算成功!", Answered(DialogResult.Yes, Sub() Press(pay, "BtnJS_Click")))
        Assert.Equal("917", Scalar("select cast(cast(fpoint as int) as varchar) from tb_card_member where fmcardno='15000000001'"))
        Dim frm As FrmIcFYwjs_WK = Opened(New FrmIcFYwjs_WK)
        Type(frm, "txtWtsh", "W2026001")
        C(frm, "txtRemark").Text = "客户取消"
        Assert.Contains("卡已经负撤销结算了!", Answered(DialogResult.Yes, Sub() Press(frm, "BtnJS_Click")))
        ' The undo screen without a card still gives back the 100 points spent and removes the 17
        ' earned, returning to 1000.
        Assert.Equal("1000|1000", Scalar("select cast(cast(fpoint as int) as varchar)+'|'+cast(cast(ftotalpoint as int) as varchar) from tb_card_member where fmcardno='15000000001'"))
        Assert.Equal(1000.0, GetICMoney("15000000001", "积分"))
    End Sub

    ''' <summary>In the order look-up frmLookWts_PZH: types plate 吉A88888, queries and takes the first order.</summary>
    Private Shared Sub PickByPlate(ByVal f As Form)
        C(f, "txt_pzh").Text = "吉A88888"
        Press(f, "btn_query_Click")
        Dim grd As DataGridView = C(f, "grd_lookwts")
        ' The query must list at least one order, otherwise Rows(0) throws.
        grd.Rows(0).Selected = True
        Press(f, "cmd_sure_Click")
    End Sub

    ''' <summary>What the report stand-in writes to reports.txt while the action runs.</summary>
    Private Shared Function Printed(ByVal action As Action) As String
        Dim file As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "reports.txt")
        ' The length is taken before the action, so only the text the action adds is returned. A
        ' file that does not exist yet counts as empty.
        Dim before As Integer = If(IO.File.Exists(file), IO.File.ReadAllText(file).Length, 0)
        action()
        ' The file must exist once the action has run. If nothing was printed, ReadAllText throws.
        Return IO.File.ReadAllText(file).Substring(before)
    End Function

    <Fact>
    Public Sub TheSlipIsPrintedAfterTheSettlementAndAgainFromTheSlipScreen()
        ' Slip printing is switched on before the form opens, so settling prints the parts slip on
        ' its own.
        Pstr_Print_XP = "T"
        Dim pay As FrmIcYwjs = CardOrder()
        Spend(pay, "代金券", 20)
        Dim slip As String = Printed(Sub() Answered(DialogResult.Yes, Sub() Press(pay, "BtnJS_Click")))
        Assert.Contains("fst_ywjs_pj.frx", slip)
        Assert.Matches("strhykh\W+15000000001", slip)
        Assert.Matches("strcp\W+沪A12345", slip)
        Assert.Matches("strzj_ss\W+166.00", slip)
        Dim frm As frmIcJsdbdy = Opened(New frmIcJsdbdy)
        Type(frm, "txtWtsh", "W2026001")
        Assert.Equal("15000000001|20|166.00", C(frm, "TxtXkIckh").Text & "|" & C(frm, "txt_cardDjq").Text & "|" & C(frm, "Ed_bcyszk").Text)
        ' The settlement bill uses a different report file from the parts slip. It carries the
        ' settlement number shown on the screen.
        Dim bill As String = Printed(Sub() Press(frm, "BtnPrint_Click"))
        Assert.Contains("fst_ywjs.frx", bill)
        Assert.Matches("strJsddh\W+" & C(frm, "txtJsdjh").Text, bill)
        ' This button prints the parts slip again, with the same 166.00 the settlement printed.
        Dim again As String = Printed(Sub() Press(frm, "btnPrint_dj_Click"))
        Assert.Contains("fst_ywjs_pj.frx", again)
        Assert.Matches("strzj_ss\W+166.00", again)
    End Sub

    <Fact>
    Public Sub AVoucherAboveTheClassLimitIsRefused()
        Dim frm As FrmIcYwjs = CardOrder()
        Spend(frm, "代金券", 30)
        ' The class limit for vouchers is 20, so 30 is refused when settling.
        Assert.Contains("本次使用抵扣代金券额度【30】不能超过额度【20】,请核对!", Answered(DialogResult.Yes, Sub() Press(frm, "BtnJS_Click")))
        ' No settlement row is written for the card.
        Assert.Equal("0", Scalar("select count(*) from tb_icjsxx where ickh='15000000001'"))
    End Sub

    ''' <summary>In a DMS order look-up: takes the first order listed (the newest settled one).</summary>
    Private Shared Sub PickFirst(ByVal f As Form)
        ' Only row 0 is selected. The grid must have at least one row, and the order it lists them
        ' in decides which order is taken.
        CType(C(f, "grd_lookwts"), DataGridView).Rows(0).Selected = True
        Press(f, "cmd_sure_Click")
    End Sub

    <Fact>
    Public Sub ARepairTypeNoRuleOfTheClassCoversGetsNoDiscount()
        Dim frm As FrmIcYwjs_WK = Opened(New FrmIcYwjs_WK)
        Type(frm, "TxtXkIckh", "15000000002")
        ' Labour is typed first, so the rule lookup set off by the repair type has an amount to
        ' discount.
        Type(frm, "tx_gshj", "150")
        ' Setting the combo's text sets off its own handler. That handler finds no rule for this
        ' class and repair type, and its message is answered OK.
        Assert.Contains("没有找到该卡的优惠规则!", Answered(DialogResult.OK, Sub() C(frm, "cmbxllx").Text = "首保"))
        ' Without a rule the rate is 0 and the labour stays at 150.
        Assert.Equal("0.00|150.00", C(frm, "txtGsyhl").Text & "|" & C(frm, "ED_GSF").Text)
    End Sub

    <Fact>
    Public Sub WithTheDb2DmsTheDiscountGoesOnlyToTheOrdersLinesThatTakePart()
        Pstr_Icream = "T"
        Pstr_Icream_Name = "ICREAM"
        Dim frm As FrmIcYwjs = Opened(New FrmIcYwjs)
        Type(frm, "TxtXkIckh", "15000000003")
        Answered(DialogResult.OK, Sub() Press(frm, "btnWts_Click"), AddressOf PickFirst)
        ' The rates of 0.1 and 0.05 give 300 × 0.9 = 270 and 420 × 0.95 = 399.
        Assert.Equal("RO2026120001|定期保养|300.00|420.00|270.00|399.00", C(frm, "txtWtsh").Text & "|" & C(frm, "cmbxllx").Text & "|" & C(frm, "tx_gshj").Text & "|" & C(frm, "tx_xlclhj").Text & "|" & C(frm, "ED_GSF").Text & "|" & C(frm, "ED_XLPJJE").Text)
        ' the wheel alignment line (120) is clicked out of the discount
        Press(frm, "dgvXlgw_CellClick", New DataGridViewCellEventArgs(0, 1))
        ' With the 120 line left out, 180 takes part: 180 × 0.9 = 162, plus 120, gives 282. The
        ' amount due is 282 + 399 = 681.
        Assert.Equal("维修项目(参与折扣:180.00)|282.00|681.00", C(frm, "tpWxxm").Text & "|" & C(frm, "ED_GSF").Text & "|" & C(frm, "Ed_bcyszk").Text)
        Assert.Contains("当前会员结算成功!", Answered(DialogResult.Yes, Sub() Press(frm, "BtnJS_Click")))
        ' The header stores only the labour that took part in the discount, 180, while all 420 of
        ' the parts took part.
        Assert.Equal("681.00|180.00|420.00", Scalar("select cast(fzje as varchar)+'|'+cast(fcyzk_gsf as varchar)+'|'+cast(fcyzk_clf as varchar) from tb_jszxx where fwtsh='RO2026120001'"))
    End Sub
End Class
