' Loads a settled work order and its member-card payment figures into this form. The Validating
' handler looks up the order number in txtWtsh. It joins the settlement header and detail tables,
' which are read from the database named by gPara.gstrSvwName, with the card table. From the first
' row it fills the discount, card-deduction and cost fields, then locks the order field and
' enables printing and cancelling. BtnRead_Click gets an order number from a lookup dialog through
' PWTSH and passes it to the same handler. When the joined query finds nothing, a second query
' picks the message, and the form is reset with InitValue.
Imports MC.clsCardSale

Imports System.Data.SqlClient
Imports FastReport
Imports FastReport.Data


Partial Public Class frmIcJsdbdy
    Inherits FormBasePage

    ''' <summary>
    ''' Settlement-center rows for the loaded settlement number, refilled on each successful read.
    ''' </summary>
    Dim dsJzxx As DataSet
    ''' <summary>
    ''' Points actually used, taken from fcardjf_sjsy, kept apart from pNumCardJF_JE, which comes
    ''' from fcardJf.
    ''' </summary>
    Private pNumCardJF As Double
    ''' <summary>
    ''' Discount rates of the loaded order, rounded to two decimals, and zero when the settlement
    ''' type is not "0".
    ''' </summary>
    Dim gsyhl, xlclyhl, xsclyhl As Double

    Private Sub txtWtsh_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtWtsh.Validating

        ' A loaded order leaves txtWtsh read-only, so validating again after a load does not query
        ' twice.
        If txtWtsh.Text = "" Then Exit Sub
        If txtWtsh.ReadOnly Then Exit Sub
        txtWtsh.Text = QuanJiaoConvert(txtWtsh.Text)
        Dim strSql As String
        Dim gsyh, clyh As Double
        ' When the flag is "T", the query unions a card found by plate number in Tb_card_car with
        ' one found by fpzh in Tb_card_member. Otherwise only the member table is searched.
        If Pstr_CarMemberYkdc = "T" Then
            strSql = "select a.fjsdjh,a.fpzh,a.fdph,a.fzje,a.fgsyhl,a.fxlclyhl,a.fxsclyhl,c.fmcardno,a.fcardDjq,a.fcardGsq,a.fcardJE,a.fcardJf,a.fzje,a.fyszk," & vbNewLine
            strSql = strSql & "b.fgsf,b.fclf,b.fxse,b.fqtf,b.fzxcost,b.fxlcost,b.fxscost,b.fjslx,b.fyzxcost,b.fyxlcost,b.fql,a.fremark,b.fcardjf_sjsy,b.fyhje " & vbNewLine
            strSql = strSql & "from " & gPara.gstrSvwName.Trim & ".dbo.tb_jswts a with(nolock) " & vbNewLine
            strSql = strSql & "join " & gPara.gstrSvwName.Trim & ".dbo.tb_jszxx b with(nolock) on a.fjsdjh=b.fjsdjh " & vbNewLine
            strSql = strSql & "join Tb_card_car c with(nolock) on a.fdph=c.fdph and c.fcmpno='" & gPara.gstrSSTCODE.Trim & "' " & vbNewLine
            ' Doubling single quotes keeps the typed number inside the SQL literal. The
            ' ffjsbz<>'T' filter leaves out settlements whose reversal flag is set.
            strSql = strSql & "where a.ffjsbz<>'T' and a.fwtsh='" & txtWtsh.Text.Trim.Replace("'", "''") & "' " & vbNewLine
            strSql = strSql & " union " & vbNewLine
            strSql = strSql & "select a.fjsdjh,a.fpzh,a.fdph,a.fzje,a.fgsyhl,a.fxlclyhl,a.fxsclyhl,c.fmcardno,a.fcardDjq,a.fcardGsq,a.fcardJE,a.fcardJf,a.fzje,a.fyszk," & vbNewLine
            strSql = strSql & "b.fgsf,b.fclf,b.fxse,b.fqtf,b.fzxcost,b.fxlcost,b.fxscost,b.fjslx,b.fyzxcost,b.fyxlcost,b.fql,a.fremark,b.fcardjf_sjsy,b.fyhje " & vbNewLine
            strSql = strSql & "from " & gPara.gstrSvwName.Trim & ".dbo.tb_jswts a with(nolock) " & vbNewLine
            strSql = strSql & "join " & gPara.gstrSvwName.Trim & ".dbo.tb_jszxx b with(nolock) on a.fjsdjh=b.fjsdjh " & vbNewLine
            strSql = strSql & "join Tb_card_member c with(nolock) on a.fpzh=c.fpzh and c.fcmpno='" & gPara.gstrSSTCODE.Trim & "' " & vbNewLine
            strSql = strSql & "where a.ffjsbz<>'T' and a.fwtsh='" & txtWtsh.Text.Trim.Replace("'", "''") & "'  "
        Else
            strSql = "select a.fjsdjh,a.fpzh,a.fdph,a.fzje,a.fgsyhl,a.fxlclyhl,a.fxsclyhl,c.fmcardno,a.fcardDjq,a.fcardGsq,a.fcardJE,a.fcardJf,a.fzje,a.fyszk," & vbNewLine
            strSql = strSql & "b.fgsf,b.fclf,b.fxse,b.fqtf,b.fzxcost,b.fxlcost,b.fxscost,b.fjslx,b.fyzxcost,b.fyxlcost,b.fql,a.fremark,b.fcardjf_sjsy,b.fyhje " & vbNewLine
            strSql = strSql & "from " & gPara.gstrSvwName.Trim & ".dbo.tb_jswts a with(nolock) " & vbNewLine
            strSql = strSql & "join " & gPara.gstrSvwName.Trim & ".dbo.tb_jszxx b with(nolock) on a.fjsdjh=b.fjsdjh " & vbNewLine
            strSql = strSql & "join Tb_card_member c with(nolock) on a.fpzh=c.fpzh and c.fcmpno='" & gPara.gstrSSTCODE.Trim & "' " & vbNewLine
            strSql = strSql & "where a.ffjsbz<>'T' and a.fwtsh='" & txtWtsh.Text.Trim.Replace("'", "''") & "'  "
        End If

        ' Only the first row is used. If the union returns both a car-card row and a member-card
        ' row, which one comes first is not fixed by the query.
        Dim ds As DataSet = GetDataset(strSql)
        If ds.Tables(0).Rows.Count > 0 Then
            txtJsdjh.Text = ds.Tables(0).Rows(0)("fjsdjh").ToString.Trim
            ' Removes the PIcStart prefix so the box shows only the rest. For example, prefix "AB"
            ' and card "AB1234" show "1234".
            TxtXkIckh.Text = ds.Tables(0).Rows(0)("fmcardno").ToString.Trim.Substring(PIcStart.Trim.Length)

            ' Type "0" fills the discount rates and amounts from the record. Any other type shows
            ' them all as 0.00.
            If ds.Tables(0).Rows(0)("fjslx").ToString.Trim = "0" Then
                CmbJslx.Text = "维修保养"
                txtGsyhl.Text = ds.Tables(0).Rows(0)("fgsyhl").ToString.Trim
                txtPjyhl.Text = ds.Tables(0).Rows(0)("fxlclyhl").ToString.Trim
                txtXsyhl.Text = ds.Tables(0).Rows(0)("fxsclyhl").ToString.Trim
                txtGsyh.Text = Format(CDbl(ds.Tables(0).Rows(0)("fyzxcost").ToString.Trim), "###0.00")
                txtclyh.Text = Format(CDbl(ds.Tables(0).Rows(0)("fyxlcost").ToString.Trim), "###0.00")

                ' Format returns text, which is converted back to Double, so each value is rounded
                ' to two decimals. For example, 0.856 becomes "0.86", then 0.86.
                gsyhl = Format(CDbl(txtGsyhl.Text.ToString.Trim), "###0.00")
                xlclyhl = Format(CDbl(txtPjyhl.Text.ToString.Trim), "###0.00")
                xsclyhl = Format(CDbl(txtXsyhl.Text.ToString.Trim), "###0.00")
                gsyh = Format(CDbl(txtGsyh.Text.ToString.Trim), "###0.00")
                clyh = Format(CDbl(txtclyh.Text.ToString.Trim), "###0.00")
            Else
                CmbJslx.Text = "钣金油漆"
                txtGsyhl.Text = "0.00"
                txtPjyhl.Text = "0.00"
                txtXsyhl.Text = "0.00"
                txtGsyh.Text = "0.00"
                txtclyh.Text = "0.00"

                gsyhl = 0
                xlclyhl = 0
                xsclyhl = 0
                gsyh = 0
                clyh = 0
            End If
            ' These card amounts are class fields declared outside this code, rounded the same way
            ' as the rates.
            pNumCardGSQ = Format(CDbl(ds.Tables(0).Rows(0)("fcardGsq").ToString.Trim), "###0.00")
            pNumCardDJQ = Format(CDbl(ds.Tables(0).Rows(0)("fcardDjq").ToString.Trim), "###0.00")
            pNumCardJE = Format(CDbl(ds.Tables(0).Rows(0)("fcardJE").ToString.Trim), "###0.00")
            pNumCardJF_JE = Format(CDbl(ds.Tables(0).Rows(0)("fcardJf").ToString.Trim), "###0.00")
            pNumCardJF = Format(CDbl(ds.Tables(0).Rows(0)("fcardjf_sjsy").ToString.Trim), "###0.00")

            txt_cardGsq.Text = pNumCardGSQ
            txt_cardGsqDk.Text = pNumCardGSQ
            txt_cardDjq.Text = pNumCardDJQ
            txt_CardXj.Text = pNumCardJE
            txt_CardJf.Text = pNumCardJF_JE
            ' Total card deduction is the sum of the four amounts. For example, 10 + 20 + 30 + 5
            ' shows "65.00".
            txtDkhj.Text = Format(pNumCardGSQ + pNumCardDJQ + pNumCardJE + pNumCardJF_JE, "###0.00")

            ED_GSF.Text = ds.Tables(0).Rows(0)("fgsf").ToString.Trim
            ED_XLPJJE.Text = ds.Tables(0).Rows(0)("fclf").ToString.Trim
            ED_XSPJJE.Text = ds.Tables(0).Rows(0)("fxse").ToString.Trim
            tx_ssqthj.Text = ds.Tables(0).Rows(0)("fqtf").ToString.Trim
            txtql.Text = ds.Tables(0).Rows(0)("fql").ToString.Trim

            tx_gshj.Text = Format(CDbl(ds.Tables(0).Rows(0)("fzxcost").ToString.Trim), "###0.00")
            tx_xlclhj.Text = Format(CDbl(ds.Tables(0).Rows(0)("fxlcost").ToString.Trim), "###0.00")
            tx_xsclhj.Text = Format(CDbl(ds.Tables(0).Rows(0)("fxscost").ToString.Trim), "###0.00")
            tx_qthj.Text = Format(CDbl(ds.Tables(0).Rows(0)("fqtf").ToString.Trim), "###0.00")

            ' The total is recomputed from the four rounded cost boxes, while Ed_bcyszk shows the
            ' stored fzje. For example, 100 + 200 + 50 + 0 gives "350.00".
            Ed_Zje.Text = Format((CDbl(tx_gshj.Text.ToString.Trim) + CDbl(tx_xlclhj.Text.ToString.Trim) + CDbl(tx_xsclhj.Text.ToString.Trim) + CDbl(tx_qthj.Text.ToString.Trim)), "###0.00").ToString.Trim
            Ed_bcyszk.Text = ds.Tables(0).Rows(0)("fzje").ToString.Trim
            ED_SKJE.Text = ds.Tables(0).Rows(0)("fyszk").ToString.Trim

            ED_YHJE.Text = Format(CDbl(ds.Tables(0).Rows(0)("fyhje").ToString.Trim), "###0.00")
            txtRemark.Text = ds.Tables(0).Rows(0)("fremark").ToString.Trim
            ' The prefix is added back to form the full card number. If get_cardInfo fails, the
            ' form is cleared and nothing is locked.
            If Not get_cardInfo(PIcStart.Trim + TxtXkIckh.Text.ToString.Trim, "ICKH", "XK") Then
                txtWtsh.Text = ""
                InitValue()
                Exit Sub
            End If

            ' Vehicle details are filled only when exactly one Tb_card_car row matches the plate,
            ' the card and the company code.
            If Pstr_CarMemberYkdc = "T" Then
                strSql = "select * from Tb_card_car with(nolock) where fdph='" & ds.Tables(0).Rows(0)("fdph").ToString.Trim.Replace("'", "''") & "' and fmcardno='" & (PIcStart.Trim & TxtXkIckh.Text.Trim).Replace("'", "''") & "' and fcmpno='" & gPara.gstrSSTCODE.Trim & "' "
                Dim ds_car As DataSet = GetDataset(strSql)
                If ds_car.Tables(0).Rows.Count = 1 Then
                    txtXkDph.Text = ds_car.Tables(0).Rows(0)("fdph").ToString.Trim
                    txtXkpzh.Text = ds_car.Tables(0).Rows(0)("fpzh").ToString.Trim
                    txtXkcllx.Text = ds_car.Tables(0).Rows(0)("fcllx").ToString.Trim
                    TxtXklzrq.Text = Format(ds_car.Tables(0).Rows(0)("flzrq"), "yyyy-MM-dd")
                    txtXklxr.Text = ds_car.Tables(0).Rows(0)("flxr").ToString.Trim
                    txtxkmobile.Text = ds_car.Tables(0).Rows(0)("fmobile").ToString.Trim
                    TxtXklxdh.Text = ds_car.Tables(0).Rows(0)("flxdh").ToString.Trim
                End If
            End If

            '''''是否有结算中心的数据
            strSql = "select * from " & gPara.gstrSvwName.Trim & ".dbo.tb_jszxx with(nolock) where fjsdjh='" & txtJsdjh.Text.Trim.Replace("'", "''") & "' " & vbCrLf
            ' Kept in dsJzxx for the print and cancel actions enabled below.
            dsJzxx = GetDataset(strSql)

            ' Locking txtWtsh and disabling BtnRead stops another order being read until the form
            ' is reset.
            Me.BtnPrint.Enabled = True
            Me.btnPrint_dj.Enabled = True
            Me.BtnXkCancel.Enabled = True
            txtWtsh.ReadOnly = True
            BtnRead.Enabled = False
        Else
            ' This fallback has no joins and no reversal filter, so it tells an unknown order
            ' apart from one the joined query dropped.
            strSql = "select fjsdjh,ffjsbz from " & gPara.gstrSvwName.Trim & ".dbo.tb_jswts with(nolock) where fwtsh='" & txtWtsh.Text.Trim.Replace("'", "''") & "'  "
            ds = GetDataset(strSql)
            ' No row at all means the order number is unknown. A row means the order exists but
            ' the joined query returned nothing. That case is reported as a reversed settlement
            ' only when the reversal flag is set, and otherwise as a missing card.
            If ds.Tables(0).Rows.Count = 0 Then
                MsgBox("委托工单【" & txtWtsh.Text.Trim & "】不存在", MsgBoxStyle.Exclamation, "系统提示")
            ElseIf ds.Tables(0).Rows(0)("ffjsbz").ToString.Trim = "T" Then
                MsgBox("委托工单【" & txtWtsh.Text.Trim & "】已被撤销结算", MsgBoxStyle.Exclamation, "系统提示")
            Else
                MsgBox("委托工单【" & txtWtsh.Text.Trim & "】未找到对应的会员卡信息", MsgBoxStyle.Exclamation, "系统提示")
            End If
            ' Clears the field and resets the form so a bad number leaves no stale figures behind.
            txtWtsh.Text = ""
            InitValue()
            txtWtsh.Focus()
            Exit Sub
        End If

    End Sub

    Private Sub BtnRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRead.Click
        ' Cleared first, so closing the dialog without a choice leaves it empty and the method
        ' stops at the check below.
        PWTSH = ""
        Dim frmListWtsh As New frmLookWts_PZH("", "", "")
        frmListWtsh.ShowDialog()
        frmListWtsh.Dispose()
        If PWTSH = "" Then Exit Sub
        txtWtsh.Text = PWTSH
        ' Called directly with Nothing arguments, which the handler never reads. It loads the
        ' order without waiting for the text box to lose focus.
        txtWtsh_Validating(Nothing, Nothing)
    End Sub

End Class
