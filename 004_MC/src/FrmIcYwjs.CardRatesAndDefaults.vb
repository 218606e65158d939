' Supports the card side of a settlement screen: it resets the form, finds a membership card's
' discount rates, loads the card's usable items into a grid and fills the plate-number and
' repair-type combos. GetCardYhl builds a temp table from Tb_card_discountrule, one per store code
' and user ID. In that table, blank rule columns are replaced by pipe-joined lists of every known
' value. It then filters the table with strClass, strMyCxdl, strMyXllx and the vehicle age taken
' from TxtXklzrq. Those values, strJslx and pNumCardJF_PRICE are shared form state, and InitValue
' clears all of them. BindCardNew reads pNumCardJF_PRICE, so it gives the intended points price
' only after that field is set.
Imports FastReport
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports DBUtility.ComFunction
Imports SendMessage.MessageHelper


Partial Public Class FrmIcYwjs
    Inherits MC.FormBasePage


    ''' <summary>
    ''' Enter moves focus to the next control in tab order, except inside txtRemark, where Enter is
    ''' left to the box itself.
    ''' </summary>
    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = ChrW(13) And Not Me.ActiveControl.Name = "txtRemark" Then
            Me.SelectNextControl(Me.ActiveControl, True, False, True, False)
        End If
    End Sub

    ''' <summary>
    ''' Zeroes the card cash and deduction totals, then sets txtGsyhl/txtPjyhl/txtXsyhl and
    ''' gsyhl/xlclyhl/xsclyhl either to zero or to the first matching discount rule.
    ''' </summary>
    Public Sub GetCardYhl()
        txt_CardXj.Text = "0.00"
        pNumCardJE = 0
        txtDkhj.Text = "0.00"
        ' For 钣金油漆 settlement no card discount applies, so every rate, voucher and points field is
        ' zeroed and the manual discount boxes are locked.
        If strJslx = "钣金油漆" Then '取钣金的优惠率

            txtGsyhl.Text = "0.00"
            txtPjyhl.Text = "0.00"
            txtXsyhl.Text = "0.00"

            txt_cardGsq.Text = "0.00"
            txtGsyh.Text = "0.00"
            txtclyh.Text = "0.00"

            txt_cardGsqDk.Text = "0.00"

            txt_cardDjq.Text = "0.00"


            txt_CardJf.Text = "0.00"


            pNumCardGSQ = 0
            pNumCardDJQ = 0
            pNumCardJF_JE = 0
            pNumCardJF = 0
            txtGsyh.ReadOnly = True
            txtclyh.ReadOnly = True
        Else  '取快修的优惠率
            txtGsyh.ReadOnly = False
            txtclyh.ReadOnly = False

            Dim sSql As String = "", sWhere As String = ""
            Dim ds As DataSet

            ' Builds a pipe-terminated list of the store's card classes, e.g. "A|B|". It stands in
            ' for rules whose fclsno is blank, so those rules match any class.
            sSql = "select fclsno from tb_card_class with(nolock) where fcmpno='" & gPara.gstrSSTCODE.Trim & "' "
            ds = GetDatasetNoSchema(sSql)
            Dim i As Integer

            strClassSet = ""
            For i = 0 To ds.Tables(0).Rows.Count - 1
                strClassSet = strClassSet & ds.Tables(0).Rows(i).Item("fclsno").ToString.Trim & "|"
            Next

            ' Same wildcard list for repair types, read from the database named by gstrSvwName.
            sSql = "select fxllx from " & gPara.gstrSvwName.Trim & ".dbo.tb_xllx with(nolock)  "
            ds = GetDatasetNoSchema(sSql)
            Dim ii As Integer
            strMyXllxSet = ""
            For ii = 0 To ds.Tables(0).Rows.Count - 1
                strMyXllxSet = strMyXllxSet & ds.Tables(0).Rows(ii).Item("fxllx").ToString.Trim & "|"
            Next

            ' Same wildcard list for vehicle categories.
            sSql = "select fcxdl from " & gPara.gstrSvwName.Trim & ".dbo.tb_crmcxdl with(nolock)  "
            ds = GetDatasetNoSchema(sSql)
            Dim iii As Integer
            strMyCxdlSet = ""
            For iii = 0 To ds.Tables(0).Rows.Count - 1
                strMyCxdlSet = strMyCxdlSet & ds.Tables(0).Rows(iii).Item("fcxdl").ToString.Trim & "|"
            Next

            '生成临时表
            Call DropTable("tempYhl" & gPara.gstrSSTCODE.Trim & gPara.gstrUserID.Trim)
            ' The temp table is named from store code plus user ID and is dropped first to clear
            ' any leftover. It keeps only rules with Fisvalid='F', or rules valid today with dates
            ' compared as yyyy-mm-dd text.
            sSql = " SELECT fgsdisc,fwxcldisc,fxscldisc,fageB,fageE," & vbCrLf & _
                 " (case when fxllx='' then '" & Replace(strMyXllxSet, "'", "''") & "' else fxllx end) as fxllx ," & vbCrLf & _
                 " (case when fcllx='' then '" & Replace(strMyCxdlSet, "'", "''") & "' else fcllx end) as fcllx, " & vbCrLf & _
                 " (case when fclsno='' then '" & Replace(strClassSet, "'", "''") & "' else fclsno end) as fclsno " & vbCrLf & _
                 " into tempYhl" & gPara.gstrSSTCODE.Trim & gPara.gstrUserID.Trim & " from Tb_card_discountrule with(nolock) where fcmpno='" & gPara.gstrSSTCODE.Trim & "' " & vbCrLf & _
                 " and (Fisvalid='F' or Fisvalid='T' and convert(char(10),Fvalidbegin,120)<=convert(char(10),getdate(),120) and convert(char(10),Fvalidend,120)>=convert(char(10),getdate(),120))"
            ' On failure the rate fields keep their previous values, though the card totals above
            ' are already zeroed.
            If Not ExecuteSQLCommand(sSql) Then
                MsgBox("获取优惠率临时表失败!", MsgBoxStyle.Exclamation, "系统提示")
                Exit Sub
            End If

            sWhere = " where 1=1"
            ' Both sides are wrapped in pipes so only whole entries match: class "A" finds "|A|B|"
            ' but not "|AB|". The class test is always applied; vehicle-type and repair-type tests
            ' are added only when those values are non-empty.
            sWhere = sWhere & " and charindex('|" & Replace(strClass.ToString.Trim, "'", "''") & "|','|'+fclsno+'|')>0"
            If Not strMyCxdl = "" Then
                sWhere = sWhere & " and charindex('|" & Replace(strMyCxdl.ToString.Trim, "'", "''") & "|','|'+fcllx+'|')>0"
            End If
            If Not strMyXllx = "" Then
                sWhere = sWhere & " and charindex('|" & Replace(strMyXllx.ToString.Trim, "'", "''") & "|','|'+fxllx+'|')>0"
            End If
            ' datediff(m) counts month boundaries from TxtXklzrq to today, and the result must lie
            ' in [fageB, fageE). For example, 14 months matches a rule with 12–24 but not one with
            ' 0–12.
            sWhere = sWhere & " and datediff(m,'" & Replace(Me.TxtXklzrq.Text.Trim, "'", "''") & "',getdate())>=fageB and datediff(m,'" & Replace(Me.TxtXklzrq.Text.Trim, "'", "''") & "',getdate())<fageE "
            sSql = "select * from tempYhl" & gPara.gstrSSTCODE.Trim & gPara.gstrUserID.Trim & " with(nolock)" & sWhere
            ds = GetDatasetNoSchema(sSql)
            ' With no matching rule, all rates and discount amounts fall back to zero and the temp
            ' table is dropped before leaving.
            If ds.Tables(0).Rows.Count = 0 Then
                MsgBox("没有找到该卡的优惠规则!", MsgBoxStyle.Information, "系统提示")

                Call DropTable("tempYhl" & gPara.gstrSSTCODE.Trim & gPara.gstrUserID.Trim)
                Me.txtGsyhl.Text = "0.00"
                Me.txtPjyhl.Text = "0.00"
                Me.txtXsyhl.Text = "0.00"

                txtGsyh.Text = "0.00"
                txtclyh.Text = "0.00"

                gsyhl = Format(CDbl(Me.txtGsyhl.Text.ToString.Trim), "###0.00")
                xlclyhl = Format(CDbl(Me.txtPjyhl.Text.ToString.Trim), "###0.00")
                xsclyhl = Format(CDbl(Me.txtXsyhl.Text.ToString.Trim), "###0.00")
                Exit Sub
            End If
            ' Only the first returned row is used; with no ORDER BY, which rule wins among several
            ' matches is left to the server.
            Me.txtGsyhl.Text = ds.Tables(0).Rows(0).Item("fgsdisc").ToString.Trim
            Me.txtPjyhl.Text = ds.Tables(0).Rows(0).Item("fwxcldisc").ToString.Trim
            Me.txtXsyhl.Text = ds.Tables(0).Rows(0).Item("fxscldisc").ToString.Trim

            ' Reads the rates back from the text boxes and formats them to two decimals.
            gsyhl = Format(CDbl(Me.txtGsyhl.Text.ToString.Trim), "###0.00")
            xlclyhl = Format(CDbl(Me.txtPjyhl.Text.ToString.Trim), "###0.00")
            xsclyhl = Format(CDbl(Me.txtXsyhl.Text.ToString.Trim), "###0.00")
            Call DropTable("tempYhl" & gPara.gstrSSTCODE.Trim & gPara.gstrUserID.Trim)
        End If

    End Sub


    '取卡的可用的优惠卡券信息
    Public Sub BindCardNew(ByVal Cardno As String)
        Dim sSql As String = "", ds As DataSet
        Dim stract As String = "F"

        ' The parameter 启用结算礼品领取 replaces the "F" default; "T" adds 礼品 items for 维修保养 settlement.
        stract = GetParaValue("启用结算礼品领取").ToString.Trim

        ' fzfje starts at 0 as the per-row amount to be filled in later. 积分 rows take
        ' pNumCardJF_PRICE instead of their stored Fprice. Only this card's items with Fqty above
        ' zero are read.
        sSql = "select distinct cast('0' as numeric(18,2)) as fzfje,a.fno,a.Fdjh,a.Fpackno,a.Fmcardno,a.Fitemno,a.Fitemtype,a.Fitemname," & vbCrLf & _
                 "a.Fqty as fsl,case when a.fitemtype<>'积分' then a.Fprice else " & pNumCardJF_PRICE.ToString.Trim & " end as Fprice," & vbCrLf & _
                 "a.Fremark,a.Fvalidlimit,convert(char(10),flimitdate,120)as Flimitdate," & vbCrLf & _
                 "a.Fdiscrate,a.Fdiscmoney,a.Famoney,a.Fbmoney,a.fpackname,a.flimittype,a.fvaliddays," & vbCrLf & _
                 "a.fxllx,a.fminmoney,a.fmaxmoney,a.fcalctype,a.Fsetno,a.fkjtc " & vbCrLf & _
                 "from Tb_card_itemdetail a with(nolock) " & vbCrLf & _
                 "where a.fcmpno='" & gPara.gstrSSTCODE.Trim & "' and a.Fqty>0 and a.fmcardno='" & Replace(Cardno, "'", "''") & "' "

        ' 钣金油漆 allows only 现金 items. 维修保养 always allows 现金, 工时券 and 代金券. It adds 积分 when the
        ' points price is above zero, or for the one listed store code, and 礼品 when stract is "T".
        ' Any other strJslx adds no item-type filter.
        If strJslx = "钣金油漆" Then '钣金工单支持
            sSql = sSql & "and (a.fitemtype='现金')" & vbCrLf
        ElseIf strJslx = "维修保养" Then
            '维修保养结算的话，只要积分价大于0，就允许积分兑换配件和礼品
            If stract = "T" Then
                If Not pNumCardJF_PRICE <= 0 Then
                    sSql = sSql & "and (a.fitemtype='现金' or a.fitemtype='工时券' or a.fitemtype='代金券' or a.fitemtype='积分' or a.fitemtype='礼品' )" & vbCrLf
                Else
                    If gPara.gstrSSTCODE.Trim = "74308440" Then
                        sSql = sSql & "and (a.fitemtype='现金' or a.fitemtype='工时券' or a.fitemtype='代金券' or a.fitemtype='礼品' or a.fitemtype='积分')" & vbCrLf
                    Else
                        sSql = sSql & "and (a.fitemtype='现金' or a.fitemtype='工时券' or a.fitemtype='代金券' or a.fitemtype='礼品' )" & vbCrLf
                    End If
                End If

            Else
                If Not pNumCardJF_PRICE <= 0 Then
                    sSql = sSql & "and (a.fitemtype='现金' or a.fitemtype='工时券' or a.fitemtype='代金券' or a.fitemtype='积分' )" & vbCrLf
                Else
                    If gPara.gstrSSTCODE.Trim = "74308440" Then
                        sSql = sSql & "and (a.fitemtype='现金' or a.fitemtype='工时券' or a.fitemtype='代金券'  or a.fitemtype='积分')" & vbCrLf
                    Else
                        sSql = sSql & "and (a.fitemtype='现金' or a.fitemtype='工时券' or a.fitemtype='代金券')" & vbCrLf
                    End If
                End If

            End If


        End If

        ' Keeps items with no validity limit or with a limit date of today or later, sorted by
        ' type and then by expiry date.
        sSql = sSql & "and (a.fvalidlimit='F' or (a.fvalidlimit='T' and convert(char(10),a.flimitdate,120)>=convert(char(10),getdate(),120))) " & vbCrLf & _
            "order by a.Fitemtype,convert(char(10),flimitdate,120)"

        ds = GetDatasetNoSchema(sSql)
        ' The grid is bound to a copy, and fzfje is made writable so the amounts can be assigned.
        dtCardNew = ds.Tables(0).Copy
        dtCardNew.Columns("fzfje").ReadOnly = False
        subBindGrid(Me.DgvCardPack, dtCardNew)
    End Sub


    Public Sub BindCmbDPH(ByVal Cardno As String)
        ' Loads the card's other plates, excluding the current plate, then adds the current one
        ' last and selects it. This way it appears once, even if it is stored on the card.
        subAddCmb("select fdph from Tb_card_car with(nolock) where fcmpno='" & gPara.gstrSSTCODE.Trim & "' and fmcardno='" & Replace(Cardno, "'", "''") & "' and fdph<>'" & Replace(Me.txtXkDph.Text.Trim, "'", "''") & "'", Me.cmbDph, False)
        Me.cmbDph.Items.Add(Me.txtXkDph.Text.Trim)
        Me.cmbDph.Text = Me.txtXkDph.Text.Trim
        Me.cmbDph.Enabled = True
    End Sub

    ''' <summary>
    ''' Returns the form to its empty state: text boxes go to "" or "0.00", numeric totals to 0,
    ''' strCardJF_GSQ to "F", and the grids and their tables are unbound.
    ''' </summary>
    Public Sub InitValue()
        strClass = ""
        strMyCxdl = ""
        strMyXllx = ""
        strMyYwjd = ""
        strMyxlrq = ""
        strMyGls = "0.00"
        Me.TxtXkIckh.Text = ""
        Me.TxtXkClass.Text = ""
        Me.txtTotalJf.Text = ""
        Me.Txtpoint.Text = ""
        Me.lblMsg.Text = ""
        Me.txtRemark.Text = ""
        Me.txtXkpzh.Text = ""
        Me.txtXkcllx.Text = ""
        Me.txtClxz.Text = ""
        Me.txtXkDph.Text = ""
        Me.cmbDph.Items.Clear()
        Me.cmbDph.Text = Nothing
        Me.TxtXklxdh.Text = ""
        Me.TxtXklzrq.Text = ""
        Me.txtxkmobile.Text = ""
        Me.TxtXkkhmc.Text = ""
        Me.txtXklxr.Text = ""
        Me.txtGsyhl.Text = "0.00"
        Me.txtPjyhl.Text = "0.00"
        Me.txtXsyhl.Text = "0.00"
        Me.txtJsdjh.Text = ""
        Me.txtWtsh.Text = ""
        Me.cmbxllx.Text = Nothing
        Me.tx_gshj.Text = "0.00"
        Me.tx_xlclhj.Text = "0.00"
        Me.tx_xsclhj.Text = "0.00"
        Me.tx_qthj.Text = "0.00"
        Me.ED_GSF.Text = "0.00"
        Me.ED_XLPJJE.Text = "0.00"
        Me.ED_XSPJJE.Text = "0.00"
        Me.tx_ssqthj.Text = "0.00"
        Me.Ed_Zje.Text = "0.00"
        Me.ED_YHJE.Text = "0.00"
        Me.Ed_bcyszk.Text = "0.00"
        Me.ED_SKJE.Text = "0.00"
        Me.txtDkhj.Text = "0.00"
        Me.txtql.Text = "0.00"
        Me.txtRemark.Text = ""
        Me.txtDmsPZH.Text = ""
        Me.txt_cardGsq.Text = "0.00"
        Me.txt_cardGsqDk.Text = "0.00"
        Me.txt_cardDjq.Text = "0.00"
        Me.txt_CardXj.Text = "0.00"
        Me.txt_CardJf.Text = "0.00"
        Me.txtGsyh.Text = "0.00"
        Me.txtclyh.Text = "0.00"

        lnGsmoney = 0
        lnDjmoney = 0
        lnMoney = 0
        lnAddPoint = 0
        lnOldPoint = 0
        lnNewPoint = 0 '新的总积分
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

        ' Clearing dtXlgw/dtWxpj together with the grid sources leaves no stale rows from the
        ' previous card.
        Me.DgvCardPack.DataSource = Nothing
        dtXlgw = Nothing
        dtWxpj = Nothing
        dgvXlgw.DataSource = Nothing
        dgvWxpj.DataSource = Nothing
        Dms_Cy_Wxgsf = 0
        Dms_Cy_Wxclf = 0
    End Sub

    Public Sub GetXllx()
        ' Fills the repair-type combo with every fxllx in tb_xllx, with no store filter.
        subAddCmb("select fxllx from " & gPara.gstrSvwName.Trim & ".dbo.tb_xllx ", Me.cmbxllx, False)
    End Sub
End Class
