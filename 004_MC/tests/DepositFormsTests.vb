Imports System.IO
Imports System.Reflection
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports MC

''' <summary>
''' The handlers of the package forms (FrmIcDepositRegister, _CZ, _Handle) through the forms' own
''' code, on database mc_testi through the SQL Server stand-in, for the card 20000000001 of site
''' I001 (no card reader: card type "C").
''' </summary>
Public Class DepositFormsTests

    Private Const Card As String = "20000000001"

    ''' <summary>How many message boxes the last Run answered.</summary>
    Private Shared Boxes As Integer

    Public Sub New()
        OpenConnect("Persist Security Info=False;User ID=sa;Password=Club2026;Initial Catalog=mc_testi;Server=127.0.0.1;Connection timeout=30")
        Dim dir As String = AppDomain.CurrentDomain.BaseDirectory
        While Not File.Exists(Path.Combine(dir, "004_MC/db/SVW.sql"))
            dir = Path.GetDirectoryName(dir)
        End While
        For Each batch As String In Regex.Split(File.ReadAllText(Path.Combine(dir, "004_MC/db/SVW.sql")), "^\s*GO\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase)
            If batch.Trim <> "" Then subExcuteSQL(batch)
        Next
        If GetScalar("select count(*) from syscolumns where name='fTotalPoint' and object_name(id)='tb_card_member'") = 0 Then funAlterDB()
        gPara.gstrSSTCODE = "I001"
        gPara.gstrUserName = "王五"
        PIcStart = ""
        PIcLen = 11
        PIcType = "C"
        For Each t As String In New String() {"tb_card_member", "tb_card_class", "tb_card_operation", "tb_card_itemtype", "tb_card_package", "tb_card_packagesetdetail", "tb_card_itemdetail", "tb_card_itemdetail_flow", "tb_card_operate"}
            subExcuteSQL("delete from " & t & " where fcmpno='I001'")
        Next
        subExcuteSQL("insert into tb_card_class(fclsno,fclsname,fcmpno) values(1,'金卡','I001')")
        subExcuteSQL("insert into tb_card_member(fmcardno,fclsno,fstate,fvaliddate,fpzh,fcmpno) values(@p0,1,'正常','2099-12-31','苏A12345','I001')", Card)
        subExcuteSQL("insert into tb_card_itemdetail(fmcardno,fitemtype,fitemname,fprice,fqty,fvalidlimit,fcmpno) values(@p0,'现金','预充值',1,200,'F','I001')", Card)
        For Each op As String In New String() {"维修保养", "会员储值", "回馈活动"}
            subExcuteSQL("insert into tb_card_operation(fopername,fcmpno,fIsNeedDjh,fDataSource,fsuitablePerson) values(@p0,'I001','否','手工录入','王五')", op)
        Next
        For Each kind As String In New String() {"工时券", "代金券"}
            subExcuteSQL("insert into tb_card_itemtype(fitemtype,fcmpno) values(@p0,'I001')", kind)
        Next
    End Sub

    ''' <summary>
    ''' Runs a handler (or any private member) of the form. Each message box it opens is answered
    ''' Yes (or closed) and counted in Boxes: a box left open would wait forever.
    ''' </summary>
    Private Shared Function Run(ByVal frm As Object, ByVal name As String, ByVal ParamArray args() As Object) As Object
        Dim tmr As New Timer With {.Interval = 300}
        Boxes = 0
        AddHandler tmr.Tick, Sub()
                                 For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray
                                     If f.Modal AndAlso f.DialogResult = DialogResult.None Then
                                         Boxes += 1
                                         f.DialogResult = DialogResult.Yes
                                     End If
                                 Next
                             End Sub
        tmr.Start()
        Try
            Return frm.GetType.GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, args)
        Finally
            tmr.Stop()
            tmr.Dispose()
        End Try
    End Function

    ''' <summary>A control (WithEvents, so a property) or a field of the form.</summary>
    Private Shared Function Item(ByVal frm As Object, ByVal name As String) As Object
        Dim p As PropertyInfo = frm.GetType.GetProperty(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
        If p IsNot Nothing Then Return p.GetValue(frm, Nothing)
        Return frm.GetType.GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(frm)
    End Function

    ''' <summary>A form of the program made by its name, with its window made so that its grids bind.</summary>
    Private Shared Function NewForm(ByVal name As String) As Form
        Dim t As Type = GetType(FormBasePage).Assembly.GetType("MC." & name)
        Assert.True(t IsNot Nothing, name & " is not in MC.exe")
        Dim frm As Form = CType(Activator.CreateInstance(t), Form)
        frm.Handle.ToString()
        Return frm
    End Function

    ''' <summary>The form loads, then the card is loaded from its typed number, as when the number box is left.</summary>
    Private Shared Sub LoadCard(ByVal frm As Form)
        Run(frm, frm.GetType.Name & "_Load", Nothing, EventArgs.Empty)
        Item(frm, "TxtIckh").Text = Card
        Run(frm, "TxtIckh_LostFocus", Nothing, EventArgs.Empty)
    End Sub

    <Fact>
    Public Sub AQuickPackageOfTwoItemsIsIssuedToTheTablesAndTheBalances()
        Dim frm As Form = NewForm("FrmIcDepositRegister_Handle")
        LoadCard(frm)
        Item(frm, "CmbYwType").SelectedItem = "维修保养"
        Item(frm, "dtpjzrq").Value = Date.Today.AddDays(30)
        For Each entry As String() In {New String() {"工时券", "100"}, New String() {"代金券", "50"}}
            Item(frm, "ckbItemType").SelectedItem = entry(0)
            Item(frm, "txtSl").Text = entry(1)
            Run(frm, "btnIn_Click", Nothing, EventArgs.Empty)
        Next
        Assert.Equal("100", Item(frm, "TxtGsq2").Text)
        Assert.Equal("50", Item(frm, "TxtDjq2").Text)

        Run(frm, "BtnWrite_Click", Nothing, EventArgs.Empty)

        Assert.Equal(2, Boxes)
        Assert.Equal(100.0, GetICMoney(Card, "工时券"))
        Assert.Equal(50.0, GetICMoney(Card, "代金券"))
        Assert.Equal(2, CInt(GetScalar("select count(*) from tb_card_itemdetail_flow where fcmpno='I001' and fconsumetype='储值' and fopername='维修保养'")))
        Assert.Equal(150.0, CDbl(GetScalar("select fgsmoney+fdjmoney from tb_card_member where fcmpno='I001'")))
        Assert.True(Item(frm, "BtnPrint").Enabled)
    End Sub

    <Fact>
    Public Sub AQuickItemWithoutQuantityIsNotListed()
        Dim frm As Form = NewForm("FrmIcDepositRegister_Handle")
        LoadCard(frm)
        Item(frm, "CmbYwType").SelectedItem = "维修保养"
        Item(frm, "ckbItemType").SelectedItem = "工时券"
        Item(frm, "txtSl").Text = "0"

        Run(frm, "btnIn_Click", Nothing, EventArgs.Empty)

        Assert.Equal(1, Boxes)
        Assert.Equal(0, Item(frm, "DgvTcxs").Rows.Count)
        Assert.Equal("0", Item(frm, "TxtAddGsq").Text)
    End Sub

    <Fact>
    Public Sub AChosenPackageListsItsItemsForTheAmountAndUntickedItemsAreNotCounted()
        Dim sql As String = "insert into tb_card_packagesetdetail(fpackno,fpackname,fitemtype,fitemname,fqty,fcalcrate,fcalctype,fminmoney,fmaxmoney,fcmpno) values('P1','保养套餐',@p0,@p0,@p1,@p2,@p3,@p4,@p5,'I001')"
        subExcuteSQL(sql, "工时券", 50, 2, "", 0, 0)
        subExcuteSQL(sql, "代金券", 30, 1, "范围", 100, 1000)
        subExcuteSQL("insert into tb_card_package(fpackno,fpackname,fisvalid,fcmpno) values('P1','保养套餐','F','I001')")
        If GetScalar("select count(*) from syscolumns where name='ftckx' and object_name(id)='tb_card_package'") = 0 Then subExcuteSQL("alter table tb_card_package add ftckx varchar(1) not null default('F')")
        subExcuteSQL("update tb_card_package set ftckx='T' where fcmpno='I001'")
        Dim frm As Form = NewForm("FrmIcDepositRegister")
        LoadCard(frm)
        Dim money As TextBox = Item(frm, "TxtConsumeMoney")
        Item(frm, "CmbYwType").SelectedItem = "回馈活动"
        money.Text = "500"
        Run(frm, "TxtConsumeMoney_Validated", Nothing, EventArgs.Empty)
        Dim pack As ComboBox = Item(frm, "cmbPackage")
        Assert.Equal(New Object() {"P1|保养套餐"}, pack.Items.Cast(Of Object).ToArray)

        pack.SelectedIndex = 0
        Assert.Equal("100", Item(frm, "TxtAddGsq").Text)
        Assert.Equal("30", Item(frm, "TxtAddDjq").Text)

        Item(frm, "BtnWrite").Enabled = True
        Run(frm, "DgvTcxs_CellClick", Nothing, New DataGridViewCellEventArgs(0, 0))
        Assert.Equal("0", Item(frm, "TxtAddDjq").Text)
        Assert.Equal("100", Item(frm, "TxtAddGsq").Text)
    End Sub

    <Fact>
    Public Sub ADepositAddsItsBonusToTheCashAndCannotTakeBackMoreThanTheCardHolds()
        Dim frm As Form = NewForm("FrmIcDepositRegister_CZ")
        LoadCard(frm)
        Dim money As TextBox = Item(frm, "TxtConsumeMoney")
        money.Text = "-300"
        Run(frm, "TxtConsumeMoney_Validated", Nothing, EventArgs.Empty)
        Assert.Equal(1, Boxes)
        Assert.Equal("0.00", money.Text)

        money.Text = "500"
        Run(frm, "TxtConsumeMoney_Validated", Nothing, EventArgs.Empty)
        Item(frm, "txtZsje").Text = "50"
        Run(frm, "txtZsje_Validating", Nothing, New System.ComponentModel.CancelEventArgs)

        Assert.Equal("550", Item(frm, "TxtAddJe").Text)
        Assert.Equal("750", Item(frm, "TxtJe2").Text)
        Assert.Equal("75000", Item(frm, "strWriteMoney"))
    End Sub

End Class
