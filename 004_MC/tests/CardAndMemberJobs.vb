Imports System.Windows.Forms
Imports MC

''' <summary>
''' The card and member jobs through the forms' own code, on database mc_cardjobs through the
''' SQL Server stand-in, with the made-up station data of tests/data/card_member_jobs.sql (station 10001,
''' cards 13000000001 on 苏A13001 and 13000000002 on 苏A13002, clerk 张三, no prefix, typed cards).
''' </summary>
Public Class CardAndMemberJobs

    Public Sub New()
        SetUp("mc_cardjobs", "card_member_jobs.sql")
        gPara.gstrUserName = "张三"
    End Sub

    ''' <summary>
    ''' This test uses one issue form for two attempts. With plate 苏A13001, which already holds card
    ''' 13000000001, the issue is refused and the message names the existing card. With plate
    ''' 苏A13003, which has no card, the check moves on to the card number, and 13000000005 is
    ''' refused as unregistered.
    ''' </summary>
    <Fact>
    Public Sub IssueACardFillsTheCarAndStopsAtTheUnregisteredCardRange()
        Dim frm As Form = Opened(New FrmIcOperateFK)
        C(frm, "TxtFkPzh").Text = "苏A13001"
        Press(frm, "TxtfkPzh_Validated")
        Assert.Equal("张一", C(frm, "TxtFkKhmc").Text)
        C(frm, "TxtFkIckh").Text = "13000000005"
        ' Index 0 takes the first card class in the list. That is enough here, because neither
        ' attempt gets far enough for the class to matter.
        C(frm, "CmbFkClass").SelectedIndex = 0
        C(frm, "CmbFkhj").Text = "前台"
        C(frm, "CmbFkFree").Text = "是"
        Assert.Contains("【苏A13001】已经发过卡,对应的卡号：【13000000001】", Answered(DialogResult.OK, Sub() Press(frm, "BtnFK_Click")))

        ' Clearing ReadOnly lets a second plate be typed into the same form. The card number,
        ' class, channel and free flag set above carry over into the second attempt.
        C(frm, "TxtFkPzh").ReadOnly = False
        C(frm, "TxtFkPzh").Text = "苏A13003"
        Press(frm, "TxtfkPzh_Validated")
        Assert.Equal("王三", C(frm, "TxtFkKhmc").Text)
        Assert.Equal("私家车", C(frm, "cmbClxz").Text)
        Assert.Contains("IC卡号 [13000000005] 还没有在系统中注册!", Answered(DialogResult.OK, Sub() Press(frm, "BtnFK_Click")))
        ' A count of zero shows that the refused issue wrote no member row for the new plate.
        Assert.Equal("0", Scalar("select count(*) from tb_card_member where fpzh='苏A13003'"))
    End Sub

    ''' <summary>
    ''' In the Crs DMS mode a plate that is not in tb_cl is read from the Crs DMS stand-in (CrsDMS),
    ''' in card issue and in a member's cars.
    ''' </summary>
    <Fact>
    Public Sub InTheCrsModeCardIssueAndMemberCarsFillThePlateFromTheCrsDms()
        ' Every tb_ywcs row whose name starts with Crs is deleted first. Four fresh CLUB rows then
        ' go in (user, password, server and database name), so no duplicates from the seed data
        ' take part in the look-up.
        subExcuteSQL("delete from tb_ywcs where fcsmc like 'Crs%'; insert into tb_ywcs(fcstype,fcsmc,fcsvalue,fsm) select 'CLUB','Crs用户名','dms','' union all " & _
                     "select 'CLUB','Crs密码','Dms2026','' union all select 'CLUB','Crs服务器地址','127.0.0.1','' union all select 'CLUB','Crs数据库名称','CrsDMS',''")
        ' These two globals switch the plate look-ups into the Crs mode. Without them, a plate
        ' missing from tb_cl would not be looked for in CrsDMS.
        Pstr_Icream = "T"
        Pstr_Icream_Name = "Crs"
        Dim frm As Form = Opened(New FrmIcOperateFK)
        C(frm, "TxtFkPzh").Text = "沪A12345"
        Press(frm, "TxtfkPzh_Validated")
        ' Plate 沪A12345 is not in the station data, so all four fields must come from CrsDMS. They
        ' are joined with "|" so one assertion checks them together.
        Assert.Equal("张伟|LGBH12E01AY100001|轩逸1.6XL|13800001111", C(frm, "TxtFkKhmc").Text & "|" & C(frm, "TxtFkDph").Text & "|" & C(frm, "TxtFkCllx").Text & "|" & C(frm, "TxtFkmobile").Text)
        ' The same plate is then tried on the member-car form of card 13000000002. That covers the
        ' second place where the Crs read is used.
        Dim cars As Form = Opened(New frmIcMember_Car("13000000002"))
        C(cars, "txtpzh").Text = "沪A12345"
        Press(cars, "txtpzh_Validating")
        Assert.Equal("LGBH12E01AY100001|张伟|13800001111", C(cars, "txtDph").Text & "|" & C(cars, "txtlxr").Text & "|" & C(cars, "txtMobile").Text)
    End Sub

    ''' <summary>
    ''' In the Crs car look-up a search that fails (the Crs DMS refuses the login) leaves the listed
    ''' cars, and a double-click still picks the listed car.
    ''' </summary>
    <Fact>
    Public Sub TheCrsCarLookUpPicksAListedCarAfterAFailedSearch()
        subExcuteSQL("delete from tb_ywcs where fcsmc like 'Crs%'; insert into tb_ywcs(fcstype,fcsmc,fcsvalue,fsm) select 'CLUB','Crs用户名','dms','' union all " & _
                     "select 'CLUB','Crs密码','Dms2026','' union all select 'CLUB','Crs服务器地址','127.0.0.1','' union all select 'CLUB','Crs数据库名称','CrsDMS',''")
        ' The constructor arguments open the look-up on plate 沪A12345, and the grid starts with
        ' that one car listed.
        Dim frm As frmLookCl_Crs = Opened(New frmLookCl_Crs("沪A12345", "T", "T", ""))
        Dim grid As DataGridView = C(frm, "dgv_CL")
        Assert.Equal(1, grid.Rows.Count)
        ' A wrong password makes the next search fail at login. The message it raises is dismissed
        ' with Cancel.
        subExcuteSQL("update tb_ywcs set fcsvalue='Dms0000' where fcsmc='Crs密码'")
        Answered(DialogResult.Cancel, Sub() Press(frm, "btn_query_Click"))
        ' After the failed search, row 0 must still be there. Selecting it and double-clicking
        ' cell (0,0) must set PWTSH to the plate and put the chosen car into dt_Cl_Sel, with its
        ' VIN in fdph.
        grid.Rows(0).Selected = True
        Press(frm, "dgv_CL_CellDoubleClick", New DataGridViewCellEventArgs(0, 0))
        Assert.Equal("沪A12345|LGBH12E01AY100001", PWTSH & "|" & CType(C(frm, "dt_Cl_Sel"), DataTable).Rows(0)("fdph").ToString)
    End Sub

    ''' <summary>
    ''' The car look-up closed by its window with the not-on-file box ticked answers NEW, though the
    ''' grid selected its first car.
    ''' </summary>
    <Fact>
    Public Sub TheCrsCarLookUpClosedWithNotOnFileTickedAnswersNew()
        subExcuteSQL("delete from tb_ywcs where fcsmc like 'Crs%'; insert into tb_ywcs(fcstype,fcsmc,fcsvalue,fsm) select 'CLUB','Crs用户名','dms','' union all " & _
                     "select 'CLUB','Crs密码','Dms2026','' union all select 'CLUB','Crs服务器地址','127.0.0.1','' union all select 'CLUB','Crs数据库名称','CrsDMS',''")
        ' Row 0 is selected on purpose, so the test shows that the ticked chkClbz box wins on a
        ' user close. PWTSH becomes "NEW" and not the selected plate.
        Dim frm As frmLookCl_Crs = Opened(New frmLookCl_Crs("沪A12345", "T", "T", ""))
        CType(C(frm, "dgv_CL"), DataGridView).Rows(0).Selected = True
        C(frm, "chkClbz").Checked = True
        Press(frm, "frmLookCl_FormClosed", New FormClosedEventArgs(CloseReason.UserClosing))
        Assert.Equal("NEW", PWTSH)
    End Sub

    <Fact>
    Public Sub ACardReportedLostIsRefusedUntilUnlocked()
        ' The loss is reported by plate. Validating the plate must fill in the card number
        ' 13000000001.
        Dim gs As Form = Opened(New FrmIcOperateGS)
        C(gs, "TxtGspzh").Text = "苏A13001"
        Press(gs, "TxtGspzh_Validating")
        Assert.Equal("13000000001", C(gs, "TxtGsickh").Text)
        C(gs, "TxtLostReason").Text = "钱包丢失"
        Assert.Contains("挂失成功!", Answered(DialogResult.Yes, Sub() Press(gs, "BtnLost_Click")))
        Assert.Equal("挂失", Scalar("select fstate from tb_card_member where fmcardno='13000000001'"))
        ' freason, fclsno and fpoint are joined into one string. fpoint is cast to int so only its
        ' whole part, 120, is compared, whatever scale the column stores.
        Assert.Equal("钱包丢失|1|120", Scalar("select freason+'|'+cast(fclsno as varchar)+'|'+cast(cast(fpoint as int) as varchar) from tb_card_operate where fmcardno='13000000001' and fopertype='挂失'"))

        ' A second report form on the same card must now refuse it at validation and name its
        ' state 挂失.
        Dim again As Form = Opened(New FrmIcOperateGS)
        C(again, "TxtGsickh").Text = "13000000001"
        Assert.Contains("该卡是:13000000001[挂失]状态!", Answered(DialogResult.OK, Sub() Press(again, "TxtGsickh_Validating")))

        Dim jg As Form = Opened(New FrmIcOperateJG)
        C(jg, "TxtJgIckh").Text = "13000000001"
        ' Validating the card here shows a message, answered with OK. It must still fill in plate
        ' 苏A13001 from the lost card.
        Answered(DialogResult.OK, Sub() Press(jg, "TxtJgIckh_Validating"))
        Assert.Equal("苏A13001", C(jg, "TxtJgPzh").Text)
        C(jg, "TxtJgRemark").Text = "卡已找回"
        ' With the fee marked as charged ("是"), an amount of 0 is refused. The unlock only goes
        ' through once the fee is 20.
        C(jg, "CmbJgSxf").Text = "是"
        C(jg, "TxtJgSxf").Text = "0"
        Assert.Contains("收费金额要大于0!", Answered(DialogResult.OK, Sub() Press(jg, "BtnJg_Click")))
        C(jg, "TxtJgSxf").Text = "20"
        Assert.Contains("解挂成功!", Answered(DialogResult.Yes, Sub() Press(jg, "BtnJg_Click")))
        Assert.Equal("正常", Scalar("select fstate from tb_card_member where fmcardno='13000000001'"))
        ' The stored fee reads back as "20.00", so the unlock record keeps two decimal places.
        Assert.Equal("20.00", Scalar("select fsxf from tb_card_operate where fmcardno='13000000001' and fopertype='解挂'"))
    End Sub

    <Fact>
    Public Sub ALossAndAnUnlockRecordTheirFeesWithCents()
        ' Both the loss and the unlock are charged here, 12.50 and 0.50, to show that cents
        ' survive on each record.
        Dim gs As Form = Opened(New FrmIcOperateGS)
        C(gs, "TxtGsickh").Text = "13000000001"
        Press(gs, "TxtGsickh_Validating")
        C(gs, "TxtLostReason").Text = "钱包丢失"
        C(gs, "CmbGssfsf").Text = "是"
        C(gs, "TxtGssxf").Text = "12.50"
        Assert.Contains("挂失成功!", Answered(DialogResult.Yes, Sub() Press(gs, "BtnLost_Click")))
        Dim jg As Form = Opened(New FrmIcOperateJG)
        C(jg, "TxtJgIckh").Text = "13000000001"
        Answered(DialogResult.OK, Sub() Press(jg, "TxtJgIckh_Validating"))
        C(jg, "TxtJgRemark").Text = "卡已找回"
        C(jg, "CmbJgSxf").Text = "是"
        C(jg, "TxtJgSxf").Text = "0.50"
        Assert.Contains("解挂成功!", Answered(DialogResult.Yes, Sub() Press(jg, "BtnJg_Click")))
        ' The max(case …) expressions fold the two operation rows into one string. If either
        ' record were missing, the + would yield NULL under SQL Server's default null
        ' concatenation, and the assertion would fail.
        Assert.Equal("12.50|0.50", Scalar("select max(case when fopertype='挂失' then cast(fsxf as varchar) end)+'|'+max(case when fopertype='解挂' then cast(fsxf as varchar) end) from tb_card_operate where fmcardno='13000000001'"))
    End Sub

    <Fact>
    Public Sub InitialisingACardRemovesTheMemberAndItsRecords()
        Dim frm As Form = Opened(New frmIcCsh)
        ' A 4-digit number is refused at validation, because the card number must have exactly 11
        ' digits.
        C(frm, "TxtIckh").Text = "1300"
        Assert.Contains("会员卡号长度必须为11!", Answered(DialogResult.OK, Sub() Press(frm, "TxtIckh_Validating")))

        C(frm, "TxtIckh").Text = "13000000001"
        Press(frm, "TxtIckh_Validating")
        Assert.Equal("张一", C(frm, "txtKhmc").Text)
        Assert.Contains("会员卡初始化成功!", Answered(DialogResult.Yes, Sub() Press(frm, "BtnCsh_Click")))
        ' After initialisation the member row is gone, and the car's fhyjb in tb_cl is set to -1.
        Assert.Equal("0", Scalar("select count(*) from tb_card_member where fmcardno='13000000001'"))
        Assert.Equal("-1", Scalar("select fhyjb from tb_cl where fpzh='苏A13001'"))
    End Sub

    <Fact>
    Public Sub ACardHoldingCashIsNotInitialisedWithoutItsPassword()
        ' Card 13000000002 holds 100 in stored cash. Answering Yes goes past the first warning,
        ' and the missing consumption password then stops the initialisation. Both messages appear
        ' in said, and the member row is still there.
        Dim frm As Form = Opened(New frmIcCsh)
        C(frm, "TxtIckh").Text = "13000000002"
        Press(frm, "TxtIckh_Validating")
        Dim said As String = Answered(DialogResult.Yes, Sub() Press(frm, "BtnCsh_Click"))
        Assert.Contains("该IC卡中有现金储值,金额为【100】元,是否继续?", said)
        Assert.Contains("该IC卡中有现金储值,储值消费密码未输入!", said)
        Assert.Equal("1", Scalar("select count(*) from tb_card_member where fmcardno='13000000002'"))
    End Sub

    <Fact>
    Public Sub MemberDetailShowsTheCardAndItsCarsTakeAFurtherCar()
        ' The card's state is set straight in the database. Opening the detail in LOOK mode must
        ' then warn that the card is lost.
        subExcuteSQL("update tb_card_member set fstate='挂失' where fmcardno='13000000001'")
        Assert.Contains("该卡13000000001是:[挂失]状态,请查看！", Answered(DialogResult.OK, Sub() Opened(New FrmIcDetail("13000000001", "LOOK"))))

        Dim frm As Form = Opened(New FrmIcDetail("13000000002", "LOOK"))
        ' String.Join checks name, class, plate and total points in one assertion.
        Assert.Equal("李二|金卡|苏A13002|800.00", String.Join("|", C(frm, "TxtKhmc").Text, C(frm, "TxtClass").Text, C(frm, "TxtPzh").Text, C(frm, "txtTotalJf").Text))

        Dim cars As Form = Opened(New frmIcMember_Car("13000000002"))
        C(cars, "txtDph").Text = "LSV1300000000"
        Assert.Contains("底盘号长度必须是17位!", Answered(DialogResult.OK, Sub() Press(cars, "BtnOk_Click")))
        C(cars, "txtDph").Text = "LSV13000000000022"
        C(cars, "txtpzh").Text = "苏A13022"
        C(cars, "cmbCllx").Text = "途观"
        C(cars, "txtlxr").Text = "李二"
        C(cars, "txtMobile").Text = "13900001322"
        Answered(DialogResult.Yes, Sub() Press(cars, "BtnOk_Click"))
        ' A single scalar here assumes card 13000000002 has exactly one tb_card_car row after the
        ' save.
        Assert.Equal("苏A13022|张三", Scalar("select fpzh+'|'+fjlr from tb_card_car where fmcardno='13000000002'"))
        Assert.Equal(1, CType(C(cars, "dgvCl"), DataGridView).Rows.Count)
    End Sub

    <Fact>
    Public Sub MemberDetailDoesNotSaveAMalformedMobileNumber()
        ' The detail opens in EDIT mode on card 13000000002.
        Dim frm As Form = Opened(New FrmIcDetail("13000000002", "EDIT"))
        C(frm, "cmbClxz").Text = "私家车"
        ' A 10-digit mobile number is refused, and the stored number stays 13900001302.
        C(frm, "Txtmobile").Text = "1390000132"
        Assert.Contains("手机号码格式不对!", Answered(DialogResult.OK, Sub() Press(frm, "BtnOk_Click")))
        Assert.Equal("13900001302", Scalar("select fmobile from tb_card_member where fmcardno='13000000002'"))
    End Sub

    <Fact>
    Public Sub AMembersCarIsFilledFromALocalPlate()
        ' Plate 苏A13001 is on file locally, so VIN, car type, contact and mobile are filled from
        ' the station's own car data.
        Dim cars As Form = Opened(New frmIcMember_Car("13000000002"))
        C(cars, "txtpzh").Text = "苏A13001"
        Press(cars, "txtpzh_Validating")
        Assert.Equal("LSV13000000000001|帕萨特|张一|13900001301", C(cars, "txtDph").Text & "|" & C(cars, "cmbCllx").Text & "|" & C(cars, "txtlxr").Text & "|" & C(cars, "txtMobile").Text)
    End Sub

    <Fact>
    Public Sub RevokingAMembersCarLeavesTheSameLinkAtAnotherStation()
        ' The same card, VIN and plate are linked at both station 10001 and station 10002.
        ' Revoking row 0 must delete only the link of station 10001, so exactly one row, for
        ' 10002, is left.
        subExcuteSQL("delete from tb_card_car where fcmpno='10002'; insert into tb_card_car(fmcardno,fdph,fpzh,fcmpno) select '13000000002','LSV13000000000022','苏A13022','10001' union all " & _
                     "select '13000000002','LSV13000000000022','苏A13022','10002'")
        Dim cars As Form = Opened(New frmIcMember_Car("13000000002"))
        CType(C(cars, "dgvCl"), DataGridView).Rows(0).Selected = True
        Answered(DialogResult.Yes, Sub() Press(cars, "btnCancel_Click"))
        Assert.Equal("10002", Scalar("select fcmpno from tb_card_car where fmcardno='13000000002'"))
        ' The row for station 10002 is removed at the end so it does not stay behind.
        subExcuteSQL("delete from tb_card_car where fcmpno='10002'")
    End Sub

    <Fact>
    Public Sub ANewCustomerCarIsSavedWithItsCustomer()
        ' Saving without a VIN is refused first. The second save goes through with the VIN, the
        ' purchase date and the mobile filled in.
        Dim frm As Form = Opened(New FrmInsureNewKH_Jl("苏A13009", "", ""))
        C(frm, "cmb_clxz").Text = "私家车"
        C(frm, "txtKHMC").Text = "钱九"
        Assert.Contains("底盘号不能为空!", Answered(DialogResult.OK, Sub() Press(frm, "cmdDone_Click")))
        C(frm, "txtVIN").Text = "LSV13000000000009"
        C(frm, "dtpGcrq").Value = New Date(2024, 3, 9)
        C(frm, "txtSJHM").Text = "13900001309"
        Answered(DialogResult.OK, Sub() Press(frm, "cmdDone_Click"))
        ' The customer number is read back from the form after saving. The test then checks that
        ' both the tb_cl row and the tb_kh row carry it.
        Dim khh As String = C(frm, "txtKhh").Text
        ' Style 120 turns flzrq into yyyy-mm-dd text, so the date picked on dtpGcrq can be
        ' compared as a string.
        Assert.Equal("钱九|LSV13000000000009|" & khh & "|2024-03-09", Scalar("select fkhmc+'|'+fdph+'|'+fkhh+'|'+convert(char(10),flzrq,120) from tb_cl where fpzh='苏A13009'"))
        Assert.Equal("钱九", Scalar("select fkhmc from tb_kh where fkhh='" & khh & "'"))
    End Sub

    <Fact>
    Public Sub APlateChangeMovesTheCarAndTheCardToTheNewPlate()
        Dim frm As Form = Opened(New frmPzhChange)
        C(frm, "TxtOldPzh").Text = "苏A13002"
        C(frm, "TxtNewPzh").Text = "苏A13001"
        ' New plate 苏A13001 already belongs to another car, so the change is refused.
        Assert.Contains("系统存在该牌照号车辆的车辆信息，不更新此牌照!", Answered(DialogResult.Yes, Sub() Press(frm, "BtnOk_Click")))
        C(frm, "TxtNewPzh").Text = "苏B13002"
        Assert.Contains("会员牌照号更改成功!", Answered(DialogResult.Yes, Sub() Press(frm, "BtnOk_Click")))
        ' Joining member and car on fdph shows that both tables now carry 苏B13002.
        Assert.Equal("苏B13002|苏B13002", Scalar("select a.fpzh+'|'+b.fpzh from tb_card_member a join tb_cl b on a.fdph=b.fdph where a.fmcardno='13000000002'"))
    End Sub

    <Fact>
    Public Sub AClassChangeLowersTheChosenMember()
        Dim frm As Form = Opened(New FrmIcClassChangeNew)
        C(frm, "TxtJjpzh").Text = "苏A13002"
        ' Querying by plate lists the member available for lowering. The grid row gives the card
        ' number and the current class, 金卡.
        Press(frm, "BtnQueryJj_Click")
        Dim row As DataGridViewRow = CType(C(frm, "DgvDown"), DataGridView).Rows(0)
        Assert.Equal("13000000002|金卡", row.Cells("ColJjIckh").Value.ToString.Trim & "|" & row.Cells("ColJjClsno").Value.ToString.Trim)

        ' The down form gets the grid's card number with PIcStart in front, and the grid's class
        ' as its third argument.
        Dim down As Form = Opened(New FrmIcDownNew(PIcStart & row.Cells("ColJjIckh").Value.ToString.Trim, "", row.Cells("ColJjClsno").Value.ToString.Trim))
        C(down, "TxtReason").Text = "消费不足"
        Assert.Contains("会员降级成功!", Answered(DialogResult.OK, Sub() Press(down, "BtnOK_Click")))
        ' After lowering, the member's class number is 1, and the reason is stored on the 降级
        ' operation record.
        Assert.Equal("1", Scalar("select fclsno from tb_card_member where fmcardno='13000000002'"))
        Assert.Equal("消费不足", Scalar("select freason from tb_card_operate where fmcardno='13000000002' and fopertype='降级'"))
    End Sub

    <Fact>
    Public Sub AReferralIsRegisteredWithTheReferrersCar()
        Dim frm As Form = Opened(New frmIcRecm_Opertion)
        ' A new entry is started before the fields are filled.
        Press(frm, "cmdnew_Click")
        C(frm, "CmbYwType").Text = "保险续保"
        C(frm, "txtConcId").Text = "BX-1301"
        C(frm, "TxtDealMoney").Text = "3000"
        ' Saving without a referrer is refused. Validating the referrer's plate fills the
        ' referrer's name from the member with that car.
        Assert.Contains("介绍人为空不能为空!", Answered(DialogResult.OK, Sub() Press(frm, "cmdSave_Click")))
        C(frm, "txtRecmPzh").Text = "苏A13001"
        Press(frm, "txtRecmPzh_Validated")
        Assert.Equal("张一", C(frm, "txtRecmPerson").Text)
        Assert.Contains("业务介绍登记成功!", Answered(DialogResult.Yes, Sub() Press(frm, "cmdSave_Click")))
        ' fdealmoney is cast to int, so the stored 3000 compares without decimals.
        Assert.Equal("保险续保|张一|BX-1301|3000", Scalar("select foperationtype+'|'+frecmperson+'|'+fconcid+'|'+cast(cast(fdealmoney as int) as varchar) from tb_card_recm_operation where fcmpno='10001' and frecmpzh='苏A13001'"))
    End Sub

    ''' <summary>
    ''' The customer and car form (frmCustomerCarManage_Edit) keeps an apostrophe in a name or address
    ''' when it edits a customer, edits a customer's car, or adds a customer.
    ''' </summary>
    <Fact>
    Public Sub ACustomerEditKeepsAnApostropheInTheName()
        ' In KH mode the form edits customer K1301 only. The name with an apostrophe must be saved
        ' exactly as typed.
        Dim frm As Form = CustomerCarForm("KH")
        C(frm, "txtKhmc").Text = "O'Brien"
        Answered(DialogResult.OK, Sub() Press(frm, "btnOk_Click"))
        Assert.Equal("O'Brien", Scalar("select fkhmc from tb_kh where fkhh='K1301'"))
    End Sub

    <Fact>
    Public Sub ACustomerCarEditKeepsAnApostropheInTheNameAndAddress()
        ' In CL mode one save writes the name and address to tb_kh and the name to the car in
        ' tb_cl. The join checks all three values.
        Dim frm As Form = CustomerCarForm("CL")
        C(frm, "txtKhmc").Text = "O'Brien"
        C(frm, "txtDz").Text = "O'Connell路1号"
        Answered(DialogResult.OK, Sub() Press(frm, "btnOk_Click"))
        Assert.Equal("O'Brien|O'Connell路1号|O'Brien", Scalar("select k.fkhmc+'|'+k.fdz+'|'+c.fkhmc from tb_kh k join tb_cl c on c.fkhh=k.fkhh where c.fpzh='苏A13001'"))
    End Sub

    <Fact>
    Public Sub ACarWithoutAVinIsSavedBesideAnotherCarWithoutAVin()
        ' Blanking 苏A13002's VIN first means a second car without a VIN already exists. Saving
        ' 苏A13001 with a blank VIN must then raise no message about 底盘号.
        subExcuteSQL("update tb_cl set fdph='' where fpzh='苏A13002'")
        Dim frm As Form = CustomerCarForm("CL")
        C(frm, "txtVin").Text = ""
        Assert.DoesNotContain("底盘号", Answered(DialogResult.OK, Sub() Press(frm, "btnOk_Click")))
        Assert.Equal("", Scalar("select fdph from tb_cl where fpzh='苏A13001'"))
    End Sub

    <Fact>
    Public Sub ANewCustomerKeepsAnApostropheInTheName()
        ' In NK mode the form shows a customer number before saving. The test reads it first and
        ' uses it to find the new tb_kh row.
        Dim frm As Form = CustomerCarForm("NK")
        Dim khh As String = C(frm, "txtKhh").Text
        C(frm, "txtKhmc").Text = "O'Brien"
        C(frm, "cmbProvince").Text = "江苏"
        C(frm, "cmbArea").Text = "南京"
        C(frm, "txtYb").Text = "210000"
        C(frm, "txtDz").Text = "中山路2号"
        Answered(DialogResult.OK, Sub() Press(frm, "btnOk_Click"))
        Assert.Equal("O'Brien", Scalar("select fkhmc from tb_kh where fkhh='" & khh & "'"))
    End Sub

    ''' <summary>The customer and car form in the given mode, on customer K1301 and car 苏A13001.</summary>
    Private Function CustomerCarForm(ByVal type As String) As Form
        ' Both DataTables are read from the database at the moment of the call. The type string
        ' picks the mode; these tests use KH, CL and NK.
        Return Opened(New frmCustomerCarManage_Edit(type, GetDataset("select * from tb_kh where fkhh='K1301'").Tables(0), GetDataset("select * from tb_cl where fpzh='苏A13001'").Tables(0)))
    End Function

    <Fact>
    Public Sub CardSelectionListsTheValidCardsOfAPlate()
        Dim frm As Form = Opened(New frmSelCard)
        Dim grid As DataGridView = C(frm, "dgv_CL")
        ' The opening list holds at least the two seeded cards. Querying plate 苏A13002 narrows it
        ' to one row.
        Assert.True(grid.Rows.Count >= 2)
        C(frm, "txtPzh").Text = "苏A13002"
        Press(frm, "btn_query_Click")
        Assert.Equal(1, grid.Rows.Count)
        grid.Rows(0).Selected = True
        ' After OK, strCardNo must hold the card number of the selected row.
        Press(frm, "BtnOk_Click")
        Assert.Equal("13000000002", C(frm, "strCardNo"))
    End Sub

End Class
