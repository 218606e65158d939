Imports System.IO
Imports System.Reflection
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports MC

''' <summary>
''' Issue 13's card and member jobs through the forms' own code, on database mc_j13t through the
''' SQL Server stand-in, with the made-up station data of tests/data/issue13.sql (station 10001,
''' cards 13000000001 on 苏A13001 and 13000000002 on 苏A13002, clerk 张三, no prefix, typed cards).
''' </summary>
Public Class Jobs13

    ''' <summary>What the message boxes of the last Answering said, in order.</summary>
    Private ReadOnly boxes As New List(Of String)

    Public Sub New()
        OpenConnect("Persist Security Info=False;User ID=sa;Password=Club2026;Initial Catalog=mc_j13t;Server=127.0.0.1;Connection timeout=30")
        RunScript("004_MC/db/SVW.sql")
        If GetScalar("select count(*) from sysobjects where name='tb_card_member'") = 0 Then funAlterDB()
        RunScript("004_MC/tests/data/issue13.sql")
        gPara.gstrSSTCODE = "10001"
        gPara.gstrUserName = "张三"
        PIcStart = ""
        PIcLen = 11
        PIcType = "C"
        Pstr_Icream = "F"
        PStr_qspzhqz = ""
    End Sub

    Private Shared Sub RunScript(ByVal file As String)
        Dim dir As String = AppDomain.CurrentDomain.BaseDirectory
        While Not IO.File.Exists(Path.Combine(dir, file))
            dir = Path.GetDirectoryName(dir)
        End While
        For Each batch As String In Regex.Split(IO.File.ReadAllText(Path.Combine(dir, file)), "^\s*GO\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase)
            If batch.Trim <> "" Then subExcuteSQL(batch)
        Next
    End Sub

    ''' <summary>Calls a (private) handler of the form with no sender and empty arguments.</summary>
    Private Shared Sub Handler(ByVal frm As Object, ByVal name As String)
        Dim m As MethodInfo = frm.GetType.GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
        Dim e As Object = If(m.GetParameters.Length > 1 AndAlso m.GetParameters(1).ParameterType Is GetType(System.ComponentModel.CancelEventArgs), New System.ComponentModel.CancelEventArgs, EventArgs.Empty)
        m.Invoke(frm, If(m.GetParameters.Length = 0, Nothing, New Object() {Nothing, e}))
    End Sub

    ''' <summary>A control or field of the form by name.</summary>
    Private Shared Function Ctl(ByVal frm As Object, ByVal name As String) As Object
        Dim p As PropertyInfo = frm.GetType.GetProperty(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
        If p IsNot Nothing Then Return p.GetValue(frm, Nothing)
        Return frm.GetType.GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(frm)
    End Function

    ''' <summary>The windows of a control and all inside it (a date picker shows its text only once it has one).</summary>
    Private Shared Sub Made(ByVal c As Control)
        c.Handle.ToString()
        For Each child As Control In c.Controls
            Made(child)
        Next
    End Sub

    ''' <summary>A form made and loaded the way the menu opens it.</summary>
    Private Shared Function Opened(ByVal frm As Form) As Form
        Made(frm)
        Handler(frm, frm.GetType.Name & "_Load")
        Return frm
    End Function

    ''' <summary>Runs the action, giving every message box and dialog it opens the answer; keeps what the boxes said.</summary>
    Private Function Answering(ByVal answer As DialogResult, ByVal action As Action) As List(Of String)
        boxes.Clear()
        Dim tmr As New Timer With {.Interval = 200}
        AddHandler tmr.Tick, Sub()
                                 For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray
                                     If f.Modal AndAlso f.DialogResult = DialogResult.None Then
                                         Dim text As String = f.Text
                                         For Each fi As FieldInfo In f.GetType.GetFields(BindingFlags.Instance Or BindingFlags.NonPublic)
                                             If fi.FieldType Is GetType(String) Then text &= "|" & CStr(fi.GetValue(f))
                                         Next
                                         boxes.Add(text)
                                         f.DialogResult = answer
                                     End If
                                 Next
                             End Sub
        tmr.Start()
        Try
            action()
        Finally
            tmr.Dispose()
        End Try
        Return boxes
    End Function

    Private Function Said(ByVal words As String) As Boolean
        Return boxes.Exists(Function(s) s.Contains(words))
    End Function

    Private Shared Function Scalar(ByVal sql As String) As String
        Return Convert.ToString(GetScalar(sql)).Trim
    End Function

    <Fact>
    Public Sub IssueACardFillsTheCarAndStopsAtTheUnregisteredCardRange()
        Dim frm As Form = Opened(New FrmIcOperateFK)
        Ctl(frm, "TxtFkPzh").Text = "苏A13001"
        Handler(frm, "TxtfkPzh_Validated")
        Assert.Equal("张一", Ctl(frm, "TxtFkKhmc").Text)
        Ctl(frm, "TxtFkIckh").Text = "13000000005"
        Ctl(frm, "CmbFkClass").SelectedIndex = 0
        Ctl(frm, "CmbFkhj").Text = "前台"
        Ctl(frm, "CmbFkFree").Text = "是"
        Answering(DialogResult.OK, Sub() Handler(frm, "BtnFK_Click"))
        Assert.True(Said("【苏A13001】已经发过卡,对应的卡号：【13000000001】"), String.Join(vbLf, boxes))

        Ctl(frm, "TxtFkPzh").ReadOnly = False
        Ctl(frm, "TxtFkPzh").Text = "苏A13003"
        Handler(frm, "TxtfkPzh_Validated")
        Assert.Equal("王三", Ctl(frm, "TxtFkKhmc").Text)
        Assert.Equal("私家车", Ctl(frm, "cmbClxz").Text)
        Answering(DialogResult.OK, Sub() Handler(frm, "BtnFK_Click"))
        Assert.True(Said("IC卡号 [13000000005] 还没有在系统中注册!"), String.Join(vbLf, boxes))
        Assert.Equal("0", Scalar("select count(*) from tb_card_member where fpzh='苏A13003'"))
    End Sub

    <Fact>
    Public Sub ACardReportedLostIsRefusedUntilUnlocked()
        Dim gs As Form = Opened(New FrmIcOperateGS)
        Ctl(gs, "TxtGspzh").Text = "苏A13001"
        Handler(gs, "TxtGspzh_Validating")
        Assert.Equal("13000000001", Ctl(gs, "TxtGsickh").Text)
        Ctl(gs, "TxtLostReason").Text = "钱包丢失"
        Answering(DialogResult.Yes, Sub() Handler(gs, "BtnLost_Click"))
        Assert.True(Said("挂失成功!"), String.Join(vbLf, boxes))
        Assert.Equal("挂失", Scalar("select fstate from tb_card_member where fmcardno='13000000001'"))
        Assert.Equal("钱包丢失|1|120", Scalar("select freason+'|'+cast(fclsno as varchar)+'|'+cast(cast(fpoint as int) as varchar) from tb_card_operate where fmcardno='13000000001' and fopertype='挂失'"))

        Dim again As Form = Opened(New FrmIcOperateGS)
        Ctl(again, "TxtGsickh").Text = "13000000001"
        Answering(DialogResult.OK, Sub() Handler(again, "TxtGsickh_Validating"))
        Assert.True(Said("该卡是:13000000001[挂失]状态!"), String.Join(vbLf, boxes))

        Dim jg As Form = Opened(New FrmIcOperateJG)
        Ctl(jg, "TxtJgIckh").Text = "13000000001"
        Answering(DialogResult.OK, Sub() Handler(jg, "TxtJgIckh_Validating"))
        Assert.Equal("苏A13001", Ctl(jg, "TxtJgPzh").Text)
        Ctl(jg, "TxtJgRemark").Text = "卡已找回"
        Ctl(jg, "CmbJgSxf").Text = "是"
        Ctl(jg, "TxtJgSxf").Text = "0"
        Answering(DialogResult.OK, Sub() Handler(jg, "BtnJg_Click"))
        Assert.True(Said("收费金额要大于0!"), String.Join(vbLf, boxes))
        Ctl(jg, "TxtJgSxf").Text = "20"
        Answering(DialogResult.Yes, Sub() Handler(jg, "BtnJg_Click"))
        Assert.True(Said("解挂成功!"), String.Join(vbLf, boxes))
        Assert.Equal("正常", Scalar("select fstate from tb_card_member where fmcardno='13000000001'"))
        Assert.Equal("20.00", Scalar("select fsxf from tb_card_operate where fmcardno='13000000001' and fopertype='解挂'"))
    End Sub

    <Fact>
    Public Sub InitialisingACardRemovesTheMemberAndItsRecords()
        Dim frm As Form = Opened(New frmIcCsh)
        Ctl(frm, "TxtIckh").Text = "1300"
        Answering(DialogResult.OK, Sub() Handler(frm, "TxtIckh_Validating"))
        Assert.True(Said("会员卡号长度必须为11!"), String.Join(vbLf, boxes))

        Ctl(frm, "TxtIckh").Text = "13000000001"
        Handler(frm, "TxtIckh_Validating")
        Assert.Equal("张一", Ctl(frm, "txtKhmc").Text)
        Answering(DialogResult.Yes, Sub() Handler(frm, "BtnCsh_Click"))
        Assert.True(Said("会员卡初始化成功!"), String.Join(vbLf, boxes))
        Assert.Equal("0", Scalar("select count(*) from tb_card_member where fmcardno='13000000001'"))
        Assert.Equal("-1", Scalar("select fhyjb from tb_cl where fpzh='苏A13001'"))
    End Sub

    <Fact>
    Public Sub ACardHoldingCashIsNotInitialisedWithoutItsPassword()
        Dim frm As Form = Opened(New frmIcCsh)
        Ctl(frm, "TxtIckh").Text = "13000000002"
        Handler(frm, "TxtIckh_Validating")
        Answering(DialogResult.Yes, Sub() Handler(frm, "BtnCsh_Click"))
        Assert.True(Said("该IC卡中有现金储值,金额为【100】元,是否继续?"), String.Join(vbLf, boxes))
        Assert.True(Said("该IC卡中有现金储值,储值消费密码未输入!"), String.Join(vbLf, boxes))
        Assert.Equal("1", Scalar("select count(*) from tb_card_member where fmcardno='13000000002'"))
    End Sub

    <Fact>
    Public Sub MemberDetailShowsTheCardAndItsCarsTakeAFurtherCar()
        subExcuteSQL("update tb_card_member set fstate='挂失' where fmcardno='13000000001'")
        Answering(DialogResult.OK, Sub() Opened(New FrmIcDetail("13000000001", "LOOK")))
        Assert.True(Said("该卡13000000001是:[挂失]状态,请查看！"), String.Join(vbLf, boxes))

        Dim frm As Form = Opened(New FrmIcDetail("13000000002", "LOOK"))
        Assert.Equal("李二|金卡|苏A13002|800.00", String.Join("|", Ctl(frm, "TxtKhmc").Text, Ctl(frm, "TxtClass").Text, Ctl(frm, "TxtPzh").Text, Ctl(frm, "txtTotalJf").Text))

        Dim cars As Form = Opened(New frmIcMember_Car("13000000002"))
        Ctl(cars, "txtDph").Text = "LSV1300000000"
        Answering(DialogResult.OK, Sub() Handler(cars, "BtnOk_Click"))
        Assert.True(Said("底盘号长度必须是17位!"), String.Join(vbLf, boxes))
        Ctl(cars, "txtDph").Text = "LSV13000000000022"
        Ctl(cars, "txtpzh").Text = "苏A13022"
        Ctl(cars, "cmbCllx").Text = "途观"
        Ctl(cars, "txtlxr").Text = "李二"
        Ctl(cars, "txtMobile").Text = "13900001322"
        Answering(DialogResult.Yes, Sub() Handler(cars, "BtnOk_Click"))
        Assert.Equal("苏A13022|张三", Scalar("select fpzh+'|'+fjlr from tb_card_car where fmcardno='13000000002'"))
        Assert.Equal(1, CType(Ctl(cars, "dgvCl"), DataGridView).Rows.Count)
    End Sub

    <Fact>
    Public Sub ANewCustomerCarIsSavedWithItsCustomer()
        Dim frm As Form = Opened(New FrmInsureNewKH_Jl("苏A13009", "", ""))
        Ctl(frm, "cmb_clxz").Text = "私家车"
        Ctl(frm, "txtKHMC").Text = "钱九"
        Answering(DialogResult.OK, Sub() Handler(frm, "cmdDone_Click"))
        Assert.True(Said("底盘号不能为空!"), String.Join(vbLf, boxes))
        Ctl(frm, "txtVIN").Text = "LSV13000000000009"
        Ctl(frm, "dtpGcrq").Value = New Date(2024, 3, 9)
        Ctl(frm, "txtSJHM").Text = "13900001309"
        Answering(DialogResult.OK, Sub() Handler(frm, "cmdDone_Click"))
        Dim khh As String = Ctl(frm, "txtKhh").Text
        Assert.Equal("钱九|LSV13000000000009|" & khh & "|2024-03-09", Scalar("select fkhmc+'|'+fdph+'|'+fkhh+'|'+convert(char(10),flzrq,120) from tb_cl where fpzh='苏A13009'"))
        Assert.Equal("钱九", Scalar("select fkhmc from tb_kh where fkhh='" & khh & "'"))
    End Sub

    <Fact>
    Public Sub APlateChangeMovesTheCarAndTheCardToTheNewPlate()
        Dim frm As Form = Opened(New frmPzhChange)
        Ctl(frm, "TxtOldPzh").Text = "苏A13002"
        Ctl(frm, "TxtNewPzh").Text = "苏A13001"
        Answering(DialogResult.Yes, Sub() Handler(frm, "BtnOk_Click"))
        Assert.True(Said("系统存在该牌照号车辆的车辆信息，不更新此牌照!"), String.Join(vbLf, boxes))
        Ctl(frm, "TxtNewPzh").Text = "苏B13002"
        Answering(DialogResult.Yes, Sub() Handler(frm, "BtnOk_Click"))
        Assert.True(Said("会员牌照号更改成功!"), String.Join(vbLf, boxes))
        Assert.Equal("苏B13002|苏B13002", Scalar("select a.fpzh+'|'+b.fpzh from tb_card_member a join tb_cl b on a.fdph=b.fdph where a.fmcardno='13000000002'"))
    End Sub

    <Fact>
    Public Sub AClassChangeLowersTheChosenMember()
        Dim frm As Form = Opened(New FrmIcClassChangeNew)
        Ctl(frm, "TxtJjpzh").Text = "苏A13002"
        Handler(frm, "BtnQueryJj_Click")
        Dim row As DataGridViewRow = CType(Ctl(frm, "DgvDown"), DataGridView).Rows(0)
        Assert.Equal("13000000002|金卡", row.Cells("ColJjIckh").Value.ToString.Trim & "|" & row.Cells("ColJjClsno").Value.ToString.Trim)

        Dim down As Form = Opened(New FrmIcDownNew(PIcStart & row.Cells("ColJjIckh").Value.ToString.Trim, "", row.Cells("ColJjClsno").Value.ToString.Trim))
        Ctl(down, "TxtReason").Text = "消费不足"
        Answering(DialogResult.OK, Sub() Handler(down, "BtnOK_Click"))
        Assert.True(Said("会员降级成功!"), String.Join(vbLf, boxes))
        Assert.Equal("1", Scalar("select fclsno from tb_card_member where fmcardno='13000000002'"))
        Assert.Equal("消费不足", Scalar("select freason from tb_card_operate where fmcardno='13000000002' and fopertype='降级'"))
    End Sub

    <Fact>
    Public Sub AReferralIsRegisteredWithTheReferrersCar()
        Dim frm As Form = Opened(New frmIcRecm_Opertion)
        Handler(frm, "cmdnew_Click")
        Ctl(frm, "CmbYwType").Text = "保险续保"
        Ctl(frm, "txtConcId").Text = "BX-1301"
        Ctl(frm, "TxtDealMoney").Text = "3000"
        Answering(DialogResult.OK, Sub() Handler(frm, "cmdSave_Click"))
        Assert.True(Said("介绍人为空不能为空!"), String.Join(vbLf, boxes))
        Ctl(frm, "txtRecmPzh").Text = "苏A13001"
        Handler(frm, "txtRecmPzh_Validated")
        Assert.Equal("张一", Ctl(frm, "txtRecmPerson").Text)
        Answering(DialogResult.Yes, Sub() Handler(frm, "cmdSave_Click"))
        Assert.True(Said("业务介绍登记成功!"), String.Join(vbLf, boxes))
        Assert.Equal("保险续保|张一|BX-1301|3000", Scalar("select foperationtype+'|'+frecmperson+'|'+fconcid+'|'+cast(cast(fdealmoney as int) as varchar) from tb_card_recm_operation where fcmpno='10001' and frecmpzh='苏A13001'"))
    End Sub

    <Fact>
    Public Sub CardSelectionListsTheValidCardsOfAPlate()
        Dim frm As Form = Opened(New frmSelCard)
        Dim grid As DataGridView = Ctl(frm, "dgv_CL")
        Assert.True(grid.Rows.Count >= 2)
        Ctl(frm, "txtPzh").Text = "苏A13002"
        Handler(frm, "btn_query_Click")
        Assert.Equal(1, grid.Rows.Count)
        grid.Rows(0).Selected = True
        Handler(frm, "BtnOk_Click")
        Assert.Equal("13000000002", Ctl(frm, "strCardNo"))
    End Sub

End Class
