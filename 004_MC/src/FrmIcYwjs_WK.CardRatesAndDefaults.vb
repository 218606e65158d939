' Works out the card discount rates for the car being settled, lists the card's usable package
' items, and fills the plate and repair-type pickers. GetCardYhl builds pipe-delimited sets of
' every card class, repair type and vehicle category. It copies the currently valid discount rules
' into a temp table named per station and user, and picks the first rule that matches the card
' class, vehicle category, repair type and card age. BindCardNew prices points items with
' pNumCardJF_PRICE, so that field must be set before it runs. InitValue resets every shared field
' and control that these methods fill or read.
Partial Public Class FrmIcYwjs_WK
    Inherits FormBasePage

    ''' <summary>
    ''' Enter moves focus forward to the next control, including nested ones and ignoring tab stops,
    ''' and does not wrap past the last one. While txtRemark has focus, Enter is left alone.
    ''' </summary>
    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = Chr(13) And Me.ActiveControl.Name <> "txtRemark" Then
            Me.SelectNextControl(Me.ActiveControl, True, False, True, False) 'activecontrol为当前正在操作的控件
        End If
    End Sub

    ''' <summary>
    ''' Clears the card cash, card amount and deduction total, then sets the three rate boxes and
    ''' gsyhl, xlclyhl and xsclyhl. The rates are formatted to two decimals, so a stored 0.9 becomes
    ''' "0.90".
    ''' </summary>
    Public Sub GetCardYhl()
        Me.txt_CardXj.Text = "0.00"
        pNumCardJE = 0
        Me.txtDkhj.Text = "0.00"
        '取结算车的优惠率
        If strJslx = "钣金油漆" Then
            Me.txtGsyhl.Text = "0.00"
            Me.txtPjyhl.Text = "0.00"
            Me.txtXsyhl.Text = "0.00"
            Me.txt_cardGsq.Text = "0.00"
            Me.txtGsyh.Text = "0.00"
            Me.txtclyh.Text = "0.00"
            Me.txt_cardGsqDk.Text = "0.00"
            Me.txt_cardDjq.Text = "0.00"
            Me.txt_CardJf.Text = "0.00"
            pNumCardGSQ = 0
            pNumCardDJQ = 0
            pNumCardJF_JE = 0
            pNumCardJF = 0
            Me.txtGsyh.ReadOnly = True
            Me.txtclyh.ReadOnly = True
            Exit Sub
        Else
            Me.txtGsyh.ReadOnly = False
            Me.txtclyh.ReadOnly = False
        End If
        Dim strSql As String = ""
        Dim mySet As DataSet
        Dim sqlWhere As String = ""

        ' Each set ends with a trailing pipe, for example "A|B|". An empty table gives an empty
        ' set.
        strSql = "select fclsno from tb_card_class with(nolock) where fcmpno='" & gPara.gstrSSTCODE.Trim & "' "
        mySet = GetDatasetNoSchema(strSql)
        Dim n, m, k As Integer
        strClassSet = ""
        For n = 0 To mySet.Tables(0).Rows.Count - 1
            strClassSet = strClassSet & mySet.Tables(0).Rows(n)("fclsno").ToString.Trim & "|"
        Next

        strSql = "select fxllx from " & gPara.gstrSvwName.Trim & ".dbo.tb_xllx with(nolock)  "
        mySet = GetDatasetNoSchema(strSql)
        strMyXllxSet = ""
        For m = 0 To mySet.Tables(0).Rows.Count - 1
            strMyXllxSet = strMyXllxSet & mySet.Tables(0).Rows(m)("fxllx").ToString.Trim & "|"
        Next

        strSql = "select fcxdl from " & gPara.gstrSvwName.Trim & ".dbo.tb_crmcxdl with(nolock)  "
        mySet = GetDatasetNoSchema(strSql)
        strMyCxdlSet = ""
        For k = 0 To mySet.Tables(0).Rows.Count - 1
            strMyCxdlSet = strMyCxdlSet & mySet.Tables(0).Rows(k)("fcxdl").ToString.Trim & "|"
        Next
        ' The table name combines station code and user ID, so concurrent users get separate
        ' tables. It is dropped first because SELECT INTO fails if the table already exists.
        DropTable("tempYhl" & gPara.gstrSSTCODE.Trim & gPara.gstrUserID.Trim)
        strSql = " SELECT fgsdisc,fwxcldisc,fxscldisc,fageB,fageE," & vbCrLf
        ' A blank column in a rule is replaced by the full set, so the rule matches any value. For
        ' example, fxllx '' becomes 'A|B|', and '|A|B||' contains '|A|'.
        strSql = strSql & " (case when fxllx='' then '" & Replace(strMyXllxSet, "'", "''") & "' else fxllx end) as fxllx ," & vbCrLf
        strSql = strSql & " (case when fcllx='' then '" & Replace(strMyCxdlSet, "'", "''") & "' else fcllx end) as fcllx, " & vbCrLf
        strSql = strSql & " (case when fclsno='' then '" & Replace(strClassSet, "'", "''") & "' else fclsno end) as fclsno " & vbCrLf
        strSql = strSql & " into tempYhl" & gPara.gstrSSTCODE.Trim & gPara.gstrUserID.Trim & " from Tb_card_discountrule with(nolock) where fcmpno='" & gPara.gstrSSTCODE.Trim & "' " & vbCrLf
        ' AND binds tighter than OR, so the date window only applies to rules with Fisvalid='T'.
        ' Begin and end are inclusive, and they are compared as yyyy-mm-dd text.
        strSql = strSql & " and (Fisvalid='F' or Fisvalid='T' and convert(char(10),Fvalidbegin,120)<=convert(char(10),getdate(),120) and convert(char(10),Fvalidend,120)>=convert(char(10),getdate(),120))"
        If ExecuteSQLCommand(strSql) = False Then
            MsgBox("获取优惠率临时表失败!", vbOKOnly + MsgBoxStyle.Exclamation, "系统提示")
            Exit Sub
        End If
        sqlWhere = " where 1=1"
        ' Wrapping both sides in pipes forces whole-token matches. For example, class '1' matches
        ' '|12|1|' through '|1|' but does not match '|12|'. The class filter is always applied;
        ' the vehicle category and repair type filters are only added when those values are
        ' non-empty.
        sqlWhere = sqlWhere & " and charindex('|" & Replace(strClass.ToString.Trim, "'", "''") & "|','|'+fclsno+'|')>0"
        If strMyCxdl <> "" Then sqlWhere = sqlWhere & " and charindex('|" & Replace(strMyCxdl.ToString.Trim, "'", "''") & "|','|'+fcllx+'|')>0"
        If strMyXllx <> "" Then sqlWhere = sqlWhere & " and charindex('|" & Replace(strMyXllx.ToString.Trim, "'", "''") & "|','|'+fxllx+'|')>0"
        ' datediff(m) counts the month boundaries crossed between TxtXklzrq and today. A rule
        ' matches when fageB <= age < fageE, so with 0 and 12 an age of 11 matches and 12 does
        ' not.
        sqlWhere = sqlWhere & " and datediff(m,'" & Replace(TxtXklzrq.Text.Trim, "'", "''") & "',getdate())>=fageB and datediff(m,'" & Replace(TxtXklzrq.Text.Trim, "'", "''") & "',getdate())<fageE "
        strSql = "select * from tempYhl" & gPara.gstrSSTCODE.Trim & gPara.gstrUserID.Trim & " with(nolock)" & sqlWhere
        mySet = GetDatasetNoSchema(strSql)
        ' With no matching rule, the temp table is dropped, and the rates and discount amounts
        ' fall back to zero.
        If mySet.Tables(0).Rows.Count = 0 Then
            MsgBox("没有找到该卡的优惠规则!", vbOKOnly + MsgBoxStyle.Information, "系统提示")
            DropTable("tempYhl" & gPara.gstrSSTCODE.Trim & gPara.gstrUserID.Trim)
            Me.txtGsyhl.Text = "0.00"
            Me.txtPjyhl.Text = "0.00"
            Me.txtXsyhl.Text = "0.00"
            Me.txtGsyh.Text = "0.00"
            Me.txtclyh.Text = "0.00"

            gsyhl = Format(CDbl(Me.txtGsyhl.Text.ToString.Trim), "###0.00")
            xlclyhl = Format(CDbl(Me.txtPjyhl.Text.ToString.Trim), "###0.00")
            xsclyhl = Format(CDbl(Me.txtXsyhl.Text.ToString.Trim), "###0.00")

            Exit Sub
        End If
        ' When several rules match, only the first row returned is used.
        Me.txtGsyhl.Text = mySet.Tables(0).Rows(0)("fgsdisc").ToString.Trim
        Me.txtPjyhl.Text = mySet.Tables(0).Rows(0)("fwxcldisc").ToString.Trim
        Me.txtXsyhl.Text = mySet.Tables(0).Rows(0)("fxscldisc").ToString.Trim
        gsyhl = Format(CDbl(Me.txtGsyhl.Text.ToString.Trim), "###0.00")
        xlclyhl = Format(CDbl(Me.txtPjyhl.Text.ToString.Trim), "###0.00")
        xsclyhl = Format(CDbl(Me.txtXsyhl.Text.ToString.Trim), "###0.00")
        DropTable("tempYhl" & gPara.gstrSSTCODE.Trim & gPara.gstrUserID.Trim)
    End Sub

    ''' <summary>
    ''' Loads the card's items with quantity above zero, filters them by type and expiry, and binds
    ''' them to DgvCardPack through dtCardNew.
    ''' </summary>
    Public Sub BindCardNew(ByVal Cardno As String)
        Dim sqlStr As String
        Dim mySet As DataSet
        Dim strFKJF_CLjfyes As String = "F"
        ' When this parameter is "T", '礼品' items are included for '维修保养' settlements.
        strFKJF_CLjfyes = GetParaValue("启用结算礼品领取").ToString.Trim
        'fcalctype:0=按明细金额;1=按结算金额
        sqlStr = "select distinct cast('0' as numeric(18,2)) as fzfje,a.fno,a.Fdjh,a.Fpackno,a.Fmcardno,a.Fitemno,a.Fitemtype,a.Fitemname," & vbCrLf
        ' '积分' items take pNumCardJF_PRICE instead of their stored price.
        sqlStr = sqlStr & "a.Fqty as fsl,case when a.fitemtype<>'积分' then a.Fprice else " & pNumCardJF_PRICE.ToString.Trim & " end as Fprice," & vbCrLf
        sqlStr = sqlStr & "a.Fremark,a.Fvalidlimit,convert(char(10),flimitdate,120)as Flimitdate," & vbCrLf
        sqlStr = sqlStr & "a.Fdiscrate,a.Fdiscmoney,a.Famoney,a.Fbmoney,a.fpackname,a.flimittype,a.fvaliddays," & vbCrLf
        sqlStr = sqlStr & "a.fxllx,a.fminmoney,a.fmaxmoney,a.fcalctype,a.Fsetno,a.fkjtc " & vbCrLf
        sqlStr = sqlStr & "from Tb_card_itemdetail a with(nolock) " & vbCrLf
        sqlStr = sqlStr & "where a.fcmpno='" & gPara.gstrSSTCODE.Trim & "' and a.Fqty>0 and a.fmcardno='" & Replace(Cardno, "'", "''") & "' "
        ' '钣金油漆' allows only '现金'. '维修保养' allows '现金', '工时券' and '代金券'; it adds '积分' when the
        ' points price is above zero or the station code equals one fixed value, and adds '礼品'
        ' when the parameter is "T". Any other settlement type gets no item-type filter.
        If strJslx = "钣金油漆" Then
            sqlStr = sqlStr & "and (a.fitemtype='现金')" & vbCrLf
        ElseIf strJslx = "维修保养" Then
            If strFKJF_CLjfyes = "T" Then   '启用礼品可兑换项目
                If pNumCardJF_PRICE > 0 Then
                    sqlStr = sqlStr & "and (a.fitemtype='现金' or a.fitemtype='工时券' or a.fitemtype='代金券' or a.fitemtype='积分' or a.fitemtype='礼品' )" & vbCrLf
                ElseIf gPara.gstrSSTCODE.Trim = "74308440" Then
                    sqlStr = sqlStr & "and (a.fitemtype='现金' or a.fitemtype='工时券' or a.fitemtype='代金券' or a.fitemtype='礼品' or a.fitemtype='积分')" & vbCrLf
                Else
                    sqlStr = sqlStr & "and (a.fitemtype='现金' or a.fitemtype='工时券' or a.fitemtype='代金券' or a.fitemtype='礼品' )" & vbCrLf
                End If
            Else    '禁止礼品公司可兑换
                If pNumCardJF_PRICE > 0 Then
                    sqlStr = sqlStr & "and (a.fitemtype='现金' or a.fitemtype='工时券' or a.fitemtype='代金券' or a.fitemtype='积分' )" & vbCrLf
                ElseIf gPara.gstrSSTCODE.Trim = "74308440" Then
                    sqlStr = sqlStr & "and (a.fitemtype='现金' or a.fitemtype='工时券' or a.fitemtype='代金券'  or a.fitemtype='积分')" & vbCrLf
                Else
                    sqlStr = sqlStr & "and (a.fitemtype='现金' or a.fitemtype='工时券' or a.fitemtype='代金券')" & vbCrLf
                End If
            End If
        End If
        ' An item passes if it has no validity limit, or if its limit date is today or later.
        sqlStr = sqlStr & "and (a.fvalidlimit='F' or (a.fvalidlimit='T' and convert(char(10),a.flimitdate,120)>=convert(char(10),getdate(),120))) " & vbCrLf
        ' Within each item type, items that expire sooner are listed first.
        sqlStr = sqlStr & "order by a.Fitemtype,convert(char(10),flimitdate,120)"
        mySet = GetDatasetNoSchema(sqlStr)
        ' The copy keeps dtCardNew independent of the fetched DataSet.
        dtCardNew = mySet.Tables(0).Copy

        '设置编辑列
        dtCardNew.Columns("fzfje").ReadOnly = False

        subBindGrid(DgvCardPack, dtCardNew)

    End Sub

    ''' <summary>
    ''' Loads the card's other registered plates, excluding the current one. The current plate is
    ''' then added last and selected, so it appears once even though the query leaves it out.
    ''' </summary>
    Public Sub BindCmbDPH(ByVal Cardno As String)
        Dim strSql As String
        strSql = "select fdph from Tb_card_car with(nolock) where fcmpno='" & gPara.gstrSSTCODE.Trim & "' and fmcardno='" & Replace(Cardno, "'", "''") & "' and fdph<>'" & Replace(Me.txtXkDph.Text.Trim, "'", "''") & "'"
        subAddCmb(strSql, Me.cmbDph, False)
        Me.cmbDph.Items.Add(Me.txtXkDph.Text.Trim)
        Me.cmbDph.Text = Me.txtXkDph.Text.Trim
        Me.cmbDph.Enabled = True
    End Sub

    ''' <summary>
    ''' Clears the customer, card, amount and discount fields and detaches the grids.
    ''' pNumCardJF_PRICE returns to 0, and strCardJF_GSQ returns to "F".
    ''' </summary>
    Public Sub InitValue()
        strClass = ""
        strMyCxdl = ""
        strMyXllx = ""
        strMyYwjd = ""
        strMyxlrq = ""
        strMyGls = "0.00"
        TxtXkIckh.Text = ""
        TxtXkClass.Text = ""
        txtTotalJf.Text = ""
        Txtpoint.Text = ""
        lblMsg.Text = ""
        txtRemark.Text = ""
        txtXkpzh.Text = ""
        txtXkcllx.Text = ""
        txtClxz.Text = ""
        txtXkDph.Text = ""
        cmbDph.Items.Clear()
        cmbDph.Text = Nothing
        TxtXklxdh.Text = ""
        TxtXklzrq.Text = ""
        txtxkmobile.Text = ""
        TxtXkkhmc.Text = ""
        txtXklxr.Text = ""
        txtGsyhl.Text = "0.00"
        txtPjyhl.Text = "0.00"
        txtXsyhl.Text = "0.00"
        txtJsdjh.Text = ""
        txtWtsh.Text = ""

        cmbxllx.Text = Nothing
        tx_gshj.Text = "0.00"
        tx_xlclhj.Text = "0.00"
        tx_xsclhj.Text = "0.00"
        tx_qthj.Text = "0.00"

        ED_GSF.Text = "0.00"
        ED_XLPJJE.Text = "0.00"
        ED_XSPJJE.Text = "0.00"
        tx_ssqthj.Text = "0.00"
        Ed_Zje.Text = "0.00"
        ED_YHJE.Text = "0.00"
        Ed_bcyszk.Text = "0.00"
        ED_SKJE.Text = "0.00"
        txtDkhj.Text = "0.00"
        txtql.Text = "0.00"
        txtRemark.Text = ""
        txtDmsPZH.Text = ""

        txt_cardGsq.Text = "0.00"
        txt_cardGsqDk.Text = "0.00"
        txt_cardDjq.Text = "0.00"
        txt_CardXj.Text = "0.00"
        txt_CardJf.Text = "0.00"
        txtGsyh.Text = "0.00"
        txtclyh.Text = "0.00"

        lnGsmoney = 0
        lnDjmoney = 0
        lnMoney = 0
        lnAddPoint = 0
        lnOldPoint = 0
        lnNewPoint = 0
        lnljfy = 0
        lnTotalPoint = 0

        pNumCardGSQ = 0
        pNumCardDJQ = 0
        pNumCardJE = 0
        pNumCardJF_JE = 0
        pNumCardJF = 0
        pNumCardJF_PRICE = 0
        strCardJF_GSQ = "F"

        pNumCardJF_Max = 0
        pNumCardGSQ_Max = 0
        pNumCardDJQ_Max = 0
        strFKCLPP = ""
        strFisrtJFDate = ""
        Me.DgvCardPack.DataSource = Nothing
        dtXlgw = Nothing
        dtWxpj = Nothing
        dgvXlgw.DataSource = Nothing
        dgvWxpj.DataSource = Nothing

        Dms_Cy_Wxclf = 0
        Dms_Cy_Wxgsf = 0
    End Sub

    ''' <summary>
    ''' Fills cmbxllx from the same repair-type table that GetCardYhl uses to build its full
    ''' repair-type set.
    ''' </summary>
    Public Sub GetXllx()
        Dim strSql As String
        strSql = "select fxllx from " & gPara.gstrSvwName.Trim & ".dbo.tb_xllx "
        subAddCmb(strSql, cmbxllx, False)

    End Sub

End Class
