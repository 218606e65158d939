''' <summary>
''' Shows one package document, whose number is passed in, together with its member card and the
''' card's balances before and after the document's items are added. Loading the form runs
''' TxtFfdj_LostFocus, which reads the document's unfinished package items into dsBindGridItem and
''' the grid, then reads its header from tb_card_operate2, then calls get_cardInfo for the card. If
''' the card has not expired, calculate totals the grid amounts, and calculate2 loads the card's
''' current balances and adds each matching item's quantity times price. The methods share state
''' through fields: every query reuses dstmp, and getCardPointAndMoney resets the balance fields
''' before calculate2 adds to them.
''' </summary>
Public Class FrmIcDepositRegisterMx

#Region "定义变量"
    Private strDjh As String = ""             '传递过来的单据号
    Private strState As String = ""           '传递过来的单据状态
    Private strCardno As String = ""
    Private strPzh As String = ""
    Private strSql As String = ""
    Private dtToday As Date = Now
    ''' <summary>
    ''' Field initializers read gPara when the form instance is created, so later changes to gPara
    ''' do not reach these two values.
    ''' </summary>
    Private strUser As String = gPara.gstrUserName.Trim
    Private strCmpno As String = gPara.gstrSSTCODE.Trim
    ''' <summary>
    ''' Shared result set that get_cardInfo, getCardPointAndMoney and getCardPointAndMoney2
    ''' overwrite in turn, so its contents only mean something right after the query that filled it.
    ''' </summary>
    Private dstmp As DataSet
    Private strSuccFlag As String = "T"       '更新标志
    Private strClass As String = ""           '会员级别
    Private strValidate As String = ""        '有效期
    Private strIckh As String = ""            '会员卡号
    Private strUpType As String = ""
    Private dblPoint As Double = 0.0    '积分
    Private strYwType As String = ""          '业务类型
    Private intCount As Integer = 0           '推荐次数
    Private strFilter As String = ""
    Private strWhere As String = ""

    Private strHyCzDjh As String = ""         '会员储值单据号
    Private strCxdl As String = ""            '拆修大类
    Private strTcbh As String = ""

    Private dsItem As DataSet                 '与单据号关联的项目内容数据集

    ''' <summary>
    ''' Filled by TxtFfdj_LostFocus and read by calculate2 and calculate22 through fitemtype
    ''' filters, so it must hold the fitemtype, fqty and fprice columns before either of them runs.
    ''' </summary>
    Private dsBindGridItem As DataSet         '需要在gridview中显示的数据集

    ''' <summary>
    ''' Filled by CInt of fclsno in get_cardInfo, so a non-numeric class code stops the load with a
    ''' conversion error.
    ''' </summary>
    Private intClass As Integer = 0            '会员级别 , 不用于更新 , 数据库对应的类型 {-1;0;1;2}-->{无;金卡;铜卡;银卡}

    '会员卡中目前的积分、现金、工时券、代金券金额
    Private dblNowPoint As Double = 0.0        '现在的积分
    ''' <summary>
    ''' The dblNow fields start at the card's balance and then grow by this document's items, while
    ''' the fields without "Now" keep the starting balance.
    ''' </summary>
    Private dblNowMoney As Double = 0.0        '现在的现金
    Private dblNowGsMoney As Double = 0.0      '现在的工时券
    Private dblNowDjMoney As Double = 0.0      '现在的代金券
    '写入tb_card_member2的积分、现金、工时券、代金券
    Private strWritePoint As String = ""
    ''' <summary>
    ''' Each strWrite value is the running balance times 100 turned into text; for example, a cash
    ''' balance of 12.5 becomes "1250".
    ''' </summary>
    Private strWriteGSQ As String = ""
    Private strWriteDJQ As String = ""
    Private strWriteMoney As String = ""

    '储值前的现金、工时券、代金券
    Private dblMoney As Double = 0.0
    ''' <summary>
    ''' The Add text boxes show the dblNow values minus these starting values.
    ''' </summary>
    Private dblGsMoney As Double = 0.0
    Private dblDjMoney As Double = 0.0


    Private strNeedDjh As String = ""           '以单号非自动生成，而且自动获取
    Private dblConsumeMoney As Double           '消费金额

    Private strMyDataFrom As String = ""        '储存当前单据主要信息

    Private strEditFlag As String = ""
    Private strSqdh As String = ""
    Private strClshbz As String = ""
    Private strMyFlag As String = ""
#End Region

    ''' <summary>
    ''' Only puts the number into TxtFfdj; the data is loaded later, when Load calls
    ''' TxtFfdj_LostFocus.
    ''' </summary>
    Public Sub New(ByVal strdjh As String)

        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        TxtFfdj.Text = strdjh
    End Sub

    ''' <summary>
    ''' AutoGenerateColumns is switched off and every column is mapped by DataPropertyName, so the
    ''' grid shows only these fields of the item query, whatever else that query returns.
    ''' </summary>
    Private Sub FrmIcDepositRegister_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DgvTcxs.AutoGenerateColumns = False
        Coltcbh.DataPropertyName = "fpackno"
        Colxmbh.DataPropertyName = "Fitemno"
        Colxmlb.DataPropertyName = "Fitemtype"
        Colxmmc.DataPropertyName = "Fitemname"
        Coldj.DataPropertyName = "fprice"
        Colxmsl.DataPropertyName = "Fqty"
        Colzqje.DataPropertyName = "Fbmoney"
        Colyhbl.DataPropertyName = "Fdiscrate"
        Colyhje.DataPropertyName = "Fdiscmoney"
        Colzhje.DataPropertyName = "Famoney"
        Colyxqxz.DataPropertyName = "Fvalidlimit"
        collimittype.DataPropertyName = "flimittype"
        Colvaliddays.DataPropertyName = "fvaliddays"
        Colxfjzrq.DataPropertyName = "Flimitdate"
        Colbzsm.DataPropertyName = "Fremark"
        Colcalctype.DataPropertyName = "fcalctype"
        Colxgbz.DataPropertyName = "fxgbz"
        Colminmoney.DataPropertyName = "fminmoney"
        Colmaxmoney.DataPropertyName = "fmaxmoney"
        Colcalcmoney.DataPropertyName = "fcalcmoney"
        Colsetno.DataPropertyName = "fsetno"
        colYxq.DataPropertyName = "fyxq"

        ' The handler is called directly with Nothing arguments; it ignores both, so the document
        ' loads without TxtFfdj ever losing focus.
        TxtFfdj_LostFocus(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Looks up a card by its card number when strFlag is "ICKH" and by fpzh otherwise. Both
    ''' queries read row 0 without a count check, so a card that does not match throws instead of
    ''' returning False.
    ''' </summary>
    Private Function get_cardInfo(ByVal strCardPara As String, ByVal strFlag As String) As Boolean
        Dim dateValidate As String

        If strFlag = "ICKH" Then
            strSql = " select fmcardno,fcardnoold,a.Fclsno,convert(char(10),fissudate,120) as fissudate, " & vbCrLf
            strSql += "convert(char(10),fvaliddate,120) as fvaliddate,ffree,Fcardmoney,fdeposit,fdpstmoney,fprocess,fywy, " & vbCrLf
            strSql += "fintroduser, fstate, fuser, fpzh, fdph, ffdjh, fcllx, convert(char(10),flzrq,120) as flzrq, fkhmc, Flxr, fdhqh, Flxdh, Fmobile, Fdz, Fyb, " & vbCrLf
            strSql += "Femail, Fsfzh, convert(char(10),Fbirthday,120) as Fbirthday, Fregion, fresidence, fdistance, Fsex, Fmarried, Fchildnum, fcontime, fconway, fzy, " & vbCrLf
            strSql += "fposition, fhobby, fsrsp,fremark, Fgsmoney, Fdjmoney, Fpoint, Fmoney, " & vbCrLf
            strSql += "b.fclsname from tb_card_member a with(nolock) left join tb_card_class b with(nolock) on a.fclsno=b.fclsno and a.fcmpno=b.fcmpno " & vbCrLf
            strSql &= " where a.fmcardno='" & strCardPara.Replace("'", "''") & "' and a.fcmpno='" & gPara.gstrSSTCODE.Trim & "'"
            dstmp = GetDataset(strSql)
        Else
            strSql = " select fmcardno,fcardnoold,a.Fclsno,convert(char(10),fissudate,120) as fissudate, " & vbCrLf
            strSql += "convert(char(10),fvaliddate,120) as fvaliddate,ffree,Fcardmoney,fdeposit,fdpstmoney,fprocess,fywy, " & vbCrLf
            strSql += "fintroduser, fstate, fuser, fpzh, fdph, ffdjh, fcllx, convert(char(10),flzrq,120) as flzrq, fkhmc, Flxr, fdhqh, Flxdh, Fmobile, Fdz, Fyb, " & vbCrLf
            strSql += "Femail, Fsfzh, convert(char(10),Fbirthday,120) as Fbirthday, Fregion, fresidence, fdistance, Fsex, Fmarried, Fchildnum, fcontime, fconway, fzy, " & vbCrLf
            strSql += "fposition, fhobby, fsrsp,fremark, Fgsmoney, Fdjmoney, Fpoint, Fmoney, " & vbCrLf
            strSql += " b.fclsname from tb_card_member a with(nolock) left join tb_card_class b with(nolock) on a.fclsno=b.fclsno and a.fcmpno=b.fcmpno "
            strSql &= " where a.fPZH='" & strCardPara.Replace("'", "''") & "' and a.fcmpno='" & gPara.gstrSSTCODE.Trim & "'"
            dstmp = GetDataset(strSql)
        End If

        dateValidate = String.Empty
        dateValidate = dstmp.Tables(0).Rows(0)("fvaliddate").ToString().Trim
        ' Both dates are formatted as yyyy-MM-dd, so plain string order is date order; for
        ' example, "2019-12-31" < "2020-01-01" means the card has expired.
        If Format(CDate(dateValidate), "yyyy-MM-dd") < Format(GetDateTime(), "yyyy-MM-dd") Then
            MsgBox("该卡[" & dstmp.Tables(0).Rows(0)("fmcardno").ToString().Trim & "]已于" & Format(CDate(dateValidate), "yyyy-MM-dd") & "过期!", MsgBoxStyle.Critical, "系统提示")
            ' Returning before the text boxes are filled leaves the card fields as they were, and
            ' the caller then skips calculate and calculate2.
            Return False
        End If

        TxtIckh.Text = dstmp.Tables(0).Rows(0)("fmcardno").ToString().Trim
        TxtPzh.Text = dstmp.Tables(0).Rows(0)("fpzh").ToString().Trim
        TxtDph.Text = dstmp.Tables(0).Rows(0)("fdph").ToString().Trim
        TxtCllx.Text = dstmp.Tables(0).Rows(0)("fcllx").ToString().Trim
        TxtKhmc.Text = dstmp.Tables(0).Rows(0)("fkhmc").ToString().Trim
        TxtLxr.Text = dstmp.Tables(0).Rows(0)("flxr").ToString().Trim
        TxtLxdh.Text = dstmp.Tables(0).Rows(0)("flxdh").ToString().Trim
        Txtmobile.Text = dstmp.Tables(0).Rows(0)("fmobile").ToString().Trim
        strValidate = dstmp.Tables(0).Rows(0)("fValiddate").ToString().Trim
        ' The class is shown as code and name joined by "|", while strClass keeps only the code.
        TxtClass.Text = dstmp.Tables(0).Rows(0)("fclsno").ToString().Trim + "|" + dstmp.Tables(0).Rows(0)("fclsname").ToString().Trim
        strClass = dstmp.Tables(0).Rows(0)("fclsno").ToString().Trim
        intClass = CInt(strClass)

        '拆修大类.类型
        dstmp = GetDataset("select fcrmcxdl from tb_cllx  where fcllx='" & TxtCllx.Text.Trim.Replace("'", "''") & "'")
        ' When the vehicle type has no tb_cllx row, strCxdl keeps its earlier value, which is
        ' empty on a first load.
        If dstmp.Tables(0).Rows.Count > 0 Then strCxdl = dstmp.Tables(0).Rows(0)("fcrmcxdl").ToString().Trim
        Return True
    End Function

    ''' <summary>
    ''' Takes the starting and current balances straight from the raw tb_card_member2 columns,
    ''' unlike getCardPointAndMoney, which goes through GetICMoney.
    ''' </summary>
    Private Sub getCardPointAndMoney2()

        strSql = " select fpoint,fmoney,fgsmoney,fdjmoney from tb_card_member2 with(nolock) where "

        strSql &= " fmcardno='" & TxtIckh.Text.Trim.Replace("'", "''") & "' and fcmpno='" & gPara.gstrSSTCODE.Trim & "'"
        dstmp = GetDataset(strSql)
        ' With no tb_card_member2 row, every balance field keeps its previous value, so a
        ' following calculate22 adds the items again on top of what it added before.
        If dstmp.Tables(0).Rows.Count > 0 Then

            '在后台,积分先减再加,所以要把原积分给写进去,计算的时候才不用 - 原积分dblPoint
            dblPoint = CDbl(dstmp.Tables(0).Rows(0)("fpoint").ToString.Trim)
            dblMoney = CDbl(dstmp.Tables(0).Rows(0)("fmoney").ToString.Trim)
            dblGsMoney = CDbl(dstmp.Tables(0).Rows(0)("fgsmoney").ToString.Trim)
            dblDjMoney = CDbl(dstmp.Tables(0).Rows(0)("fdjmoney").ToString.Trim)

            dblNowPoint = CDbl(dstmp.Tables(0).Rows(0)("fpoint").ToString.Trim)
            dblNowMoney = CDbl(dstmp.Tables(0).Rows(0)("fmoney").ToString.Trim)
            dblNowGsMoney = CDbl(dstmp.Tables(0).Rows(0)("fgsmoney").ToString.Trim)
            dblNowDjMoney = CDbl(dstmp.Tables(0).Rows(0)("fdjmoney").ToString.Trim)

            TxtJf2.Text = CStr(dblNowPoint)
            TxtJf.Text = CStr(dblPoint)
            TxtJe2.Text = CStr(dblNowMoney)
            TxtJe.Text = CStr(dblMoney)
            TxtGsq2.Text = CStr(dblNowGsMoney)
            TxtGsq.Text = CStr(dblGsMoney)
            TxtDjq2.Text = CStr(dblNowDjMoney)
            TxtDjq.Text = CStr(dblDjMoney)
        End If

    End Sub

    ''' <summary>
    ''' Runs the same four sums as calculate2, but starts from the balances in tb_card_member2.
    ''' </summary>
    Private Sub calculate22()
        Dim inti As Integer = 0

        '获取现在的积分、现金、工时券、代金券
        getCardPointAndMoney2()

        '本次储值
        Dim drArr() As DataRow = dsBindGridItem.Tables(0).Select("fitemtype='积分'")
        ' Select compares fitemtype for exact equality, so an item whose type text differs in any
        ' way is left out of every total.
        If drArr.Length > 0 Then
            For inti = 0 To drArr.Length - 1
                dblNowPoint = dblNowPoint + CDbl(drArr(inti)("fqty").ToString.Trim) * CDbl(drArr(inti)("fprice").ToString.Trim)
            Next
        End If
        ' The points total is multiplied by 100 in the same way as the three money totals below.
        strWritePoint = CStr(dblNowPoint * 100).Trim
        TxtJf.Text = CStr(dblPoint)
        TxtJf2.Text = CStr(dblNowPoint)
        TxtAddJf.Text = CStr(dblNowPoint - dblPoint)

        drArr = dsBindGridItem.Tables(0).Select("fitemtype='现金'")
        If drArr.Length > 0 Then
            For inti = 0 To drArr.Length - 1
                dblNowMoney = dblNowMoney + CDbl(drArr(inti)("fprice").ToString.Trim) * CDbl(drArr(inti)("fqty").ToString.Trim)
            Next
        End If
        strWriteMoney = CStr(dblNowMoney * 100).Trim
        TxtJe.Text = CStr(dblMoney)
        TxtJe2.Text = CStr(dblNowMoney)
        TxtAddJe.Text = CStr(dblNowMoney - dblMoney)

        drArr = dsBindGridItem.Tables(0).Select("fitemtype='工时券'")
        If drArr.Length > 0 Then
            For inti = 0 To drArr.Length - 1
                dblNowGsMoney = dblNowGsMoney + CDbl(drArr(inti)("fprice").ToString.Trim) * CDbl(drArr(inti)("fqty").ToString.Trim)
            Next
        End If
        strWriteGSQ = CStr(dblNowGsMoney * 100).Trim
        TxtGsq.Text = CStr(dblGsMoney)
        TxtGsq2.Text = CStr(dblNowGsMoney)
        TxtAddGsq.Text = CStr(dblNowGsMoney - dblGsMoney)

        drArr = dsBindGridItem.Tables(0).Select("fitemtype='代金券'")
        If drArr.Length > 0 Then
            For inti = 0 To drArr.Length - 1
                dblNowDjMoney = dblNowDjMoney + CDbl(drArr(inti)("fprice").ToString.Trim) * CDbl(drArr(inti)("fqty").ToString.Trim)
            Next
        End If
        strWriteDJQ = CStr(dblNowDjMoney * 100).Trim
        TxtDjq.Text = CStr(dblDjMoney)
        TxtDjq2.Text = CStr(dblNowDjMoney)
        TxtAddDjq.Text = CStr(dblNowDjMoney - dblDjMoney)

    End Sub

    ''' <summary>
    ''' Load calls this first, and it also runs each time TxtFfdj loses focus, so editing the number
    ''' and leaving the box loads another document into the same fields.
    ''' </summary>
    Private Sub TxtFfdj_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtFfdj.LostFocus
        Dim ds As DataSet
        Dim strflag As String = ""

        strSql = "select * from tb_carshxm with(nolock) where fcmpno='" + gPara.gstrSSTCODE.Trim + "' and "
        strSql &= "fywlx='套餐发放审核'"
        ds = GetDataset(strSql)
        If ds.Tables(0).Rows.Count > 0 Then strflag = "T" Else strflag = "F"

        ' A shared mytemp left over from an earlier run is dropped here. The item query below
        ' keeps its own copy in the session table #mytemp and drops it in the same batch.
        strSql = "select name from sysobjects where name='mytemp'"
        ds = GetDataset(strSql)
        If ds.Tables(0).Rows.Count > 0 Then ExecuteSQLCommand("drop table mytemp")
        '获得单据中非空项目的明细
        strSql = "if object_id('tempdb..#mytemp') is not null drop table #mytemp" & vbCrLf
        ' For each fdjh, #mytemp keeps the tb_card_updown row whose fsqdh+fdjh matches
        ' max(fsqdh)+fdjh, which means the row with the highest fsqdh for that document.
        strSql &= "select * into #mytemp from tb_card_updown where fsqdh+fdjh in (select max(fsqdh)+fdjh from tb_card_updown with(nolock) group by fdjh)" & vbCrLf
        strSql &= "select a.*,b.fpackname  from (select a.*,isnull(b.fclshbz,'') as fclshbz,isnull(b.ffinish,'F') as ffinish, " & vbCrLf
        strSql &= " isnull(b.ftype,'') as ftype,b.fsqdh," & vbCrLf
        ' For a 可变日期 limit the expiry is flimitdate plus fvaliddays days; for example, 30 days
        ' gives a date 30 days after flimitdate. Any other limit type uses flimitdate as it is.
        strSql &= "case when flimittype='可变日期' then convert(char(10),dateadd(d,fvaliddays,flimitdate),120) " & vbCrLf
        strSql &= "else convert(char(10),flimitdate,120) end as fyxq " & vbCrLf '有效期
        strSql &= " from tb_card_itemdetail2 a with(nolock)  " & vbCrLf
        strSql &= " left join #mytemp b with(nolock)" & vbCrLf
        strSql &= " on a.fdjh=b.fdjh) a" & vbCrLf
        strSql &= " left join tb_card_package b with(nolock)" & vbCrLf
        strSql &= " on a.fpackno=b.fpackno " & vbCrLf
        ' Only items that are not finished, that belong to this store and document, and that have
        ' a package number are returned; a missing ffinish counts as 'F'.
        strSql &= " where a.fcmpno='" + gPara.gstrSSTCODE.Trim + "' and isnull(a.ffinish,'F')='F'  " & vbCrLf
        strSql &= " and  (a.ftype='套餐发放审核' or a.ftype='')" & vbCrLf '26.01.08修改 不能剔除特殊单据，不然做特殊单判断时将求得错误的结果
        strSql &= " and a.fdjh='" + TxtFfdj.Text.Trim.Replace("'", "''") + "' and a.fpackno<>''" & vbCrLf
        strSql &= "drop table #mytemp" & vbCrLf
        ds = GetDataset(strSql)
        ' The dataset is stored before the row check, so dsBindGridItem holds an empty table when
        ' the document has no matching items.
        dsBindGridItem = ds
        If ds.Tables(0).Rows.Count > 0 Then
            strClshbz = ds.Tables(0).Rows(0)("fclshbz").ToString().Trim
            subBindGrid(DgvTcxs, ds.Tables(0))
        Else
            ' With no items the form keeps the header, card and balance fields it already had,
            ' because none of the later steps run.
            Exit Sub
        End If

        '获得非自动生成的单据的非项目内容的信息
        strSql = " select a.*,b.fmcardno, b.foperno,b.fopertype, b.fdate, b.fuser, b.fcmpno,b.fvaliddate,b.fclsno,b.fdjh as fdjh2," & vbCrLf
        strSql &= " b.fmoney,b.fknmoney,b.fgsmoney,b.fdjmoney,b.fpoint,b.fconsumeMoney,b.ftjcs,b.fremark as fremarks," & vbCrLf
        strSql &= " b.fdpstType,b.fxllx, b.fgsf, b.fclf, b.fxse, b.fzje from tb_card_itemdetail2 a with(nolock) left join tb_card_operate2 b with(nolock) " & vbCrLf
        strSql &= " on a.fdjh=b.foperno where a.fdjh='" + TxtFfdj.Text.Trim.Replace("'", "''") + "'" & vbCrLf
        ds = GetDataset(strSql)
        If ds.Tables(0).Rows.Count > 0 Then
            TxtIckh.Text = ds.Tables(0).Rows(0)("fmcardno").ToString.Trim
            strCardno = TxtIckh.Text
            CmbYwType.Text = ds.Tables(0).Rows(0)("Fopertype").ToString.Trim
            TxtDjh.Text = ds.Tables(0).Rows(0)("fdjh2").ToString.Trim
            TxtConsumeMoney.Text = ds.Tables(0).Rows(0)("fconsumeMoney").ToString.Trim
            ' Only 业务介绍 documents show their stored ftjcs count; every other type shows 1.
            If CmbYwType.Text = "业务介绍" Then
                CmbCount.Text = ds.Tables(0).Rows(0)("ftjcs").ToString.Trim
            Else
                CmbCount.Text = "1"
            End If
            CmbXllx.Text = ds.Tables(0).Rows(0)("fxllx").ToString.Trim
            TxtZje.Text = ds.Tables(0).Rows(0)("fzje").ToString.Trim
            TxtClf.Text = ds.Tables(0).Rows(0)("fclf").ToString.Trim
            TxtGsf.Text = ds.Tables(0).Rows(0)("fgsf").ToString.Trim
            Txtxsclf.Text = ds.Tables(0).Rows(0)("fxse").ToString.Trim
            TxtRemark.Text = ds.Tables(0).Rows(0)("fremarks").ToString.Trim
            ' The expiry check in get_cardInfo decides whether the totals run; an expired card
            ' leaves the grid filled but the totals and balances unchanged.
            If get_cardInfo(strCardno, "ICKH") = False Then
                Exit Sub
            End If
        End If

        ' These also run when the header query returns no row; in that case TxtIckh is unchanged
        ' and calculate2 uses whatever card number it holds.
        Call calculate()
        Call calculate2()

        strSql = "select name from sysobjects where name='mytemp'"
        ds = GetDataset(strSql)
        If ds.Tables(0).Rows.Count > 0 Then ExecuteSQLCommand("drop table mytemp")
    End Sub

    ''' <summary>
    ''' Adds the 优惠金额, 折前金额 and 折后金额 cells of every grid row; for example, two rows with colzhje
    ''' values of 100 and 50 give TxtZhzje "150".
    ''' </summary>
    Private Sub calculate()
        Dim intRow As Integer
        Dim dblyhjeTotal, dblzqjeTotal, dblzhjeTotal As Double

        dblzhjeTotal = 0.0 : dblzqjeTotal = 0.0 : dblyhjeTotal = 0.0
        intRow = 0

        For intRow = 0 To DgvTcxs.Rows.Count - 1
            dblyhjeTotal += DgvTcxs.Rows(intRow).Cells("colyhje").Value
            dblzqjeTotal += DgvTcxs.Rows(intRow).Cells("colzqje").Value
            dblzhjeTotal += DgvTcxs.Rows(intRow).Cells("colzhje").Value
        Next
        TxtZhzje.Text = CStr(dblzhjeTotal)
        Txtyhje.Text = CStr(dblyhjeTotal)
        TxtZqje.Text = CStr(dblzqjeTotal)
    End Sub

    ''' <summary>
    ''' Example: a starting cash balance of 200 and one 现金 item with price 50 and quantity 2 give
    ''' dblNowMoney 300, TxtAddJe "100" and strWriteMoney "30000".
    ''' </summary>
    Private Sub calculate2()
        Dim inti As Integer = 0

        ' This must run first because it resets the dblNow fields to the starting balance; without
        ' it the loops below would add onto the totals of an earlier load.
        getCardPointAndMoney()

        '本次储值
        Dim drArr() As DataRow = dsBindGridItem.Tables(0).Select("fitemtype='积分'")
        ' CDbl on fqty or fprice throws when either is empty, so every item of these four types
        ' needs both values filled.
        If drArr.Length > 0 Then
            For inti = 0 To drArr.Length - 1
                dblNowPoint = dblNowPoint + CDbl(drArr(inti)("fqty").ToString.Trim) * CDbl(drArr(inti)("fprice").ToString.Trim)
            Next
        End If

        strWritePoint = CStr(dblNowPoint * 100).Trim
        TxtJf.Text = CStr(dblPoint)
        TxtJf2.Text = CStr(dblNowPoint)
        TxtAddJf.Text = CStr(dblNowPoint - dblPoint)

        drArr = dsBindGridItem.Tables(0).Select("fitemtype='现金'")
        If drArr.Length > 0 Then
            For inti = 0 To drArr.Length - 1
                dblNowMoney = dblNowMoney + CDbl(drArr(inti)("fprice").ToString.Trim) * CDbl(drArr(inti)("fqty").ToString.Trim)
            Next
        End If

        strWriteMoney = CStr(dblNowMoney * 100).Trim
        TxtJe.Text = CStr(dblMoney)
        TxtJe2.Text = CStr(dblNowMoney)
        TxtAddJe.Text = CStr(dblNowMoney - dblMoney)

        drArr = dsBindGridItem.Tables(0).Select("fitemtype='工时券'")
        If drArr.Length > 0 Then
            For inti = 0 To drArr.Length - 1
                dblNowGsMoney = dblNowGsMoney + CDbl(drArr(inti)("fprice").ToString.Trim) * CDbl(drArr(inti)("fqty").ToString.Trim)
            Next
        End If

        strWriteGSQ = CStr(dblNowGsMoney * 100).Trim
        TxtGsq.Text = CStr(dblGsMoney)
        TxtGsq2.Text = CStr(dblNowGsMoney)
        TxtAddGsq.Text = CStr(dblNowGsMoney - dblGsMoney)

        drArr = dsBindGridItem.Tables(0).Select("fitemtype='代金券'")
        If drArr.Length > 0 Then
            For inti = 0 To drArr.Length - 1
                dblNowDjMoney = dblNowDjMoney + CDbl(drArr(inti)("fprice").ToString.Trim) * CDbl(drArr(inti)("fqty").ToString.Trim)
            Next
        End If

        strWriteDJQ = CStr(dblNowDjMoney * 100).Trim
        TxtDjq.Text = CStr(dblDjMoney)
        TxtDjq2.Text = CStr(dblNowDjMoney)
        TxtAddDjq.Text = CStr(dblNowDjMoney - dblDjMoney)
    End Sub

    ''' <summary>
    ''' The tb_card_member query only checks that the card exists for this store; the four balances
    ''' come from GetICMoney, one call per balance type.
    ''' </summary>
    Private Sub getCardPointAndMoney()

        strSql = " select fpoint,fmoney,fgsmoney,fdjmoney from tb_card_member with(nolock) where "

        strSql &= " fmcardno='" & TxtIckh.Text.Trim.Replace("'", "''") & "' and fcmpno='" & gPara.gstrSSTCODE.Trim & "'"
        dstmp = GetDataset(strSql)
        If dstmp.Tables(0).Rows.Count > 0 Then
            dblPoint = GetICMoney(TxtIckh.Text.Trim, "积分")
            dblGsMoney = GetICMoney(TxtIckh.Text.Trim, "工时券")
            dblDjMoney = GetICMoney(TxtIckh.Text.Trim, "代金券")
            dblMoney = GetICMoney(TxtIckh.Text.Trim, "现金")

            ' Starting and current values are set equal here, so before calculate2 adds the items
            ' every Add box would read 0.
            dblNowPoint = dblPoint
            dblNowMoney = dblMoney
            dblNowGsMoney = dblGsMoney
            dblNowDjMoney = dblDjMoney

            TxtJf2.Text = CStr(dblNowPoint)
            TxtJf.Text = CStr(dblPoint)
            TxtJe2.Text = CStr(dblNowMoney)
            TxtJe.Text = CStr(dblMoney)
            TxtGsq2.Text = CStr(dblNowGsMoney)
            TxtGsq.Text = CStr(dblGsMoney)
            TxtDjq2.Text = CStr(dblNowDjMoney)
            TxtDjq.Text = CStr(dblDjMoney)
        End If
    End Sub

    ''' <summary>
    ''' Closes the form without saving, since nothing in this form writes to the database.
    ''' </summary>
    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub
End Class
