Imports System.IO
Imports System.Windows.Forms
Imports MC

''' <summary>
''' The query, analysis, parameter and message screens through their own code, on database
''' mc_queryjobs through the SQL Server stand-in, with the made-up data of tests/data/query_message_screen_jobs.sql
''' (station 10001, cards 16000000001 of 周一 and 16000000002 of 吴二, clerk 张三, typed cards).
''' </summary>
Public Class QueryAndMessageScreenJobs

    ''' <summary>
    ''' xUnit builds a new instance of the class for every Fact, so this constructor runs before
    ''' each test. Every test therefore gets a fresh SetUp on mc_queryjobs with the named script,
    ''' and starts with 张三 as gPara.gstrUserName. gPara is shared global state: any test that
    ''' changes gPara.gstrUserID must set it itself rather than rely on an earlier test.
    ''' </summary>
    Public Sub New()
        SetUp("mc_queryjobs", "query_message_screen_jobs.sql")
        gPara.gstrUserName = "张三"
    End Sub

    ''' <summary>
    ''' Reads one column of a grid as a single "|"-joined string. The row kept for new entries is
    ''' skipped. Each cell is trimmed. Convert.ToString turns an empty or null cell into "", so a
    ''' grid whose first row has no date and whose second has 2026-12-31 reads as "|2026-12-31". An
    ''' empty grid reads as "".
    ''' </summary>
    Private Shared Function Column(ByVal grid As DataGridView, ByVal col As String) As String
        Return String.Join("|", grid.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) Convert.ToString(r.Cells(col).Value).Trim).ToArray)
    End Function

    <Fact>
    Public Sub OperationLogListsTheChosenTypesOfACard()
        ' Three typed rows come back before any filter is set: two 发卡 and one 挂失. After that, the
        ' card number and the 挂失 type chosen through BtnXz narrow the list to the one 挂失 row of
        ' card 16000000001.
        Dim frm As FrmIcOperHistory = Opened(New FrmIcOperHistory)
        Press(frm, "btnCheck_Click")
        Assert.Equal("发卡|发卡|挂失", Column(C(frm, "dgv"), "ColYwlx"))
        ' Cancel is pressed before the card number is typed, so the second query starts from the
        ' cleared criteria rather than the first query's.
        Press(frm, "btnCancel_Click")
        C(frm, "TxtHykh").Text = "00000001"
        Answered(DialogResult.OK, Sub() Press(frm, "BtnXz_Click"), "挂失")
        Assert.Equal("挂失", C(frm, "TxtYwlx").Text)
        Press(frm, "btnCheck_Click")
        Assert.Equal("16000000001|钱包丢失|张三", Column(C(frm, "dgv"), "ColHykh") & "|" & Column(C(frm, "dgv"), "ColFsyy") & "|" & Column(C(frm, "dgv"), "ColCzy"))
        Assert.Equal("共有 1 条记录", C(frm, "Lblsl").Text)
        ' Deleting the target file first means the later read can only find the 挂失 row if this
        ' export wrote it. The expected data is tab-separated text in gb2312, not a real workbook.
        saveAs = Path.Combine(Path.GetTempPath, "operation-log.xls")
        File.Delete(saveAs)
        Assert.Contains("导出完成!", Answered(DialogResult.OK, Sub() Press(frm, "btnPrint_Click")))
        Assert.Contains(vbTab & "挂失" & vbTab, File.ReadAllText(saveAs, Text.Encoding.GetEncoding("gb2312")))
    End Sub

    <Fact>
    Public Sub ReferralReportCountsEachReferrersBusiness()
        Dim frm As New FrmIcRecm_OperationCheck
        Opened(frm)
        ' The plate 苏A16001 limits the detail grid to the two referral bills JS1601 and JS1602.
        ' The summary grid then holds one count per business type.
        C(frm, "txtpzh").Text = "苏A16001"
        Press(frm, "btnCheck_Click")
        Assert.Equal("JS1601|JS1602", Column(C(frm, "dgvdj"), "coloperationid"))
        ' The summary rows are sorted as "type:count" strings before comparison, so the test does
        ' not depend on the order the screen lists the types in.
        Assert.Equal("保险续保:1|新车销售:1", String.Join("|", CType(C(frm, "dgvhz"), DataGridView).Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) Convert.ToString(r.Cells("coloperationtypehj").Value).Trim & ":" & Convert.ToString(r.Cells("colcount").Value)).OrderBy(Function(s) s).ToArray))
        Dim grid As DataGridView = C(frm, "dgvdj")
        ' The current cell is set to the remark column of row 0 before the double-click. The event
        ' arguments name that same column and row, so whether the screen reads the event or the
        ' grid's current cell, the remark 介绍同事买车 is what gets shown.
        grid.CurrentCell = grid.Rows(0).Cells("colbzsm")
        Assert.Contains("|介绍同事买车", Answered(DialogResult.OK, Sub() Press(frm, "dgvdj_CellDoubleClick", New DataGridViewCellEventArgs(grid.Columns("colbzsm").Index, 0))))
    End Sub

    <Fact>
    Public Sub PackageListShowsTheCardsItemsAndBalances()
        ' The package list opens for card 16000000001. Its two items come back in the order 洗车券,
        ' 保养工时, and only the second has a final use date. The card's point total reads 300.
        Dim frm As frmIcTcls = Opened(New frmIcTcls("16000000001"))
        Assert.Equal("洗车券|保养工时", Column(C(frm, "DgvTcxs"), "Colxmmc"))
        Assert.Equal("|2026-12-31", Column(C(frm, "DgvTcxs"), "Colxfjzrq"))
        Assert.Equal("300", C(frm, "txtTotalJf").Text)
    End Sub

    <Fact>
    Public Sub ADiscountRuleIsSavedForTheTickedClassesAndRepairTypes()
        Dim frm As frmIcDiscount = Opened(New frmIcDiscount)
        ' The two answers "1" and "2" given to the class picker come back as "1|2" in TxtSyjb. The
        ' repair type picker is answered with 保养 in the same way.
        Press(frm, "btnAdd_Click")
        Answered(DialogResult.OK, Sub() Press(frm, "btnJb_Click"), "1", "2")
        Assert.Equal("1|2", C(frm, "TxtSyjb").Text)
        Answered(DialogResult.OK, Sub() Press(frm, "BtnXl_Click"), "保养")
        Assert.Equal("保养", C(frm, "TxtXllx").Text)
        ' Saving with no rate typed is refused with a prompt, so nothing is written before TxtGs
        ' and TxtWx are filled.
        Assert.Contains("请输入一个优惠率!", Answered(DialogResult.OK, Sub() Press(frm, "BtnOk_Click")))
        C(frm, "TxtGs").Text = "15"
        C(frm, "TxtWx").Text = "10"
        Answered(DialogResult.OK, Sub() Press(frm, "BtnOk_Click"))
        ' The typed percentages are stored as fractions: 15 becomes 0.15 and 10 becomes 0.10. The
        ' age range, which the test never types, is expected to be stored as 0 to 120.
        Assert.Equal("1|2|保养|0.15|0.10|0|120", Scalar("select fclsno+'|'+fxllx+'|'+cast(cast(fgsdisc as decimal(9,2)) as varchar)+'|'+cast(cast(fwxcldisc as decimal(9,2)) as varchar)+'|'+cast(fageb as varchar)+'|'+cast(fagee as varchar) from tb_card_discountrule where fcmpno='10001'"))
        ' The grid shows the labour rate back as a percentage with two decimals, so the stored
        ' 0.15 reads as 15.00.
        Assert.Equal("15.00", Column(C(frm, "Dgv"), "ColGs"))
    End Sub

    <Fact>
    Public Sub SystemSettingsAreSavedToTheStationParameters()
        Dim frm As frmParaSet = Opened(New frmParaSet)
        ' The seed data holds 累计积分升级 as F, so the T read later can only come from this save.
        Assert.Equal("F", Scalar("select fcsvalue from tb_ywcs where fcsmc='累计积分升级'"))
        C(frm, "chkIcream").Checked = True
        ' Ticking the repair-system link while leaving its type empty must stop the save with a
        ' prompt. The box is unticked again before the real save.
        C(frm, "cmbIcream").Text = ""
        Assert.Contains("请选择对接的维修系统类型", Answered(DialogResult.OK, Sub() Press(frm, "cmdDone_Click")))
        C(frm, "chkIcream").Checked = False
        C(frm, "chkLjjf").Checked = True
        C(frm, "numFkyxq").Value = 3
        Assert.Contains("提醒权限保存成功！", Answered(DialogResult.OK, Sub() Press(frm, "cmdDone_Click")))
        ' Both parameters are read in one row by joining tb_ywcs to itself: the ticked 累计积分升级
        ' becomes T, and the spinner's 3 becomes 默认发卡有效期.
        Assert.Equal("T|3", Scalar("select a.fcsvalue+'|'+b.fcsvalue from tb_ywcs a, tb_ywcs b where a.fcsmc='累计积分升级' and b.fcsmc='默认发卡有效期'"))
        ' Besides the stored row, the in-memory PInt_ValidYear must already hold 3 after the save,
        ' without anything being reloaded.
        Assert.Equal(3, PInt_ValidYear)
    End Sub

    <Fact>
    Public Sub AnOperatorIsAddedGivenAPasswordAndARight()
        Dim frm As frmParaSecure = Opened(New frmParaSecure)
        ' The same typing step answers the dialog that BtnUser opens, each time it opens. The
        ' first run adds worker number 1601. The second run types the same number and must be
        ' refused with "对应工号已存在!".
        Dim typed As Action(Of Form) = Sub(f)
                                           C(f, "txtgh").Text = "1601"
                                           C(f, "txtXm").Text = "王六"
                                           Press(f, "cmdOk_Click")
                                       End Sub
        Answered(DialogResult.OK, Sub() Press(frm, "BtnUser_Click"), typed)
        Assert.Contains("对应工号已存在!", Answered(DialogResult.OK, Sub() Press(frm, "BtnUser_Click"), typed))
        ' The query groups all of user 1601's rights and takes the largest flag. 'Y' sorts after
        ' 'N', so "N" proves that every right of a newly added user starts unset.
        Assert.Equal("王六|N", Scalar("select a.fname+'|'+max(b.fright) from sys_user a join sys_right b on a.fuserid=b.fuserid where a.fuserid='1601' group by a.fname"))
        Answered(DialogResult.OK, Sub() Press(frm, "cmdAdd_Click"), Sub(f)
                                                                     Dim staff As DataGridView = C(f, "grdUser")
                                                                     ' In the staff picker opened by cmdAdd, the row
                                                                     ' whose colgh is Z16 is made current and confirmed.
                                                                     ' That staff member is then expected in sys_user
                                                                     ' under the name 王顾问.
                                                                     staff.CurrentCell = staff.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("colgh").Value.ToString.Trim = "Z16").Cells(0)
                                                                     Press(f, "cmdOk_Click")
                                                                 End Sub)
        Assert.Equal("王顾问", Scalar("select fname from sys_user where fuserid='Z16'"))

        Dim grid As DataGridView = C(frm, "grdUser")
        grid.CurrentCell = grid.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("colgh").Value.ToString.Trim = "1601").Cells("colxm")
        ' The double-click arguments carry column 1, the current row and two left clicks. This is
        ' how the screen is told which operator to edit before the password boxes are filled.
        Press(frm, "grdUser_CellMouseDoubleClick", New DataGridViewCellMouseEventArgs(1, grid.CurrentRow.Index, 0, 0, New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0)))
        C(frm, "txtPass").Text = "ab16"
        C(frm, "txtOkPass").Text = "ab16"
        Dim node As TreeNode = CType(C(frm, "tvwSecure"), TreeView).Nodes(0)
        ' A right click on the first node of the rights tree grants that right. The node's Name is
        ' used below as the right code to look up.
        Press(frm, "tvwSecure_NodeMouseClick", New TreeNodeMouseClickEventArgs(node, MouseButtons.Right, 1, 0, 0))
        Press(frm, "cmdOk_Click")
        ' The typed password ab16 is expected to be stored upper-cased as AB16, and the right of
        ' the clicked node is stored as Y.
        Assert.Equal("AB16|Y", Scalar("select a.fpwd+'|'+b.fright from sys_user a join sys_right b on a.fuserid=b.fuserid where a.fuserid='1601' and b.frightcode='" & node.Name & "'"))
    End Sub

    ''' <summary>The period column and the total of each row of the summary grid.</summary>
    Private Shared Function Periods(ByVal frm As Form) As String
        ' Gives "period:total" for every non-new row of the summary grid. CDbl turns a stored
        ' 500.00 into 500, so the strings read like "202605:500". The grid's 合计 row passes through
        ' in the same form.
        Return String.Join("|", CType(C(frm, "dgvztc"), DataGridView).Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) r.Cells("Colfxzq").Value.ToString & ":" & CDbl(r.Cells("Coltc").Value)).ToArray)
    End Function

    <Fact>
    Public Sub ServiceValueAnalysisSumsTheMembersSettledOrdersByMonthAndClass()
        ' gPara.gstrUserID is global and the constructor does not reset it, so it is set here
        ' before the analysis screen opens.
        gPara.gstrUserID = "1601"
        Dim frm As frmIcMemberHygxFX = Opened(New frmIcMemberHygxFX)
        Press(frm, "btnCheck_Click")
        ' Two settled orders, 500 in 2026-05 and 800 in 2026-06, give the periods 202605:500 and
        ' 202606:800. The total row is 500 + 800 = 1300. The pie splits the same two orders by
        ' card class.
        Assert.Equal("202605:500|202606:800|合计:1300", Periods(frm))
        Dim pie As ZedGraph.GraphPane = CType(C(frm, "ZGC_HyjbGCT"), ZedGraph.ZedGraphControl).GraphPane
        Assert.Equal("普通卡:500|金卡:800", String.Join("|", pie.CurveList.Cast(Of ZedGraph.PieItem).Select(Function(p) p.Label.Text & ":" & p.Value).ToArray))
        Assert.Equal("JS16051|JS16061", Column(C(frm, "dgvdj"), "colJsdjh"))
        ' Moving the start date to 2026-07-01 leaves both June and May orders outside the range.
        ' The query must then report "没有发现记录!", and the trend chart is expected to keep an empty
        ' X-axis title.
        C(frm, "dptrkrqB").Value = New Date(2026, 7, 1)
        Assert.Contains("没有发现记录!", Answered(DialogResult.OK, Sub() Press(frm, "btnCheck_Click")))
        Assert.Equal("", CType(C(frm, "ZGCQST"), ZedGraph.ZedGraphControl).GraphPane.XAxis.Title.Text)
    End Sub

    <Fact>
    Public Sub ReferralAnalysisCountsTheReferralsByMonthAndType()
        gPara.gstrUserID = "1601"
        Dim frm As frmIcMemberYwjsFX = Opened(New frmIcMemberYwjsFX)
        Press(frm, "btnCheck_Click")
        ' Three referrals are counted: two in 2026-05 and one in 2026-06, so the total is 3. The
        ' pie labels are sorted before comparison because their order is not fixed.
        Assert.Equal("202605:2|202606:1|合计:3", Periods(frm))
        Dim pie As ZedGraph.GraphPane = CType(C(frm, "ZGC_HyjbGCT"), ZedGraph.ZedGraphControl).GraphPane
        Assert.Equal("保险续保:1|新车销售:2", String.Join("|", pie.CurveList.Cast(Of ZedGraph.PieItem).Select(Function(p) p.Label.Text & ":" & p.Value).OrderBy(Function(s) s).ToArray))
    End Sub

    <Fact>
    Public Sub AnSmsAccountIsKeptWithItsPasswordEncrypted()
        Dim frm As frmParaDxzh = Opened(New frmParaDxzh)
        ' txtBzsm and txtPwd are compared as the two password entries. pw16 against pw61 must be
        ' refused, and nothing is saved until both read pw16.
        Press(frm, "cmdAddNew_Click")
        C(frm, "txtPara").Text = "sms1601"
        C(frm, "txtBzsm").Text = "pw16"
        C(frm, "txtPwd").Text = "pw61"
        Assert.Contains("两次密码不一致!", Answered(DialogResult.OK, Sub() Press(frm, "cmdDone_Click")))
        C(frm, "txtPwd").Text = "pw16"
        Answered(DialogResult.OK, Sub() Press(frm, "cmdDone_Click"))
        ' The first account gets order 01, and its remark holds the DESEncrypt form of pw16 rather
        ' than the plain text. The expected value comes from the same DBUtility.DESEncrypt.Encrypt
        ' call.
        Assert.Equal("01|" & DBUtility.DESEncrypt.Encrypt("pw16"), Scalar("select forder+'|'+fremark from tb_card_para where fcmpno='10001' and fparatype='短信' and fparaname='sms1601'"))
        Assert.Equal("sms1601", Column(C(frm, "DataGridView1"), "colPara"))
        ' LoadDxzh is run on a fresh frmInit to prove that the stored account reads back. It must
        ' leave the decrypted pw16 in SendMessage.SendMessage.password.
        Press(New frmInit, "LoadDxzh")
        Assert.Equal("pw16", SendMessage.SendMessage.password)
    End Sub

    <Fact>
    Public Sub ATemplateTakesAFieldAndTheNewDefaultReplacesTheOld()
        gPara.gstrUserName = "张三"
        Dim frm As frmParaDxmb = Opened(New frmParaDxmb)
        C(frm, "cboType").SelectedItem = "生日祝福"
        C(frm, "txtSubject").Text = "生日"
        C(frm, "txtContent").Text = "祝"
        ' Picking the first field in cboKbzd adds its placeholder [khmc] after the typed 祝, so the
        ' content becomes "祝[khmc]".
        C(frm, "cboKbzd").SelectedIndex = 0
        Assert.Equal("祝[khmc]", C(frm, "txtContent").Text)
        C(frm, "cbStatus").Checked = True
        ' This first template is saved with cbStatus ticked. The later assert finds it with status
        ' F, because the second ticked template, saved after it, takes the default over.
        Assert.Contains("保存成功!", Answered(DialogResult.OK, Sub() Press(frm, "btnAdd_Click")))
        C(frm, "txtSubject").Text = ""
        ' An empty subject is refused before any row is written, so only two 生日祝福 templates exist
        ' at the end.
        Assert.Contains("短信主题不能为空!", Answered(DialogResult.OK, Sub() Press(frm, "btnAdd_Click")))
        C(frm, "txtSubject").Text = "生日二"
        C(frm, "txtContent").Text = "[khmc]生日快乐"
        Answered(DialogResult.OK, Sub() Press(frm, "btnAdd_Click"))
        Assert.Equal("生日:F:祝[khmc]|生日二:T:[khmc]生日快乐", String.Join("|", GetDataset("select fsubject+':'+fstatus+':'+fcontent as f from sys_info_model where ftype='生日祝福' order by fsubject").Tables(0).Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString).ToArray))
        Assert.Equal(2, CType(C(frm, "dgvmb"), DataGridView).Rows.Count)
    End Sub

    <Fact>
    Public Sub SendingStepsAreSavedWithTheirWayAndDays()
        Dim frm As frmDxfshj = Opened(New frmDxfshj)
        C(frm, "cbJfdq").Checked = True
        C(frm, "cboJfdq").Text = "自动"
        C(frm, "nudJfdqB").Value = 9
        C(frm, "nudJfdqE").Value = 18
        ' The tick, the way 自动 and the two spinner values 9 and 18 end up in one tb_ywcs value for
        ' 积分到期, expected as "T:2:9:18".
        Assert.Contains("短信发送环节设置成功！", Answered(DialogResult.OK, Sub() Press(frm, "cmdDone_Click")))
        Assert.Equal("T:2:9:18", Scalar("select fcsvalue from tb_ywcs where fcsmc='积分到期'"))
    End Sub

    <Fact>
    Public Sub SentMessagesAreListedAndTheFailedOnesOfferedForResending()
        Dim frm As frmDxcx = Opened(New frmDxcx)
        ' From 2026-12-01 on, two sent messages are listed, one 成功 and one 失败.
        C(frm, "dtpBegin").Value = New Date(2026, 12, 1)
        Press(frm, "btnCheck_Click")
        Assert.Equal("成功|失败", Column(C(frm, "dgvMessage"), "colStatus"))
        Press(frm, "btnCancel_Click")
        ' With the end date before the start date, the query is refused with a prompt instead of
        ' being run.
        C(frm, "dtpEnd").Value = New Date(2026, 11, 30)
        Assert.Contains("开始日期不能大于结束日期!", Answered(DialogResult.OK, Sub() Press(frm, "btnCheck_Click")))

        Dim again As frmSmsReissue = Opened(New frmSmsReissue)
        C(again, "dtpBegin").Value = New Date(2026, 12, 1)
        Press(again, "btnCheck_Click")
        ' The reissue screen, over the same dates, lists only the failed message: card 16000000002
        ' with the text 吴二生日快乐.
        Assert.Equal("16000000002|吴二生日快乐", Column(C(again, "dgvMessage"), "colHykh") & "|" & Column(C(again, "dgvMessage"), "colContent"))
        ' With the sending serial cleared, asking to resend (answered Yes) must end in the
        ' no-permission message rather than a send.
        SendMessage.SendMessage.sn = ""
        Assert.Contains("未开通短信权限，请和软件供应商联系！", Answered(DialogResult.Yes, Sub() Press(again, "btnDxfs_Click")))
    End Sub

    <Fact>
    Public Sub StaffJobsAndHobbiesAreListedOneNameOnce()
        Dim frm As frmParaKfzy = Opened(New frmParaKfzy)
        ' 教师 appears twice so that the third add hits the duplicate check.
        Dim jobs As String() = {"教师", "医生", "教师"}
        For i As Integer = 0 To 2
            Dim job As String = jobs(i)
            Press(frm, "cmdAddNew_Click")
            C(frm, "txtPara").Text = job
            ' The order number is offered as "0" followed by i + 1: 01, 02 and 03 on the three
            ' adds. It is offered even for the third add, which is refused.
            Assert.Equal("0" & (i + 1), C(frm, "txtXh").Text)
            Dim said As String = Answered(DialogResult.OK, Sub() Press(frm, "cmdDone_Click"))
            ' An empty reply means the save went through silently. A reply must be the duplicate
            ' message, and the pending add is cancelled so the screen leaves edit mode before the
            ' next loop.
            If said <> "" Then Assert.Contains("职业名称 【教师】 已经存在!", said) : Press(frm, "cmdCancel_Click")
        Next
        Assert.Equal("教师|医生", Column(C(frm, "DataGridView1"), "colPara"))
        Dim hobby As frmParaXqah = Opened(New frmParaXqah)
        Press(hobby, "cmdAddNew_Click")
        C(hobby, "txtPara").Text = "钓鱼"
        Answered(DialogResult.OK, Sub() Press(hobby, "cmdDone_Click"))
        ' A new 兴趣爱好 entry is numbered 01 on its own, separate from the job list above.
        Assert.Equal("01:钓鱼", Scalar("select forder+':'+fparaname from tb_card_para where fcmpno='10001' and fparatype='兴趣爱好'"))
    End Sub

    <Fact>
    Public Sub ARepairTypeIsAddedAndRenamed()
        Dim frm As frmParaXLLX = Opened(New frmParaXLLX)
        Press(frm, "cmdAddNew_Click")
        C(frm, "txtPara").Text = "保养"
        ' 保养 is already in the seed data, so adding it is refused. The same pending add then
        ' succeeds once the text is changed to 首保.
        Assert.Contains("修理类型 【保养】 已经存在!", Answered(DialogResult.OK, Sub() Press(frm, "cmdDone_Click")))
        C(frm, "txtPara").Text = "首保"
        Answered(DialogResult.OK, Sub() Press(frm, "cmdDone_Click"))
        Assert.Equal("1", Scalar("select count(*) from tb_xllx where fxllx='首保'"))
        Dim grid As DataGridView = C(frm, "DataGridView1")
        grid.CurrentCell = grid.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("colPara").Value.ToString.Trim = "首保").Cells("colPara")
        ' The row click is answered Yes to any question it asks. It makes 首保 the row that
        ' cmdModify edits.
        Answered(DialogResult.Yes, Sub() Press(frm, "DataGridView1_CellClick", New DataGridViewCellEventArgs(grid.CurrentCell.ColumnIndex, grid.CurrentCell.RowIndex)))
        Press(frm, "cmdModify_Click")
        C(frm, "txtPara").Text = "首次保养"
        Answered(DialogResult.OK, Sub() Press(frm, "cmdDone_Click"))
        ' After the rename, no row keeps 首保 and one row holds 首次保养. This shows that the edit
        ' changed the row rather than adding one.
        Assert.Equal("0|1", Scalar("select cast(sum(case when fxllx='首保' then 1 else 0 end) as varchar)+'|'+cast(sum(case when fxllx='首次保养' then 1 else 0 end) as varchar) from tb_xllx"))
    End Sub

    <Fact>
    Public Sub ARenameStaysOnTheRepairTypeBeingEdited()
        Dim frm As frmParaXLLX = Opened(New frmParaXLLX)
        Dim grid As DataGridView = C(frm, "DataGridView1")
        ' pick makes the named row current and clicks it, answering No to whatever the screen
        ' asks, and returns the text of that question. That lets the test read the prompt given
        ' when another row is clicked during an edit.
        Dim pick As Func(Of String, String) = Function(name)
                                                  grid.CurrentCell = grid.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("colPara").Value.ToString.Trim = name).Cells("colPara")
                                                  Return Answered(DialogResult.No, Sub() Press(frm, "DataGridView1_CellClick", New DataGridViewCellEventArgs(grid.CurrentCell.ColumnIndex, grid.CurrentCell.RowIndex)))
                                              End Function
        pick("保养")
        Press(frm, "cmdModify_Click")
        C(frm, "txtPara").Text = "首次保养"
        ' Clicking 钣喷 while 保养 is being renamed asks whether to cancel the edit. Answering No must
        ' keep the edit on 保养.
        Assert.Contains("是否取消修改?", pick("钣喷"))
        Answered(DialogResult.OK, Sub() Press(frm, "cmdDone_Click"))
        ' The counts 0|1|1 show that 保养 became 首次保养 and 钣喷 was left as it was, so the save went to
        ' the row that was being edited.
        Assert.Equal("0|1|1", Scalar("select cast(sum(case when fxllx='保养' then 1 else 0 end) as varchar)+'|'+cast(sum(case when fxllx='首次保养' then 1 else 0 end) as varchar)+'|'+cast(sum(case when fxllx='钣喷' then 1 else 0 end) as varchar) from tb_xllx"))
    End Sub

    <Fact>
    Public Sub CarTypesAreAddedByHandAndImportedFromAWorkbook()
        Dim frm As frmParaCllx = Opened(New frmParaCllx)
        C(frm, "cmbPp").Text = "大众"
        C(frm, "cmbCxdl").Text = "朗逸"
        C(frm, "TextBox1").Text = "速腾1.4T"
        Answered(DialogResult.OK, Sub() Press(frm, "Button4_Click"))
        ' Adding a type by hand stores the series and the type, with an empty name between them.
        Assert.Equal("朗逸||速腾1.4T", Scalar("select fcrmcxdl+'|'+fcxmc+'|'+fcllx from tb_cllx where fcllx='速腾1.4T'"))
        ' After a save the type box is expected to be empty, so pressing again is refused. Typing
        ' the same type back is then refused as already present.
        Assert.Contains("车型不能为空值!", Answered(DialogResult.OK, Sub() Press(frm, "Button4_Click")))
        C(frm, "TextBox1").Text = "速腾1.4T"
        Assert.Contains("车型已经存在!", Answered(DialogResult.OK, Sub() Press(frm, "Button4_Click")))

        ' The workbook is found two folders above the test assembly, under data. GetFullPath
        ' resolves the ".." parts before the path is given to the open dialog.
        Dim book As String = Path.Combine(Path.GetDirectoryName(GetType(QueryAndMessageScreenJobs).Assembly.Location), "..", "..", "data", "car_types.xlsx")
        CType(C(frm, "dlgOpen"), OpenFileDialog).FileName = Path.GetFullPath(book)
        Assert.Contains("导入成功!", Answered(DialogResult.OK, Sub() Press(frm, "btnImport_Click")))
        ' The import fills three tables from the workbook: the type with its series and name, the
        ' series with its brand 斯柯达, and the brand itself exactly once.
        Assert.Equal("明锐|明锐 1.4T 自动", Scalar("select fcrmcxdl+'|'+fcxmc from tb_cllx where fcllx='明锐1.4T'"))
        Assert.Equal("斯柯达", Scalar("select fpp from tb_crmcxdl where fcxdl='明锐'"))
        Assert.Equal("1", Scalar("select count(*) from tb_carpp where fpp='斯柯达'"))
    End Sub

    <Fact>
    Public Sub APointRuleByRatioIsSavedForTheTickedClass()
        Dim frm As frmIcDiscrule = Opened(New frmIcDiscrule)
        Press(frm, "btnAdd_Click")
        C(frm, "txtMc").Text = "保养积分"
        C(frm, "cmbjsgs").Text = "工时费+材料费"
        Answered(DialogResult.OK, Sub() Press(frm, "btnHyjb_Click"), "2")
        ' A ratio rule with no ratio typed is refused. The 1.5 typed next is stored as 1.50.
        Assert.Contains("【比率】不能为0!", Answered(DialogResult.OK, Sub() Press(frm, "BtnOk_Click")))
        C(frm, "txtcyjf").Text = "1.5"
        Answered(DialogResult.OK, Sub() Press(frm, "BtnOk_Click"))
        ' The class answered to the picker is stored as 2. The 365 valid days are never typed, so
        ' they come from the screen's default.
        Assert.Equal("保养积分|按比率|1.50|工时费+材料费|2|365", Scalar("select frulemc+'|'+fyhtj+'|'+cast(cast(fjfsl as decimal(9,2)) as varchar)+'|'+fjsgs+'|'+fclsno+'|'+cast(fyxts as varchar) from tb_card_discrule where fcmpno='10001'"))
        Assert.Equal(1, CType(C(frm, "Dgv"), DataGridView).Rows.Count)
    End Sub

    <Fact>
    Public Sub APointRuleByRatioEditedAndSavedKeepsItsHighestPoints()
        ' The rule is inserted directly, with a highest-points total of 500. Opening it for edit
        ' and saving at once must write that 500 back unchanged.
        subExcuteSQL("insert into tb_card_discrule(fruleno,frulemc,fyhtj,fjfsl,fHighTotal,fjsgs,fcmpno) values('XZ1601','保养积分','按比率',1.5,500,'总金额','10001')")
        Dim frm As frmIcDiscrule = Opened(New frmIcDiscrule)
        Press(frm, "BtnEdit_Click")
        Press(frm, "BtnOk_Click")
        Assert.Equal("500.00", Scalar("select cast(cast(fHighTotal as decimal(9,2)) as varchar) from tb_card_discrule where fcmpno='10001'"))
    End Sub

    <Fact>
    Public Sub ThePointRuleNamedInTheQuestionIsTheOneDeleted()
        subExcuteSQL("insert into tb_card_discrule(fruleno,frulemc,fcmpno) values('XZ1601','保养积分','10001'); insert into tb_card_discrule(fruleno,frulemc,fcmpno) values('XZ1602','洗车积分','10001')")
        Dim frm As frmIcDiscrule = Opened(New frmIcDiscrule)
        Dim grid As DataGridView = C(frm, "Dgv")
        ' Row 1 is 洗车积分, the second rule inserted. The delete question must name that rule, and
        ' after Yes only 保养积分 is left.
        grid.CurrentCell = grid.Rows(1).Cells("colrulemc")
        Assert.Contains("是否确定删除积分规则【洗车积分】?", Answered(DialogResult.Yes, Sub() Press(frm, "BtnDel_Click")))
        Assert.Equal("保养积分", Scalar("select frulemc from tb_card_discrule where fcmpno='10001'"))
    End Sub

    <Fact>
    Public Sub APointExchangeRangeIsSavedAndAnOverlapAsked()
        Dim frm As frmIcjfkfsz = Opened(New frmIcjfkfsz)
        Press(frm, "btnAdd_Click")
        C(frm, "txtjfB").Text = "100"
        C(frm, "txtjfE").Text = "499"
        C(frm, "TxtPrice").Text = "0.1"
        ' Answering "1" and "2" to the class picker is stored as the class list "1|2".
        Answered(DialogResult.OK, Sub() Press(frm, "BtnSel_Click"), "1", "2")
        Answered(DialogResult.OK, Sub() Press(frm, "BtnOk_Click"))
        ' The stored range is 100 to 499 at 0.10 per point. The way 代金券 and the 365 days are never
        ' typed, so they come from the screen's defaults.
        Assert.Equal("100|499|代金券|0.10|365|1|2", Scalar("select cast(cast(fjf_b as int) as varchar)+'|'+cast(cast(fjf_e as int) as varchar)+'|'+fdhfs+'|'+cast(cast(fdj as decimal(9,2)) as varchar)+'|'+cast(fday as varchar)+'|'+fhyjb from tb_card_jfdhfs where fcmpno='10001'"))
        Press(frm, "btnAdd_Click")
        C(frm, "txtjfB").Text = "300"
        C(frm, "txtjfE").Text = "200"
        C(frm, "TxtPrice").Text = "0.2"
        ' A range from 300 down to 200 is refused outright. Fixing the end to 800 gives 300–800,
        ' which starts inside the saved 100–499 range, so the screen asks whether to go on.
        Assert.Contains("截止积分不能小于起始积分!", Answered(DialogResult.OK, Sub() Press(frm, "BtnOk_Click")))
        C(frm, "txtjfE").Text = "800"
        ' Answering No to the overlap question must leave only the first range stored.
        Assert.Contains("起始积分已存在,是否继续定义?", Answered(DialogResult.No, Sub() Press(frm, "BtnOk_Click")))
        Assert.Equal("1", Scalar("select count(*) from tb_card_jfdhfs where fcmpno='10001'"))
    End Sub

    <Fact>
    Public Sub ConsumptionRulesOfPointsAndCouponsAreSavedForTheTickedClasses()
        Dim jf As frmParaJfxfgz = Opened(New frmParaJfxfgz)
        Press(jf, "BtnAdd_Click")
        C(jf, "TxtItem").Text = "积分抵现"
        C(jf, "txtBl").Text = "50"
        C(jf, "TxtPrice").Text = "0.01"
        ' The points rule is refused until a card class is picked, even though the name, ratio and
        ' price are filled.
        Assert.Contains("适用会员级别不能为空!", Answered(DialogResult.OK, Sub() Press(jf, "BtnOk_Click")))
        Answered(DialogResult.OK, Sub() Press(jf, "BtnSel_Click"), "2")
        Answered(DialogResult.OK, Sub() Press(jf, "BtnOk_Click"))
        ' The price 0.01 and ratio 50 are stored, and fgssy is expected as T without the test
        ' setting it.
        Assert.Equal("0.01|50.00|T|2", Scalar("select cast(cast(fdhdj as decimal(9,2)) as varchar)+'|'+cast(cast(fbl as decimal(9,2)) as varchar)+'|'+fgssy+'|'+fhyjb from tb_card_jfxf where fcmpno='10001' and fgzmc='积分抵现'"))
        ' The labour-coupon and cash-coupon screens use the same control names, so one loop drives
        ' both with the same rule and class 1.
        For Each frm As Form In New Form() {Opened(New frmParaGsqxfgz), Opened(New frmParaDjqxfgz)}
            Press(frm, "BtnAdd_Click")
            C(frm, "TxtItem").Text = "券抵扣"
            C(frm, "txtBl").Text = "30"
            Answered(DialogResult.OK, Sub() Press(frm, "BtnSel_Click"), "1")
            Answered(DialogResult.OK, Sub() Press(frm, "BtnOk_Click"))
        Next
        ' Each coupon table holds one row for the station, so the cross join gives a single row
        ' that shows both rules at 30.00 for class 1.
        Assert.Equal("30.00|1|30.00|1", Scalar("select cast(cast(a.fbl as decimal(9,2)) as varchar)+'|'+a.fhyjb+'|'+cast(cast(b.fbl as decimal(9,2)) as varchar)+'|'+b.fhyjb from tb_card_gsqxf a, tb_card_djqxf b where a.fcmpno='10001' and b.fcmpno='10001'"))
    End Sub

    <Fact>
    Public Sub APointRuleWithAPriceOfTwoDecimalPointsIsRefused()
        Dim jf As frmParaJfxfgz = Opened(New frmParaJfxfgz)
        Press(jf, "BtnAdd_Click")
        C(jf, "TxtItem").Text = "积分抵现"
        C(jf, "txtBl").Text = "50"
        ' 0.0.1 is not a number, and saving must treat it like a zero price: refused, with no row
        ' written.
        C(jf, "TxtPrice").Text = "0.0.1"
        Assert.Contains("兑换单价不可以为0!", Answered(DialogResult.OK, Sub() Press(jf, "BtnOk_Click")))
        Assert.Equal("0", Scalar("select count(*) from tb_card_jfxf where fcmpno='10001'"))
    End Sub

    <Fact>
    Public Sub TheCouponRuleNamedInTheQuestionIsTheOneDeleted()
        subExcuteSQL("insert into tb_card_gsqxf(fcmpno,fgzmc,fbl,fhyjb) values('10001','券抵扣',30,'1'); insert into tb_card_gsqxf(fcmpno,fgzmc,fbl,fhyjb) values('10001','券全抵',100,'2')")
        Dim frm As frmParaGsqxfgz = Opened(New frmParaGsqxfgz)
        Dim grid As DataGridView = C(frm, "dgvGzmc")
        grid.CurrentCell = grid.Rows(0).Cells("ColGzmc")
        ' The click on row 0 is what chooses the rule to delete. The current cell is then moved to
        ' row 1, yet the question must still name 券抵扣 from row 0, and 券全抵 must be what stays.
        Press(frm, "dgvExchangeItem_CellClick", New DataGridViewCellEventArgs(grid.CurrentCell.ColumnIndex, 0))
        grid.CurrentCell = grid.Rows(1).Cells("ColGzmc")
        Assert.Contains("确认删除【券抵扣】吗?", Answered(DialogResult.Yes, Sub() Press(frm, "BtnDel_Click")))
        Assert.Equal("券全抵", Scalar("select fgzmc from tb_card_gsqxf where fcmpno='10001'"))
    End Sub

    <Fact>
    Public Sub GiftItemsAreNumberedByTheirKindAndNamedOnce()
        For Each gift As String In New String() {"雨伞", "车模", "雨伞"}
            ' Each gift is entered on a fresh editor opened with an empty argument, so the number
            ' is always generated by the screen.
            Dim frm As frmIcItemEdit = Opened(New frmIcItemEdit(""))
            C(frm, "txtItemName").Text = gift
            Dim said As String = Answered(DialogResult.OK, Sub() Press(frm, "BtnOk_Click"))
            ' The second gift is numbered LP000002, one past the first gift's LP000001.
            If gift = "车模" Then Assert.Equal("LP000002", C(frm, "txtItemNo").Text)
            ' The second 雨伞 is refused with the message about an existing code. Both gifts end up
            ' stored once, with their letter codes YS and CM.
            If said <> "" Then Assert.Contains("系统已存在此项目代码，请重新输入!", said)
        Next
        Assert.Equal("LP000001:雨伞:YS|LP000002:车模:CM", String.Join("|", GetDataset("select fitemno+':'+fitemname+':'+fitempydm from tb_card_item where fcmpno='10001' and fitemtype='礼品' order by fitemno").Tables(0).Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString).ToArray))
    End Sub

    <Fact>
    Public Sub TheGiftMenuListsTheGiftsAndEditsTheChosenOne()
        subExcuteSQL("insert into tb_card_item(fitemno,fitemname,fitemtype,fcmpno,fitempydm) values('LP000001','雨伞','礼品','10001','YS')")
        ' The menu screen is built by name through FormFactory, the same way a menu would create
        ' it.
        Dim frm As frmIcItem = Opened(CType(FormFactory.CreateNewForm("MC.frmIcItem"), frmIcItem))
        Dim grid As DataGridView = C(frm, "DataGridView1")
        Assert.Equal("LP000001:雨伞", Column(grid, "colItemNo") & ":" & Column(grid, "colItemName"))
        grid.CurrentCell = grid.Rows(0).Cells(0)
        ' The editor opened by cmdModify gets the remark 蓝色 and is confirmed. The list must then
        ' show the new remark without being reopened.
        Answered(DialogResult.OK, Sub() Press(frm, "cmdModify_Click"), Sub(f)
                                                                          C(f, "txtRemark").Text = "蓝色"
                                                                          Press(f, "BtnOk_Click")
                                                                      End Sub)
        Assert.Equal("蓝色", Column(grid, "colRemark"))
    End Sub

    <Fact>
    Public Sub AJoiningPackageOfTwoItemsIsSavedForAClassOnce()
        Dim frm As frmIcPackageEdit_New = Opened(New frmIcPackageEdit_New("N"))
        ' 金卡 is picked by its text. The stored class for it is 2, as the query at the end of the
        ' test checks.
        C(frm, "CmbClassNo").SelectedIndex = C(frm, "CmbClassNo").FindStringExact("金卡")
        C(frm, "cmbItemType").Text = "工时券"
        ' Choosing the type 工时券 fills the item name with the same text.
        Assert.Equal("工时券", C(frm, "txtItemName").Text)
        C(frm, "txtQty").Text = "2"
        Press(frm, "btnIn_Click")
        C(frm, "cmbItemType").Text = "礼品"
        C(frm, "txtItemName").Text = "雨伞"
        C(frm, "cmbLimittype").Text = "指定日期"
        C(frm, "txtQty").Text = "0"
        ' A quantity of 0 is refused with a prompt, so the 礼品 line is added only after the
        ' quantity becomes 1.
        Assert.Contains("项目数量不能小于等于0！", Answered(DialogResult.OK, Sub() Press(frm, "btnIn_Click")))
        C(frm, "txtQty").Text = "1"
        Press(frm, "btnIn_Click")
        Assert.Contains("保存成功!", Answered(DialogResult.OK, Sub() Press(frm, "BtnOk_Click")))
        ' The 指定日期 line is expected to fall due one year after GetDateTime. The 可变日期 line instead
        ' keeps 365 valid days and no date.
        Dim limit As String = GetDateTime.AddYears(1).ToString("yyyy-MM-dd")
        Assert.Equal("工时券:2:可变日期:365|礼品:1:指定日期:" & limit, String.Join("|", GetDataset("select b.fitemtype+':'+cast(cast(b.fqty as int) as varchar)+':'+b.flimittype+':'+case when b.flimittype='可变日期' then cast(b.fvaliddays as varchar) else convert(char(10),b.flimitdate,120) end from tb_card_package_new a join tb_card_packagedetail_new b on a.fpackno=b.fpackno where a.fclsno='2' order by b.fitemtype").Tables(0).Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString).ToArray))

        Dim again As frmIcPackageEdit_New = Opened(New frmIcPackageEdit_New("N"))
        C(again, "CmbClassNo").SelectedIndex = C(again, "CmbClassNo").FindStringExact("金卡")
        C(again, "cmbItemType").Text = "工时券"
        C(again, "txtQty").Text = "1"
        Press(again, "btnIn_Click")
        ' A second joining package for 金卡 may be built up, but saving it is refused because one
        ' for that class already exists.
        Assert.Contains("已存在会员级别为[金卡]的入会套餐,不能重复定义!", Answered(DialogResult.OK, Sub() Press(again, "BtnOk_Click")))
    End Sub

    <Fact>
    Public Sub AJoiningPackageOpensForEditingWithItsClassAndItems()
        subExcuteSQL("insert into tb_card_package_new(fpackno,fclsno,fcreatedusername,fcreatetime,fremark,fenabled) values('RH1601','2','张三',getdate(),'','T')")
        subExcuteSQL("insert into tb_card_packagedetail_new(fpackno,fitemtype,fitemname,fqty,flimittype,flimitdate,fvaliddays,fremark) values('RH1601','工时券','工时券',2,'可变日期','1900-01-01',365,'')")
        ' "U" opens package RH1601 for editing. Its stored class 2 must come back as 金卡, and its
        ' one item must be listed.
        Dim frm As frmIcPackageEdit_New = Opened(New frmIcPackageEdit_New("U", "RH1601"))
        Assert.Equal("金卡", C(frm, "CmbClassNo").Text)
        Assert.Equal("工时券", Column(C(frm, "dgvPackagedetail_New"), "colItemName"))
        C(frm, "txtRemark").Text = "改"
        Assert.Contains("保存成功!", Answered(DialogResult.OK, Sub() Press(frm, "BtnOk_Click")))
        ' Saving the changed remark leaves the class as 2.
        Assert.Equal("2|改", Scalar("select fclsno+'|'+fremark from tb_card_package_new where fpackno='RH1601'"))
    End Sub

    <Fact>
    Public Sub ASavedAndANewlyAddedPackageLineOpenInTheEditorWithTheirDates()
        subExcuteSQL("insert into tb_card_package_new(fpackno,fclsno,fcreatedusername,fcreatetime,fremark,fenabled) values('RH1603','2','张三',getdate(),'','T')")
        subExcuteSQL("insert into tb_card_packagedetail_new(fpackno,fitemtype,fitemname,fqty,flimittype,flimitdate,fvaliddays,fremark) values('RH1603','礼品','雨伞',1,'指定日期','2030-05-01',0,'')")
        Dim frm As frmIcPackageEdit_New = Opened(New frmIcPackageEdit_New("U", "RH1603"))
        Press(C(frm, "dtpLimitdate"), "DestroyHandle")   ' kept hidden by 可变日期, on screen it has no window yet: Mono's picker then has no text
        ' One 工时券 line is added with each limit type, both with the same picker date. This checks
        ' what each line keeps for that date.
        For Each limit As String In {"可变日期", "指定日期"}
            C(frm, "cmbItemType").Text = "工时券"
            C(frm, "cmbLimittype").Text = limit
            If limit = "指定日期" Then C(frm, "dtpLimitdate").Handle.ToString()   ' shown by 指定日期, it gets its window
            C(frm, "dtpLimitdate").Value = #6/2/2031#
            C(frm, "txtQty").Text = "2"
            Press(frm, "btnIn_Click")
        Next
        Dim grid As DataGridView = C(frm, "dgvPackagedetail_New")
        Dim shown As String = ""
        ' Each of the three lines is selected and double-clicked in turn, and the type and date
        ' that the editor then shows are collected.
        For i As Integer = 0 To 2
            grid.ClearSelection()
            grid.Rows(i).Selected = True
            Press(frm, "dgvPackagedetail_New_CellDoubleClick", New DataGridViewCellEventArgs(0, i))
            shown &= C(frm, "cmbLimittype").Text & ":" & CDate(C(frm, "dtpLimitdate").Value).ToString("yyyy-MM-dd") & "|"
        Next
        ' The saved line shows its stored 2030-05-01. The 可变日期 line shows today's date rather than
        ' the 2031-06-02 it was given. The 指定日期 line shows 2031-06-02.
        Assert.Equal("指定日期:2030-05-01|可变日期:" & Now.ToString("yyyy-MM-dd") & "|指定日期:2031-06-02|", shown)
    End Sub

    <Fact>
    Public Sub TheJoiningPackageMenuListsEachWithItsClassAndOpensTheChosenOne()
        subExcuteSQL("insert into tb_card_package_new(fpackno,fclsno,fcreatedusername,fcreatetime,fremark,fenabled) values('RH1602','2','张三',getdate(),'','T')")
        Dim frm As frmIcPackage_New = Opened(CType(FormFactory.CreateNewForm("MC.frmIcPackage_New"), frmIcPackage_New))
        Dim grid As DataGridView = C(frm, "DataGridView1")
        Assert.Equal("RH1602:金卡", Column(grid, "colPackNo") & ":" & Column(grid, "colClsName"))
        grid.CurrentCell = grid.Rows(0).Cells(0)
        Dim shown As String = ""
        ' Pressing modify opens the editor, and the class shown there, 金卡, is recorded from inside
        ' the dialog.
        Answered(DialogResult.OK, Sub() Press(frm, "cmdModify_Click"), Sub(f) shown = C(f, "CmbClassNo").Text)
        Assert.Equal("金卡", shown)
    End Sub

    <Fact>
    Public Sub APackageTakesAnItemChosenFromTheListAndIsSaved()
        Dim frm As frmIcPackageEdit = Opened(New frmIcPackageEdit(""))
        C(frm, "txttcmc").Text = "保养套餐"
        C(frm, "txtxmbh").Text = "GSQ"
        ' Validating the partial code GSQ opens an item list. In it, GSQ00002 is picked and
        ' confirmed, which fills both the code and the name 保养工时.
        Answered(DialogResult.OK, Sub() Press(frm, "txtxmbh_Validating"), Sub(f)
                                                                           Dim items As DataGridView = C(f, "grd_lookwts")
                                                                           items.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("colitemno").Value.ToString.Trim = "GSQ00002").Selected = True
                                                                           Press(f, "cmd_sure_Click")
                                                                       End Sub)
        Assert.Equal("GSQ00002|保养工时", C(frm, "txtxmbh").Text & "|" & C(frm, "txtxmmc").Text)
        C(frm, "txtdj").Text = "100"
        C(frm, "txtsl").Text = "3"
        C(frm, "txtdcsl").Text = "0"
        ' A fixed amount per use of 0 is refused. With 1, the screen asks to confirm the item with
        ' a date one year on.
        Assert.Contains("固定值每次不能为0!", Answered(DialogResult.Yes, Sub() Press(frm, "btnZhIn_Click")))
        C(frm, "txtdcsl").Text = "1"
        Dim limit As String = GetDateTime.AddYears(1).ToString("yyyy-MM-dd")
        Assert.Contains("[保养工时]在【" & limit & "】前有效,是否录入?", Answered(DialogResult.Yes, Sub() Press(frm, "btnZhIn_Click")))
        Assert.Contains("保存套餐信息成功!", Answered(DialogResult.OK, Sub() Press(frm, "BtnOk_Click")))
        ' The saved line holds quantity 3 and a base amount of 100 × 3 = 300.00, is charged per
        ' use (按次), and has the same one-year date.
        Assert.Equal("保养套餐|GSQ00002|3|300.00|按次|" & limit, Scalar("select a.fpackname+'|'+b.fitemno+'|'+cast(cast(b.fqty as int) as varchar)+'|'+cast(cast(b.fbmoney as decimal(9,2)) as varchar)+'|'+b.fcalctype+'|'+convert(char(10),b.flimitdate,120) from tb_card_package a join tb_card_packagedetail b on a.fpackno=b.fpackno where a.fcmpno='10001'"))
    End Sub

    <Fact>
    Public Sub APackageLineIsDiscountedAndTotalledByItsQuantity()
        Dim frm As frmIcPackageEdit = Opened(New frmIcPackageEdit(""))
        C(frm, "txttcmc").Text = "保养套餐"
        C(frm, "txtxmbh").Text = "GSQ00002"
        Press(frm, "txtxmbh_Validating")
        C(frm, "txtdj").Text = "100"
        Press(frm, "txtdj_Validating")
        C(frm, "txtsl").Text = "3"
        Press(frm, "txtsl_Validating")
        C(frm, "txtyhbl").Text = "10"
        ' Each field is validated right after it is typed, which is how the screen recomputes the
        ' line amounts.
        Press(frm, "txtyhbl_Validating")
        C(frm, "txtdcsl").Text = "1"
        Answered(DialogResult.Yes, Sub() Press(frm, "btnZhIn_Click"))
        Assert.Contains("保存套餐信息成功!", Answered(DialogResult.OK, Sub() Press(frm, "BtnOk_Click")))
        ' Price 100 × quantity 3 gives 300.00. A 10 percent discount takes 30.00 off, leaving
        ' 270.00.
        Assert.Equal("300.00|30.00|270.00", Scalar("select cast(cast(fbmoney as decimal(9,2)) as varchar)+'|'+cast(cast(fdiscmoney as decimal(9,2)) as varchar)+'|'+cast(cast(famoney as decimal(9,2)) as varchar) from tb_card_packagedetail where fcmpno='10001'"))
    End Sub

    ''' <summary>Saves package 保养套餐 holding one of the item (or item set) in 套餐信息定义.</summary>
    Private Sub SaveAPackageOfOne(ByVal item As String)
        ' Only the package name, the item code and one use per visit are filled. Price and
        ' quantity are left as the item's validation sets them, and the confirmation prompt is
        ' answered Yes.
        Dim frm As frmIcPackageEdit = Opened(New frmIcPackageEdit(""))
        C(frm, "txttcmc").Text = "保养套餐"
        C(frm, "txtxmbh").Text = item
        Press(frm, "txtxmbh_Validating")
        C(frm, "txtdcsl").Text = "1"
        Answered(DialogResult.Yes, Sub() Press(frm, "btnZhIn_Click"))
        Assert.Contains("保存套餐信息成功!", Answered(DialogResult.OK, Sub() Press(frm, "BtnOk_Click")))
    End Sub

    <Fact>
    Public Sub ASetItemKeepsThePriceAndDiscountOfItsMembers()
        subExcuteSQL("insert into tb_card_item(fitemno,fitemname,fitemtype,fcmpno,fitempydm,fsetbz) values('XMJ00001','保养项目集','项目集','10001','BYXMJ','T')")
        ' The set holds two members. Their full prices are 120 and 80, and their charged amounts
        ' are 100 and 50.
        subExcuteSQL("insert into tb_card_itemset(fsetno,fsetname,fitemno,fitemtype,fitemname,fprice,fqty,fbmoney,famoney,fcmpno) values('XMJ00001','保养项目集','GSQ00001','工时券','工时券',120,1,120,100,'10001')")
        subExcuteSQL("insert into tb_card_itemset(fsetno,fsetname,fitemno,fitemtype,fitemname,fprice,fqty,fbmoney,famoney,fcmpno) values('XMJ00001','保养项目集','GSQ00002','工时券','保养工时',80,1,80,50,'10001')")
        SaveAPackageOfOne("XMJ00001")
        ' The set's line adds up its members: base 120 + 80 = 200.00, charged 100 + 50 = 150, so
        ' 50.00 is discounted. 50 of 200 gives a rate of 25.00.
        Assert.Equal("200.00|25.00|50.00", Scalar("select cast(cast(fbmoney as decimal(9,2)) as varchar)+'|'+cast(cast(fdiscrate as decimal(9,2)) as varchar)+'|'+cast(cast(fdiscmoney as decimal(9,2)) as varchar) from tb_card_packagedetail where fcmpno='10001' and fitemno='XMJ00001'"))
    End Sub

    <Fact>
    Public Sub APackageOfAnItemNamedWithAnApostropheIsSaved()
        ' The doubled quote writes the name O'Brien工时 with a single apostrophe. The save must
        ' carry it into both the detail and the set-detail tables.
        subExcuteSQL("insert into tb_card_item(fitemno,fitemname,fitemtype,fcmpno,fitempydm) values('GSQ00003','O''Brien工时','工时券','10001','OBGS')")
        SaveAPackageOfOne("GSQ00003")
        Assert.Equal("O'Brien工时|O'Brien工时", Scalar("select a.fitemname+'|'+b.fitemname from tb_card_packagedetail a join tb_card_packagesetdetail b on a.fpackno=b.fpackno where a.fcmpno='10001'"))
    End Sub

    <Fact>
    Public Sub ASetItemWithAMemberNamedWithAnApostropheIsSaved()
        subExcuteSQL("insert into tb_card_item(fitemno,fitemname,fitemtype,fcmpno,fitempydm,fsetbz) values('XMJ00001','保养项目集','项目集','10001','BYXMJ','T')")
        subExcuteSQL("insert into tb_card_itemset(fsetno,fsetname,fitemno,fitemtype,fitemname,fprice,fqty,fbmoney,famoney,fcmpno) values('XMJ00001','保养项目集','GSQ00002','工时券','O''Brien工时',80,1,80,50,'10001')")
        ' Here the apostrophe is in a member of a set, so it must survive the path that copies set
        ' members into tb_card_packagesetdetail.
        SaveAPackageOfOne("XMJ00001")
        Assert.Equal("XMJ00001|O'Brien工时", Scalar("select fsetno+'|'+fitemname from tb_card_packagesetdetail where fcmpno='10001'"))
    End Sub

    <Fact>
    Public Sub ThePackageMenuListsThePackagesOpensTheChosenOneAndDeletesIt()
        subExcuteSQL("insert into tb_card_package(fpackno,fpackname,fuser,fcmpno) values('TC1601','保养套餐','张三','10001')")
        subExcuteSQL("insert into tb_card_packagedetail(fpackno,fpackname,fitemno,fitemtype,fitemname,fcmpno) values('TC1601','保养套餐','GSQ00001','工时券','工时券','10001')")
        subExcuteSQL("insert into tb_card_package(fpackno,fpackname,fuser,fcmpno) values('TC1602','洗车套餐','张三','10001')")
        Dim frm As frmIcPackage = Opened(CType(FormFactory.CreateNewForm("MC.frmIcPackage"), frmIcPackage))
        Dim grid As DataGridView = C(frm, "DataGridView1")
        Assert.Equal("TC1601|TC1602", Column(grid, "colPackNo"))
        grid.CurrentCell = grid.Rows(0).Cells(0)
        Dim shown As String = ""
        ' The editor opened for TC1601 must show the package name and its one item, GSQ00001.
        Answered(DialogResult.OK, Sub() Press(frm, "cmdModify_Click"), Sub(f) shown = C(f, "txttcmc").Text & "|" & Column(C(f, "DGViewQuery"), "colitemno"))
        Assert.Equal("保养套餐|GSQ00001", shown)
        grid.CurrentCell = grid.Rows(0).Cells(0)
        ' Deleting asks by package name. After Yes, TC1601 leaves the list, and its detail rows
        ' are gone from the database too.
        Assert.Contains("确实要删除【保养套餐】?", Answered(DialogResult.Yes, Sub() Press(frm, "cmdDelete_Click")))
        Assert.Equal("TC1602", Column(grid, "colPackNo"))
        Assert.Equal("0", Scalar("select count(*) from tb_card_packagedetail where fpackno='TC1601'"))
    End Sub

    <Fact>
    Public Sub TheReminderListCountsExpiringPackagesAndOpensTheirDetail()
        ' The tree screen is created and shown directly, and BindListView is called by hand to
        ' fill the reminder list for user 123456.
        gPara.gstrUserID = "123456"
        Dim tree As New frmTree
        tree.Show()
        tree.BindListView()
        Dim list As ListView = C(tree, "ListView1")
        Dim item As ListViewItem = list.Items.Cast(Of ListViewItem).First(Function(i) i.Text.StartsWith("套餐到期提醒"))
        ' The reminder text carries a count of 2 in brackets, matching the two cards listed in the
        ' detail below.
        Assert.Equal("套餐到期提醒  【2】", item.Text)
        item.Selected = True
        Dim detail As String = ""
        Answered(DialogResult.OK, Sub() Press(tree, "ListView1_DoubleClick"), Sub(f)
                                                                                   ' Before any status is changed, only the
                                                                                   ' labour-coupon grid lists a card, 16000000001. The
                                                                                   ' other two grids read as empty, which gives
                                                                                   ' "16000000001//".
                                                                                   detail = Column(C(f, "dgvGsq"), "colmcardno1") & "/" & Column(C(f, "dgvDjq"), "colmcardno2") & "/" & Column(C(f, "dgvJf"), "colmcardno3")
                                                                                   ' Setting the status filter to 已提醒 must refill the
                                                                                   ' points grid: it then shows card 16000000002 with
                                                                                   ' 300.00 points.
                                                                                   C(f, "cmbSbzt").Text = "已提醒"
                                                                                   detail &= "/" & Column(C(f, "dgvJf"), "colmcardno3") & ":" & Column(C(f, "dgvJf"), "ColXmsl3")
                                                                               End Sub)
        Assert.Equal("16000000001///16000000002:300.00", detail)
    End Sub

    <Fact>
    Public Sub BillLookUpsListTheOpenRepairOrdersAndReferralsNotYetUsed()
        Dim frm As frmLookDjh = Opened(New frmLookDjh("委托书号", "苏A16002"))
        Dim list As ListView = C(frm, "ListView1")
        ' Looking up by plate 苏A16002 lists only the open repair order WT16061, along with its
        ' plate and the 前台 column.
        Assert.Equal("WT16061|苏A16002|前台", String.Join("|", list.Items.Cast(Of ListViewItem).Select(Function(i) i.Text & "|" & i.SubItems(1).Text & "|" & i.SubItems(3).Text).ToArray))
        list.Items(0).Selected = True
        Press(frm, "btn_ok_Click")
        Assert.Equal("WT16061", list.SelectedItems(0).Text)

        ' Recording JS1601 as used for 新车销售 must drop it from the referral look-up. Only JS1602
        ' and JS1603 are then offered.
        subExcuteSQL("insert into tb_card_operate(fmcardno,foperno,fopertype,fdjh,fcmpno) values('16000000001','YW1601','新车销售','JS1601','10001')")
        Dim referrals As frmLookDjh = Opened(New frmLookDjh("业务介绍-介绍单号", "新车销售"))
        Assert.Equal("JS1602|JS1603", String.Join("|", CType(C(referrals, "ListView1"), ListView).Items.Cast(Of ListViewItem).Select(Function(i) i.Text).OrderBy(Function(s) s).ToArray))
    End Sub

    <Fact>
    Public Sub TheInsuranceLookUpListsTheOrdersWhoseInsuranceIsNotDone()
        Dim frm As frmLookDjh = Opened(New frmLookDjh("查找销售单", "车辆保险"))
        ' Only sale XS1601, of customer 周一, has insurance still to be done.
        Assert.Equal("XS1601|周一", String.Join("|", CType(C(frm, "ListView1"), ListView).Items.Cast(Of ListViewItem).Select(Function(i) i.Text & "|" & i.SubItems(3).Text).ToArray))
    End Sub

    <Fact>
    Public Sub TheDailyWorkMenuKeepsTheChosenScreensOfTheUser()
        gPara.gstrUserID = "1602"
        Dim frm As frmDayWorkMenu = Opened(New frmDayWorkMenu)
        Dim left As ListBox = C(frm, "LBLeft")
        ' User 1602 starts with two screens in the left list.
        Assert.Equal("客户介绍情况|业务操作日志", String.Join("|", left.Items.Cast(Of Object).Select(Function(o) o.ToString).ToArray))
        left.SelectedItem = "业务操作日志"
        Press(frm, "btnLeft_Click")
        ' Pressing the right-move button with nothing selected is refused with "请选择菜单!".
        Assert.Contains("请选择菜单!", Answered(DialogResult.OK, Sub() Press(frm, "btnRight_Click")))
        Assert.Contains("工作台保存成功!", Answered(DialogResult.OK, Sub() Press(frm, "btn_ok_Click")))
        ' After the save, the user's daily work is expected to hold 业务操作日志, with right code C4085
        ' and form name MC.FrmIcOperHistory.
        Assert.Equal("C4085|业务操作日志|MC.FrmIcOperHistory", Scalar("select frightcode+'|'+frightname+'|'+formname from sys_daywork where fuserid='1602'"))
    End Sub

End Class
