''' <summary>
''' Lets an operator look up a member card, pick packaged items still held on it, enter quantities
''' to take, commit the take as one SQL batch, and print a voucher. A card is loaded by IcInfo from
''' one of three triggers: the reader button, leaving the card box, or validating a typed number in
''' "C" mode. IcInfo fills the card fields and keeps the expiry and password in form fields. Bind
''' then loads the card's remaining items into DgvLp through dslp, and calculate2 totals them.
''' BtnOk2_Click checks the quantities and, for "现金" rows, the stored password, then builds and runs
''' the batch; BtnCancel2 resets everything for the next card. The session temp table #tempTcdh is
''' created on load and emptied on cancel.
''' </summary>
Public Class FrmIcMemberTclq

    ''' <summary>
    ''' dstmp holds the card row found by the most recent IcInfo call and is replaced on each
    ''' lookup.
    ''' </summary>
    Dim dstmp, dsExItem, dsQuery As DataSet
    ''' <summary>
    ''' Shared by Load, BtnCancel2_Click and BtnOk2_Click; Bind and TxtIckh_Validating declare their
    ''' own local sql, which hides this field.
    ''' </summary>
    Dim sql As String = ""
    ''' <summary>
    ''' Card expiry text set by IcInfo; BtnOk2_Click writes it unchanged into
    ''' Tb_card_operate.fvaliddate.
    ''' </summary>
    Dim strValidate As String = ""
    ''' <summary>
    ''' Card state set by IcInfo, which stops the lookup unless it equals "正常".
    ''' </summary>
    Dim strState As String = ""
    ''' <summary>
    ''' Parsed with CInt in IcInfo, so a non-integer fclsno throws there.
    ''' </summary>
    Dim intClsno As Integer = 0
    Dim myTable As DataTable
    Dim strMyFlag As String = "T"                   '标识
    Dim dblMaxExPercent As Double = 0               '最大优惠率
    ''' <summary>
    ''' Filled from fpassword by IcInfo and cleared by cancel; BtnOk2_Click compares it with PWTSH
    ''' when any "现金" row has a quantity above 0.
    ''' </summary>
    Dim strCzxfpassword As String = String.Empty    '储值消费密码
    Dim strMaxBy As String = ""                     '最大优惠类别
    Dim dblMaxExMoney As Double = 0                 '最大优惠金额
    Dim dblConsume As Double = 0                    '消费总金额
    Dim strWritePoint As String = ""
    Dim strWriteGSQ As String = ""
    Dim strWriteDJQ As String = ""
    Dim strWriteMoney As String = ""
    Dim dblPrintMoney As Double = 0
    Dim strPrintMoney As String = ""
    Dim MstrLb As String = ""
    ''' <summary>
    ''' Backing DataSet of DgvLp, replaced by each Bind; DgvLp_CellClick unlocks and relocks its
    ''' fsel column.
    ''' </summary>
    Dim dslp As DataSet

    ''' <summary>
    ''' Enter (character 13) moves focus forward to the next control in tab order, including
    ''' non-tab-stop and nested controls, and does not wrap past the last one.
    ''' </summary>
    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = ChrW(13) Then Me.SelectNextControl(Me.ActiveControl, True, False, True, False)
    End Sub

    ''' <summary>
    ''' Doubles every single quote so a value can sit inside a '...' literal of the built SQL, e.g.
    ''' a'b becomes a''b; Nothing is returned as Nothing, which string concatenation treats as
    ''' empty.
    ''' </summary>
    Private Function SqlText(ByVal strValue As String) As String
        If strValue Is Nothing Then Return strValue
        Return strValue.Replace("'", "''")
    End Function

    Private Sub FrmIcMemberExchangeRegister_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The "超级用户" account gets a disabled form and skips all setup below, including creation of
        ' #tempTcdh.
        If gPara.gstrUserName.Trim = "超级用户" Then
            MsgBox("超级用户不能开展会员业务,请用其他用户登录!", MsgBoxStyle.Information, "系统提示")
            Enabled = False : Exit Sub
        End If
        TxtYwdjh.ReadOnly = True    '业务单号只读
        ' With auto-generation off, only the designer columns appear, and each is tied below to a
        ' column name returned by Bind's query.
        DgvLp.AutoGenerateColumns = False
        ColBzsm1.DataPropertyName = "Fremark"
        ColXfjzrq1.DataPropertyName = "Flimitdate"
        ColXmmc1.DataPropertyName = "Fitemname"
        ColXmsl1.DataPropertyName = "fsl"
        ColYhbl1.DataPropertyName = "Fdiscrate"
        ColYhje1.DataPropertyName = "Fdiscmoney"
        ColZhje1.DataPropertyName = "Famoney"
        ColZqje1.DataPropertyName = "Fbmoney"
        ColXz1.DataPropertyName = "fsel"
        ColXmbh1.DataPropertyName = "fitemno"
        ColDj.DataPropertyName = "fprice"
        ColXmlb.DataPropertyName = "fitemtype"
        ColTcbh.DataPropertyName = "Fpackno"
        ColDhsl1.DataPropertyName = "fdhsl"
        Collimittype.DataPropertyName = "flimittype"
        Colvaliddays.DataPropertyName = "fvaliddays"
        Colopername.DataPropertyName = "fopername"
        colxllx2.DataPropertyName = "fxllx"
        Colminmoney.DataPropertyName = "fminmoney"
        Colmaxmoney.DataPropertyName = "fmaxmoney"
        ColXfbh1.DataPropertyName = "fdjh"
        ColTcmc.DataPropertyName = "fpackname"
        ColFno.DataPropertyName = "fno"
        ColXmjbh.DataPropertyName = "Fsetno"
        ColJsff.DataPropertyName = "fcalctype"


        ColBzsm1.ReadOnly = True
        ColXfjzrq1.ReadOnly = True
        ColXmmc1.ReadOnly = True
        ColXmsl1.ReadOnly = True
        ColYhbl1.ReadOnly = True
        ColYhje1.ReadOnly = True
        ColZhje1.ReadOnly = True
        ColZqje1.ReadOnly = True
        ColXz1.ReadOnly = True
        ColXmbh1.ReadOnly = True
        ColDj.ReadOnly = True
        ColXmlb.ReadOnly = True
        ColTcbh.ReadOnly = True
        Collimittype.ReadOnly = True
        Colvaliddays.ReadOnly = True
        Colopername.ReadOnly = True
        colxllx2.ReadOnly = True
        Colminmoney.ReadOnly = True
        Colmaxmoney.ReadOnly = True
        ColXfbh1.ReadOnly = True
        ColTcmc.ReadOnly = True
        ColFno.ReadOnly = True
        ColXmjbh.ReadOnly = True
        ColJsff.ReadOnly = True

        ' The take-quantity column is the only editable one; DgvLp_CellClick still locks or
        ' unlocks it per row.
        ColDhsl1.ReadOnly = False
        BtnOk2.Enabled = False
        BtnPrint2.Enabled = False
        DgvLp.ForeColor = Color.Black

        '如果存在，则删除该临时表
        DropTable("#tempTcdh")
        sql = "select space(5) as fno,space(11) as Fitemno,space(11) as Fpackno,space(11) as fdjh,space(10) as fzs,space(10) as fdhsl into #tempTcdh " & vbCrLf
        ' The table is dropped first because SELECT INTO fails when the target already exists. A
        ' SELECT with no FROM yields one row, so the table is created with one blank row whose
        ' varchar widths come from the space(n) lengths.
        ExecuteSQLCommand(sql)

        Me.ActiveControl = TxtIckh
        ' In "C" mode the number is typed by hand, so the reader button is hidden and the box
        ' widened into its space; TxtIckh_Validating then does the lookup.
        If PIcType = "C" Then
            BtnRead.Visible = False
            TxtIckh.Width = TxtIckh.Width + BtnRead.Width
        End If
        ' Only the part after the prefix is typed; PIcStart is prepended each time the full card
        ' number is built.
        TxtIckh.MaxLength = PIcLen - PIcStart.Length
        TxtIckh.Focus()
    End Sub

    Private Sub BtnExit2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnExit2.Click
        fTree.BindListView()
        Me.Close()
    End Sub

    Private Sub BtnCancel2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnCancel2.Click
        ' Unlocks the card box and blanks every card and total field, so leaving the box triggers
        ' a fresh lookup.
        TxtIckh.ReadOnly = False
        TxtIckh.Text = ""
        TxtClass.Text = ""
        Txtgsmoney.Text = "0.00"
        Txtdjmoney.Text = "0.00"
        Txtpoint.Text = "0.00"
        Txtknje.Text = "0.00"
        txtTotalJf.Text = "0.00"
        Txtmobile.Text = ""
        TxtPzh.Text = ""
        TxtKhmc.Text = ""
        TxtLxr.Text = ""
        TxtLxdh.Text = ""
        TxtBzsm.Text = ""
        TxtBzsm.Text = ""
        Txtyhje.Text = ""
        TxtZqje.Text = ""
        TxtDjh.Text = ""
        TxtDph.Text = ""
        TxtCllx.Text = ""
        strCzxfpassword = ""
        ' Empties the temp table but keeps its structure for the rest of the form's life.
        sql = "delete from #tempTcdh"
        ExecuteSQLCommand(sql)
        BtnRead.Enabled = True                              '读卡可用
        BtnOk2.Enabled = False                              '确定不可用
        BtnExit2.Enabled = True                             '关闭可用
        BtnCancel2.Enabled = False                          '取消不可用
        DgvLp.Enabled = True                                '可点
        TxtBzsm.ReadOnly = False
        BtnPrint2.Enabled = False                           '打印不可用
        ' TxtBzsm ends up read-only because this assignment comes after the one two lines above.
        TxtBzsm.ReadOnly = True                             '备注说明只读
        ' Unbinding clears the grid, so calculate2 and BtnOk2_Click see no rows until the next
        ' Bind.
        DgvLp.DataSource = Nothing
        ' Keeps the hidden read button disabled in typed-entry mode.
        If PIcType = "C" Then BtnRead.Enabled = False
        TxtIckh.Focus()
    End Sub

    '计算累计折前金额,累计优惠金额
    Private Sub calculate2()
        ' The running sums are Double variables, so cents are kept.
        Dim dbl折后 As Double = 0
        Dim dbl优惠 As Double = 0
        Dim dbl折前 As Double = 0
        Dim dblX As Integer = 0

        ' Walks every grid row and adds up the discount, pre-discount and after-discount cells;
        ' each cell must convert to a number. An empty grid gives ROW = -1, so the loop is skipped
        ' and both boxes show 0. Example: discount cells of 5 and 2.5 put 7.5 in Txtyhje. Column
        ' lookup by name ignores case, so "colyhje1" finds ColYhje1.
        Dim ROW As Integer = DgvLp.Rows.Count - 1
        For dblX = 0 To ROW
            dbl优惠 = dbl优惠 + DgvLp.Rows(dblX).Cells("colyhje1").Value
            dbl折前 = dbl折前 + DgvLp.Rows(dblX).Cells("colzqje1").Value
            dbl折后 = dbl折后 + DgvLp.Rows(dblX).Cells("colzhje1").Value
        Next dblX
        Txtyhje.Text = dbl优惠
        TxtZqje.Text = dbl折前

    End Sub

    '打开IC卡套餐项目历史记录
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Does nothing without a card number; otherwise it opens frmIcGiftHistory modally for the
        ' prefixed number.
        If TxtIckh.Text.Trim = "" Then Exit Sub
        Dim frm As New frmIcGiftHistory(PIcStart.Trim & TxtIckh.Text.Trim)
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub TxtIckh_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtIckh.LostFocus
        ' Once a lookup succeeds the box is read-only, so only the first of LostFocus and
        ' Validating loads the card and the other returns here.
        If TxtIckh.ReadOnly Then Exit Sub
        If TxtIckh.Text.Trim.Length = 0 Then Exit Sub
        ' A short number is rejected and focus returned, and no lookup is done.
        If TxtIckh.Text.Trim.Length < PIcLen - PIcStart.Trim.Length Then
            MsgBox("IC卡卡号必须为" & (PIcLen - PIcStart.Trim.Length).ToString.Trim & "位!", MsgBoxStyle.Critical, "系统提示")
            TxtIckh.Focus()
            Exit Sub
        End If
        IcInfo(PIcStart.Trim & TxtIckh.Text.Trim)
        ' Bind runs after IcInfo even when IcInfo stopped early, and it queries with whatever
        ' TxtIckh holds at that point.
        Bind()
    End Sub

    ''' <summary>
    ''' Commits a take: it checks that some quantity is above 0, asks for the password when cash
    ''' rows are involved, asks for confirmation, and draws one new number. It then builds one
    ''' batch: a header row, plus for each row with quantity above 0 a detail row, a negative flow
    ''' row, a stock update and possibly a balance deduction, plus one operation log row. The whole
    ''' batch is run in a single ExecuteSQLCommand call.
    ''' </summary>
    Private Sub BtnOk2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOk2.Click
        ToolStrip1.Focus()                                      '仅仅是为了触发TxtIckh_LostFocus事件而已
        TxtIckh.Focus()
        Dim dblGsq, dblDjq, dblJe As Double
        dblGsq = 0
        dblDjq = 0
        dblJe = 0

        ' These three stay 0 throughout, so the log row records Fmoney 0 and balances equal to the
        ' text boxes as they were loaded.
        Dim dblGsq2 As Double = 0
        Dim dblDjq2 As Double = 0
        Dim dblKnje2 As Double = 0

        Dim strTipInfo As String
        Dim intX As Integer = 0
        Dim inty As Integer = 0
        Dim ROW As Integer
        Dim Col As Integer

        Dim strCllx As String
        Dim dbl库存数量 As Double = 0
        Dim strFcllx As String, strFsl As String

        Dim strdj As String, strJe As String, strFzk As String, strXmsl As String, strYhje As String, strZhje As String

        ROW = DgvLp.Rows.Count - 1
        ' Cells that are Nothing are skipped; any other value must parse as a number, which
        ' DgvLp_CellValidated normally keeps true.
        For Col = 0 To ROW
            If DgvLp.Rows(Col).Cells("ColDhsl1").Value IsNot Nothing Then
                If Convert.ToDouble(DgvLp.Rows(Col).Cells("ColDhsl1").Value.ToString.Trim) > 0 Then
                    intX = 1 : Exit For
                End If
            End If
        Next
        If intX = 0 Then MsgBox("套餐领取数量必须大于0!", MsgBoxStyle.Critical, "系统提示") : Exit Sub
        ' Reset so the next loop can reuse intX as the "cash row present" flag.
        intX = 0

        '判断领取明细是否有现金,有则必须输密码
        ROW = DgvLp.Rows.Count - 1
        For Col = 0 To ROW
            If DgvLp.Rows(Col).Cells("ColDhsl1").Value IsNot Nothing Then
                ' And evaluates both sides, so ColXmlb is read and must be non-null even on rows
                ' whose quantity is 0.
                If Convert.ToDouble(DgvLp.Rows(Col).Cells("ColDhsl1").Value.ToString.Trim) > 0 And DgvLp.Rows(Col).Cells("ColXmlb").Value.ToString.Trim = "现金" Then
                    intX = 1 : Exit For
                End If
            End If
        Next
        If intX = 1 Then
            Dim frm As New frmInputPWD()
            frm.ShowDialog()
            frm.Dispose()
            ' PWTSH is read after the dialog has closed; if it is empty the take stops before
            ' anything is written.
            If PWTSH = "" Then MsgBox("本次套餐发放中,涉及到现金领取,储值消费密码未输入!", MsgBoxStyle.Critical, "系统提示") : Exit Sub
            If Not strCzxfpassword = PWTSH Then
                MsgBox("储值消费密码输入错误,请重新确定输入!", MsgBoxStyle.Critical, "系统提示")
                Exit Sub
            End If
        End If

        '判断目前会员卡中工时券,已够券
        dblGsq = Convert.ToDouble(IIf(Me.Txtgsmoney.Text.Trim = "", "0.00", Me.Txtgsmoney.Text.Trim))      '工时券
        dblDjq = Convert.ToDouble(IIf(Me.Txtdjmoney.Text.Trim = "", "0.00", Me.Txtdjmoney.Text.Trim))      '代金券
        dblJe = Convert.ToDouble(IIf(Me.Txtknje.Text.Trim = "", "0.00", Me.Txtknje.Text.Trim))             '卡内金额
        If Me.DgvLp.RowCount = 0 Then Exit Sub

        strTipInfo = ""
        For inty = 0 To DgvLp.Rows.Count - 1
            If DgvLp.Rows(inty).Cells("ColDhsl1").Value IsNot Nothing Then
                If Convert.ToDouble(DgvLp.Rows(inty).Cells("ColDhsl1").Value.ToString.Trim) > 0 Then
                    strTipInfo = strTipInfo + "【" + DgvLp.Rows(inty).Cells("ColXmmc1").Value.ToString.Trim + "】领取数量:" & DgvLp.Rows(inty).Cells("ColDhsl1").Value.ToString.Trim & vbCrLf
                End If
            End If
        Next inty
        ' DefaultButton2 makes No the default, so pressing Enter cancels the take.
        If MsgBox("确认领取以下套餐：" + vbCrLf + strTipInfo + "吗?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "系统提示") = MsgBoxResult.No Then
            Exit Sub
        End If

        ' One number links the whole take. It is the FGiftno of the header and of every detail
        ' row, the Fdjh of every flow row, and, through TxtDjh, the Foperno of the log row.
        Dim strDjh As String = F_CreatMaxDjh("礼品批号").Trim

        ' The header row carries only the card, voucher number, remark and operator, with every
        ' amount set to 0.00.
        sql = "insert into tb_card_gift (FGiftno,Fconstype,fmcardno,Fpzh,Fcondate,Fgsmoney,Fwxclmoney, " & vbCrLf
        sql = sql & "Fxsclmoney,Fothermoney,Famount,Fdiscmoney,Fopername,Foperbill,Fywy,Fuser,Fregdate,Fremark,Fcmpno) " & vbCrLf
        sql = sql & "values ('" & strDjh & "','套餐项目领取','" & SqlText(PIcStart.Trim & TxtIckh.Text.Trim) & "', " & vbCrLf
        sql = sql & "'" & SqlText(TxtPzh.Text.Trim) & "',getdate(),0.00,0.00,0.00,0.00,0.00,0.00, " & vbCrLf
        sql = sql & "'','','','" & gPara.gstrUserName.Trim & "',getdate(),'" & SqlText(TxtBzsm.Text.Trim) & "','" & gPara.gstrSSTCODE.Trim & "') " & vbCrLf


        For Col = 0 To DgvLp.Rows.Count - 1
            If DgvLp.Rows(Col).Cells("ColDhsl1").Value IsNot Nothing Then
                If Convert.ToDouble(DgvLp.Rows(Col).Cells("ColDhsl1").Value.ToString.Trim) > 0 Then
                    '消费单号
                    TxtDjh.Text = strDjh

                    strXmsl = DgvLp.Rows(Col).Cells("ColDhsl1").Value.ToString.Trim
                    strdj = DgvLp.Rows(Col).Cells("Coldj").Value.ToString.Trim
                    ' Worked example: quantity 2, price 50, Yhbl 10 gives strJe "100", strFzk
                    ' "0.1", strYhje "10" and strZhje "90".
                    strJe = CStr(CDbl(strXmsl) * CDbl(strdj))
                    strFzk = CStr(CDbl(DgvLp.Rows(Col).Cells("ColYhbl1").Value.ToString.Trim) / 100)
                    strYhje = CStr(CDbl(strJe) * CDbl(strFzk))
                    strZhje = CStr(CDbl(strJe) * (1 - CDbl(strFzk)))
                    strCllx = DgvLp.Rows(Col).Cells("ColXmlb").Value.ToString.Trim
                    strFcllx = ""
                    ' The balance column to deduct from follows the item type, and the deduction
                    ' is quantity times price before any discount. Example: "代金券", quantity 2,
                    ' price 50 gives fdjmoney=fdjmoney-100. Other types leave strFcllx empty.
                    If strCllx = "代金券" Then strFcllx = "fdjmoney=fdjmoney-" & CStr(CDbl(DgvLp.Rows(Col).Cells("coldhsl1").Value.ToString.Trim) * CDbl(DgvLp.Rows(Col).Cells("coldj").Value.ToString.Trim))
                    If strCllx = "工时券" Then strFcllx = "fgsmoney=fgsmoney-" & CStr(CDbl(DgvLp.Rows(Col).Cells("coldhsl1").Value.ToString.Trim) * CDbl(DgvLp.Rows(Col).Cells("coldj").Value.ToString.Trim))
                    If strCllx = "现金" Then strFcllx = "fmoney=fmoney-" & CStr(CDbl(DgvLp.Rows(Col).Cells("coldhsl1").Value.ToString.Trim) * CDbl(DgvLp.Rows(Col).Cells("coldj").Value.ToString.Trim))

                    sql = sql & "insert into tb_card_giftdetail(FGiftno,Fitemno,Fitemname,fitemtype, " & vbCrLf
                    sql = sql & "Fqty,Fprice,Fbmoney,Fdiscrate,Fdiscmoney,Famoney,Fcmpno,fcalctype,Fsetno,fpackno,fpackname) values ('" & strDjh & "', " & vbCrLf
                    sql = sql & "'" & SqlText(DgvLp.Rows(Col).Cells("ColXmbh1").Value.ToString.Trim) & "','" & SqlText(DgvLp.Rows(Col).Cells("ColXmmc1").Value.ToString.Trim) & "', " & vbCrLf
                    sql = sql & "'" & SqlText(DgvLp.Rows(Col).Cells("ColXmlb").Value.ToString.Trim) & "','" & SqlText(DgvLp.Rows(Col).Cells("ColDhsl1").Value.ToString.Trim) & "','" & SqlText(DgvLp.Rows(Col).Cells("Coldj").Value.ToString.Trim) & "', " & vbCrLf
                    sql = sql & "'" & strJe & "','" & SqlText(DgvLp.Rows(Col).Cells("ColYhbl1").Value.ToString.Trim) & "', "
                    sql = sql & "'" & strYhje & "','" & strZhje & "','" & gPara.gstrSSTCODE.Trim & "', " & vbCrLf
                    sql = sql & "'" & SqlText(DgvLp.Rows(Col).Cells("ColJsff").Value.ToString.Trim) & "','" & SqlText(DgvLp.Rows(Col).Cells("ColXmjbh").Value.ToString.Trim) & "','" & SqlText(DgvLp.Rows(Col).Cells("ColTcbh").Value.ToString.Trim) & "'," & vbCrLf
                    sql = sql & "'" & SqlText(DgvLp.Rows(Col).Cells("ColTcmc").Value.ToString.Trim) & "')"

                    '更新库存明细信息
                    dbl库存数量 = Convert.ToDouble(DgvLp.Rows(Col).Cells("ColDhsl1").Value.ToString.Trim) * -1
                    sql = sql & "insert into tb_card_itemdetail_flow (Fdjh,fmcardno,Fpackno,fpackname,Fitemno,Fitemtype,Fitemname,Fprice,Fqty,Fbmoney,Fdiscrate, " & vbCrLf
                    sql = sql & "Fdiscmoney,Famoney,Fremark,Fcmpno,Fvalidlimit,Flimitdate,flimittype,fvaliddays,fopername,fxllx,fminmoney,fmaxmoney,fczy,fconsumetype,fconsumetime,fxmid)" & _
                        "values"

                    sql = sql & "('" & strDjh & "','" & SqlText(PIcStart.Trim & TxtIckh.Text.Trim) & "', " & vbCrLf
                    sql = sql & "'" & SqlText(DgvLp.Rows(Col).Cells("ColTcbh").Value.ToString.Trim) & "','" & SqlText(DgvLp.Rows(Col).Cells("ColTcmc").Value.ToString.Trim) & "','" & SqlText(DgvLp.Rows(Col).Cells("ColXmbh1").Value.ToString.Trim) & "', " & vbCrLf
                    sql = sql & "'" & SqlText(DgvLp.Rows(Col).Cells("ColXmlb").Value.ToString.Trim) & "','" & SqlText(DgvLp.Rows(Col).Cells("ColXmmc1").Value.ToString.Trim) & "', " & vbCrLf
                    sql = sql & "'" & SqlText(DgvLp.Rows(Col).Cells("Coldj").Value.ToString.Trim) & "','" & dbl库存数量 & "', " & vbCrLf
                    sql = sql & "'" & strJe & "','" & SqlText(DgvLp.Rows(Col).Cells("ColYhbl1").Value.ToString.Trim) & "', " & vbCrLf
                    sql = sql & "'" & strYhje & "','" & strZhje & "', " & vbCrLf
                    sql = sql & "'" & SqlText(DgvLp.Rows(Col).Cells("ColBzsm1").Value.ToString.Trim) & "','" & gPara.gstrSSTCODE.Trim & "', " & vbCrLf
                    sql = sql & "'" & IIf(DgvLp.Rows(Col).Cells("ColBzsm1").Value.ToString.Trim = "是", "T", "F") & "','" & SqlText(DgvLp.Rows(Col).Cells("ColXfjzrq1").Value.ToString.Trim) & "', " & vbCrLf


                    sql = sql & "'" & SqlText(DgvLp.Rows(Col).Cells("Collimittype").Value.ToString.Trim) & "','" & SqlText(DgvLp.Rows(Col).Cells("Colvaliddays").Value.ToString.Trim) & "', " & vbCrLf
                    sql = sql & "'套餐领取','" & SqlText(DgvLp.Rows(Col).Cells("Colxllx2").Value.ToString.Trim) & "', " & vbCrLf
                    sql = sql & "'" & SqlText(DgvLp.Rows(Col).Cells("Colminmoney").Value.ToString.Trim) & "','" & SqlText(DgvLp.Rows(Col).Cells("Colmaxmoney").Value.ToString.Trim) & "',  " & vbCrLf
                    ' ColFno is inserted without quotes, so it must hold numeric text.
                    sql = sql & "'" & gPara.gstrUserName.Trim & "','套餐项目领取',getdate()," & DgvLp.Rows(Col).Cells("ColFno").Value.ToString.Trim & ") " & vbCrLf

                    '更新库存
                    strFsl = Convert.ToDouble(DgvLp.Rows(Col).Cells("ColDhsl1").Value.ToString.Trim).ToString(System.Globalization.CultureInfo.InvariantCulture)
                    ' Every right-hand side of an SQL Server UPDATE uses pre-update values, so the
                    ' amounts subtract the taken quantity themselves. Example: fqty 5, take 2,
                    ' price 30, rate 10 gives fqty 3, fbmoney 90, Fdiscmoney 9 and Famoney 81.
                    sql = sql & "update Tb_card_itemdetail set fqty=fqty-" & strFsl & ",fbmoney  =(fqty-'" & strFsl & "') * fprice,Fdiscmoney=(fqty-'" & _
                        strFsl & "') * fprice * (Fdiscrate/100), " & vbCrLf       '优惠金额
                    sql = sql & "Famoney=(fqty-'" & strFsl & "') * fprice * (1-Fdiscrate/100) " & vbCrLf '折后金额
                    sql = sql & "where fcmpno='" & gPara.gstrSSTCODE.Trim & "' " & vbCrLf
                    ' The held-item row is found by company, purchase number (ColXfbh1), package,
                    ' item and fno together.
                    sql = sql & "and fdjh='" & SqlText(DgvLp.Rows(Col).Cells("ColXfbh1").Value.ToString.Trim) & "' and fpackno='" & SqlText(DgvLp.Rows(Col).Cells("ColTcbh").Value.ToString.Trim) & "' " & vbCrLf
                    sql = sql & "and Fitemno='" & SqlText(DgvLp.Rows(Col).Cells("ColXmbh1").Value.ToString.Trim) & "' and fno='" & SqlText(DgvLp.Rows(Col).Cells("ColFno").Value.ToString.Trim) & "' " & vbCrLf



                    ' A member balance update is added only for "代金券", "工时券" and "现金" rows.
                    If Not strFcllx = "" Then
                        sql = sql & "update tb_card_member set " & strFcllx & " where fmcardno='" & SqlText(PIcStart.Trim & TxtIckh.Text.Trim) & "' and fcmpno='" & gPara.gstrSSTCODE.Trim & "' "

                    End If
                End If
            End If
        Next
        ' One log row is written per take, after all item rows.
        sql = sql & "insert into Tb_card_operate(fmcardno,Foperno,Fopertype,Fdate,Fuser,fcmpno,Fmoney, " & vbCrLf
        sql = sql & "Fclsno,fvaliddate,Fgsmoney,Fdjmoney,Fpoint,Fknmoney,Fremark,fdpstType) values ('" & SqlText(PIcStart.Trim & TxtIckh.Text.Trim) & "','" & SqlText(TxtDjh.Text.Trim) & "', " & vbCrLf
        sql = sql & "'套餐领取',getdate(),'" & gPara.gstrUserName.Trim & "','" & gPara.gstrSSTCODE.Trim & "'," & dblKnje2 & ", " & vbCrLf
        ' TxtClass holds "number|name", and only the part before the bar is stored as Fclsno.
        sql = sql & "'" & SqlText(TxtClass.Text.Trim.Split("|")(0)) & "','" & SqlText(strValidate) & "','" & (Convert.ToDouble(Txtgsmoney.Text.Trim) - dblGsq2) & "',"
        sql = sql & "'" & (Convert.ToDouble(Txtdjmoney.Text.Trim) - dblDjq2) & "','" & SqlText(Txtpoint.Text.Trim) & "','" & (Convert.ToDouble(Txtknje.Text.Trim) - dblKnje2) & "','" & SqlText(TxtBzsm.Text.Trim) & "','套餐项目领取') " & vbCrLf
        '开始发放优惠
        If Not ExecuteSQLCommand(sql) Then
            MsgBox("套餐项目领取失败!", MsgBoxStyle.Exclamation, "系统提示")
        Else
            MsgBox("套餐领取成功!", MsgBoxStyle.Information, "系统提示")
            BtnOk2.Enabled = False
            DgvLp.Enabled = False
            DgvLp.Enabled = False
            TxtBzsm.ReadOnly = True
            IcInfo(PIcStart.Trim & TxtIckh.Text.Trim)
            BtnPrint2.Enabled = True
            BtnOk2.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Loads a card by its full number (prefix included) and stops with a message when the card is
    ''' missing, expired or not in the "正常" state. Only a card that passes all three checks gets its
    ''' fields filled, its card box locked and the Cancel and OK buttons enabled. A missing card
    ''' also clears TxtIckh.
    ''' </summary>
    Sub IcInfo(ByVal Cardno As String)

        Dim str会员卡号 As String = String.Empty
        str会员卡号 = "select a.fmcardno,a.fclsno,fIssudate,fvaliddate,fGsmoney,fDjmoney,fpoint,fmoney,fProcess, " & vbCrLf
        str会员卡号 = str会员卡号 & "fmobile,fpzh,fkhmc,flxr,fstate,fyb,femail,fdz,flxdh,b.fclsname,fdph,fcllx,fpassword,ftotalpoint " & vbCrLf
        str会员卡号 = str会员卡号 & "from tb_card_member a with(nolock) " & vbCrLf
        str会员卡号 = str会员卡号 & "left join Tb_card_class b with(nolock) on a.fcmpno=b.fcmpno and a.fclsno=b.fclsno " & vbCrLf
        str会员卡号 = str会员卡号 & " where a.fmcardno='" & SqlText(Cardno) & "' and a.fcmpno='" & gPara.gstrSSTCODE.Trim & "'" & vbCrLf

        dstmp = GetDataset(str会员卡号)
        If dstmp.Tables(0).Rows.Count = 0 Then
            MsgBox("系统中不存在该卡的记录！", MsgBoxStyle.Exclamation, "系统提示")
            TxtIckh.Text = ""
            Exit Sub
        End If
        strValidate = dstmp.Tables(0).Rows(0)("fvaliddate").ToString.Trim
        ' fvaliddate must parse as a date, or CDate throws.
        Dim DDate As Date = CDate(strValidate)
        Dim GetDate As Date = GetDateTime()
        ' The comparison uses the date part of GetDateTime, so a card stays usable through the
        ' whole of its expiry day.
        If DDate < GetDate.Date Then
            MsgBox("该会员卡号已过期，请去续卡！", MsgBoxStyle.Exclamation, "系统提示")
            Exit Sub
        End If

        strState = dstmp.Tables(0).Rows(0)("fstate").ToString.Trim
        If Not strState = "正常" Then
            MsgBox("该卡是:[" + strState + "]状态,请查看！", MsgBoxStyle.Critical, "系统提示")
            Exit Sub
        End If

        ' Strips the prefix for display; fmcardno must be at least as long as the trimmed
        ' PIcStart.
        TxtIckh.Text = dstmp.Tables(0).Rows(0)("fmcardno").ToString.Trim.Substring(PIcStart.Trim.Length)
        TxtClass.Text = dstmp.Tables(0).Rows(0)("fclsno").ToString.Trim & "|" & dstmp.Tables(0).Rows(0)("fclsname").ToString.Trim

        '显示卡内累计金额
        Txtgsmoney.Text = GetICMoney(Cardno, "工时券")
        Txtdjmoney.Text = GetICMoney(Cardno, "代金券")
        Txtknje.Text = GetICMoney(Cardno, "现金")
        ' A failure in either the points lookup or parsing ftotalpoint shows both point boxes as
        ' "0.00".
        Try
            Txtpoint.Text = GetICMoney(Cardno, "积分")
            txtTotalJf.Text = Format(Convert.ToDouble(dstmp.Tables(0).Rows(0)("ftotalpoint").ToString.Trim), "###0.00")
        Catch ex As Exception
            Txtpoint.Text = "0.00"
            txtTotalJf.Text = "0.00"
        End Try
        Txtmobile.Text = dstmp.Tables(0).Rows(0)("fmobile").ToString.Trim
        TxtPzh.Text = dstmp.Tables(0).Rows(0)("fpzh").ToString.Trim
        TxtKhmc.Text = dstmp.Tables(0).Rows(0)("fkhmc").ToString.Trim
        TxtLxr.Text = dstmp.Tables(0).Rows(0)("flxr").ToString.Trim
        TxtLxdh.Text = dstmp.Tables(0).Rows(0)("flxdh").ToString.Trim
        TxtDph.Text = dstmp.Tables(0).Rows(0)("fdph").ToString.Trim
        TxtCllx.Text = dstmp.Tables(0).Rows(0)("fcllx").ToString.Trim
        intClsno = CInt(dstmp.Tables(0).Rows(0)("fclsno").ToString.Trim)
        strCzxfpassword = dstmp.Tables(0).Rows(0)("fpassword").ToString.Trim '获得充值消费密码

        ' Locking the box is what makes TxtIckh_LostFocus and TxtIckh_Validating return early from
        ' now on.
        TxtIckh.ReadOnly = True                                                 '卡号文本框只读
        BtnRead.Enabled = False
        TxtIckh.ReadOnly = True
        BtnRead.Enabled = False

        TxtYwdjh.ReadOnly = False                                               '业务单据不只读
        TxtBzsm.ReadOnly = False                                                '备注不只读

        BtnCancel2.Enabled = True                                               '取消可用
        ' OK becomes available only here, after a lookup that passed every check.
        BtnOk2.Enabled = True                                                   '确定可用
    End Sub

    '打印预览
    Sub Print_fastReport()
        ' Copies each grid row whose take cell is not Nothing into a DataTable and writes it to
        ' c:\fastreport\fst_tcff.xml. It then loads the fst_tcly.frx template from the startup
        ' folder, sets header parameters from the form fields, shows a modal preview, and deletes
        ' the XML file afterwards.
        If Not IO.Directory.Exists("c:\fastreport") Then
            IO.Directory.CreateDirectory("c:\fastreport")
        End If

        Dim objList As New List(Of cls_cardPackageMx)
        For i As Integer = 0 To DgvLp.Rows.Count - 1
            ' Rows with a take of 0.00 still have a value, so they are included too.
            If DgvLp.Rows(i).Cells("ColDhsl1").Value IsNot Nothing Then
                Dim obj As New cls_cardPackageMx
                obj.strBzsm = DgvLp.Rows(i).Cells("colbzsm1").Value.ToString.Trim
                obj.strTcbh = DgvLp.Rows(i).Cells("coltcbh").Value.ToString.Trim
                obj.strXmbh = DgvLp.Rows(i).Cells("colxmbh1").Value.ToString.Trim
                obj.strXmmc = DgvLp.Rows(i).Cells("colxmmc1").Value.ToString.Trim
                obj.strXmlb = DgvLp.Rows(i).Cells("colxmlb").Value.ToString.Trim
                obj.intDj = DgvLp.Rows(i).Cells("coldj").Value
                obj.intXmsl = DgvLp.Rows(i).Cells("ColDhsl1").Value
                obj.intYhbl = DgvLp.Rows(i).Cells("colyhbl1").Value
                obj.intYhje = DgvLp.Rows(i).Cells("colyhje1").Value
                obj.intZhje = DgvLp.Rows(i).Cells("colzhje1").Value
                obj.intZqje = DgvLp.Rows(i).Cells("colzqje1").Value
                objList.Add(obj)
            End If
        Next

        Dim dtInfo As New DataTable
        dtInfo.Columns.Add("strTcbh", Type.GetType("System.String"))
        dtInfo.Columns.Add("strXmbh", Type.GetType("System.String"))
        dtInfo.Columns.Add("strXmlb", Type.GetType("System.String"))
        dtInfo.Columns.Add("strXmmc", Type.GetType("System.String"))
        dtInfo.Columns.Add("intDj", Type.GetType("System.Double"))
        dtInfo.Columns.Add("intXmsl", Type.GetType("System.Double"))
        dtInfo.Columns.Add("strBzsm", Type.GetType("System.String"))
        For i As Integer = 0 To objList.Count - 1
            Dim dr As DataRow
            dr = dtInfo.NewRow
            dr(0) = objList(i).strTcbh
            dr(1) = objList(i).strXmbh
            dr(2) = objList(i).strXmlb
            dr(3) = objList(i).strXmmc
            dr(4) = objList(i).intDj
            dr(5) = objList(i).intXmsl
            dr(6) = objList(i).strBzsm
            dtInfo.Rows.Add(dr)
        Next

        If Not IO.Directory.Exists("c:\fastreport") Then
            IO.Directory.CreateDirectory("c:\fastreport")
        End If
        ' The table name becomes the element name of each row in the written XML.
        dtInfo.TableName = "dt"
        dtInfo.WriteXml("c:\fastreport\fst_tcff.xml")

        Dim fst_tclq As New FastReport.Report
        fst_tclq.Load(Application.StartupPath & "\fastreport\fst_tcly.frx")
        ' Each parameter is set on its own, so an exception on one does not skip the rest.
        Try : fst_tclq.SetParameterValue("strTitle", "套餐领用凭证") : Catch ex As Exception : fst_tclq.SetParameterValue("strTitle", "") : End Try
        Try : fst_tclq.SetParameterValue("strHead", gPara.gstrSSTNAME.Trim()) : Catch ex As Exception : fst_tclq.SetParameterValue("strHead", "") : End Try
        Try : fst_tclq.SetParameterValue("strjsr", gPara.gstrUserName.Trim()) : Catch ex As Exception : fst_tclq.SetParameterValue("strjsr", "") : End Try
        Try : fst_tclq.SetParameterValue("strIckh", TxtIckh.Text.Trim()) : Catch ex As Exception : fst_tclq.SetParameterValue("strIckh", "") : End Try
        Try : fst_tclq.SetParameterValue("strXsrq", GetDateTime.ToString.Trim()) : Catch ex As Exception : fst_tclq.SetParameterValue("strXsrq", "") : End Try
        Try : fst_tclq.SetParameterValue("strXsdh", TxtDjh.Text.Trim()) : Catch ex As Exception : fst_tclq.SetParameterValue("strXsdh", "") : End Try
        Try : fst_tclq.SetParameterValue("strBzsm", TxtBzsm.Text.Trim()) : Catch ex As Exception : fst_tclq.SetParameterValue("strBzsm", "") : End Try
        Try : fst_tclq.SetParameterValue("dblKnjf", Txtpoint.Text.Trim()) : Catch ex As Exception : fst_tclq.SetParameterValue("dblKnjf", "") : End Try
        Try : fst_tclq.SetParameterValue("dblGsq", Txtgsmoney.Text.Trim()) : Catch ex As Exception : fst_tclq.SetParameterValue("dblGsq", "") : End Try
        Try : fst_tclq.SetParameterValue("dblDjq", Txtdjmoney.Text.Trim()) : Catch ex As Exception : fst_tclq.SetParameterValue("dblDjq", "") : End Try
        Try : fst_tclq.SetParameterValue("dblJe", Txtknje.Text.Trim()) : Catch ex As Exception : fst_tclq.SetParameterValue("dblJe", "") : End Try
        ' Show(True) blocks until the preview closes, so the report is disposed and the XML
        ' deleted only after the user is done.
        fst_tclq.Show(True)
        fst_tclq.Dispose()

        If IO.File.Exists("c:\fastreport\fst_tcff.xml") Then
            IO.File.Delete("c:\fastreport\fst_tcff.xml")
        End If
    End Sub

    Private Sub BtnPrint2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPrint2.Click
        ' Printing needs at least one grid row; BtnPrint2 is enabled only after a successful take.
        If Me.DgvLp.Rows.Count = 0 Then
            MsgBox("没有发放明细,不能打印!", MsgBoxStyle.Information, "系统提示") : Exit Sub
        End If
        Print_fastReport()
    End Sub

    Private Sub DgvLp_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DgvLp.CellClick
        If DgvLp.Rows.Count = 0 Then Exit Sub
        If e.ColumnIndex < 0 Then Exit Sub
        If e.RowIndex < 0 Then Exit Sub
        ' Column 0 is the selection column. Clearing "√" resets the take to "0.00" and locks the
        ' cell; setting "√" unlocks the cell without changing its value.
        If e.ColumnIndex = 0 Then
            ' The fsel DataColumn is unlocked only for this write and locked again right after.
            dslp.Tables(0).Columns("fsel").ReadOnly = False    'fsel
            If DgvLp.Rows(e.RowIndex).Cells("ColXz1").Value.ToString.Trim = "√" Then
                DgvLp.Rows(e.RowIndex).Cells("ColXz1").Value = ""
                DgvLp.Rows(e.RowIndex).Cells("ColDhsl1").Value = "0.00"
                DgvLp.Rows(e.RowIndex).Cells("ColDhsl1").ReadOnly = True
            Else
                DgvLp.Rows(e.RowIndex).Cells("ColXz1").Value = "√"
                DgvLp.Rows(e.RowIndex).Cells("ColDhsl1").ReadOnly = False
            End If
            dslp.Tables(0).Columns("fsel").ReadOnly = True     'fsel
        End If
    End Sub

    ' Also on CellEndEdit: Mono raises CellValidated before it stores the typed value.
    Private Sub DgvLp_CellValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DgvLp.CellValidated, DgvLp.CellEndEdit
        ' Column 1 is the take quantity and column 2 the quantity held. A value that is not
        ' numeric, is negative or exceeds the held quantity brings up a message and resets to
        ' "0.00"; any other value is reformatted to two decimals, e.g. "3" with 5 held becomes
        ' "3.00". A zero is accepted here, but BtnOk2_Click needs some row above 0.
        If e.ColumnIndex < 0 Then Exit Sub
        If e.RowIndex < 0 Then Exit Sub
        If e.ColumnIndex = 1 Then
            If DgvLp.Rows(e.RowIndex).Cells(1).Value Is Nothing Then Exit Sub
            If Not IsNumeric(DgvLp.Rows(e.RowIndex).Cells(1).Value.ToString.Trim()) Then
                MsgBox("领取数量输入错误!只能输入数字!", MsgBoxStyle.Critical, "系统提示")
                DgvLp.Rows(e.RowIndex).Cells(1).Selected = True
                DgvLp.Rows(e.RowIndex).Cells(1).Value = "0.00"
                Exit Sub
            End If
            If Convert.ToDouble(DgvLp.Rows(e.RowIndex).Cells(1).Value.ToString.Trim()) < 0 Then
                MsgBox("领取数量输入错误!领取数量要求大于0!", MsgBoxStyle.Critical, "系统提示")
                DgvLp.Rows(e.RowIndex).Cells(1).Selected = True
                DgvLp.Rows(e.RowIndex).Cells(1).Value = "0.00"
                Exit Sub
            End If
            If Convert.ToDouble(DgvLp.Rows(e.RowIndex).Cells(1).Value.ToString.Trim()) > Convert.ToDouble(DgvLp.Rows(e.RowIndex).Cells(2).Value.ToString.Trim()) Then
                MsgBox("领取数量输入错误!领取数量不能超过该套餐总数!", MsgBoxStyle.Critical, "系统提示")
                DgvLp.Rows(e.RowIndex).Cells(1).Selected = True
                DgvLp.Rows(e.RowIndex).Cells(1).Value = "0.00"
                Exit Sub
            End If
            DgvLp.Rows(e.RowIndex).Cells(1).Value = Format(Convert.ToDouble(DgvLp.Rows(e.RowIndex).Cells(1).Value.ToString.Trim()), "###0.00")
        End If
    End Sub

    Private Sub BtnRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRead.Click
        Dim strIckh As String = ""
        ' "T" and "M" read 11 characters from a contact card through different calls; "F" reads a
        ' contactless card and keeps its first 11 characters. Any other PIcType leaves strIckh
        ' empty.
        If PIcType = "T" Then
            If Not IcDevice_Prepare() Then
                MsgBox("读取IC卡失败!请确认[接触式读卡器]是否正确连接到电脑!", MsgBoxStyle.Critical, "系统提示")
                Exit Sub
            End If
            rd_beep(10)
            strIckh = Space(11)
            strIckh = rd_GetDataRd4428(27, 11, strIckh, "IC卡号")
            If strIckh = Nothing Then
                MsgBox("无法读取IC卡卡号,请确认IC卡是否损坏!", MsgBoxStyle.Critical, "系统提示")
                Exit Sub
            End If
        ElseIf PIcType = "F" Then
            If Not dev_init() Then
                MsgBox("读取[IC]卡失败!请确认[非接触式读卡器]是否正确连接到电脑!", MsgBoxStyle.Critical, "系统提示")
                Exit Sub
            End If
            If m1_getCarNo() = "-1" Then
                MsgBox("读取[IC]卡失败!请确认[IC卡]是否正确放置到[非接触式读卡器]上!", MsgBoxStyle.Critical, "系统提示")
                rf_closeDevice()
                Exit Sub
            End If
            strIckh = rf_ReadText(36)
            ' Or evaluates both sides; "-1" also fails the length test, so either check alone
            ' rejects it.
            If strIckh = "-1" Or strIckh.Trim.Length < 11 Then
                MsgBox("读取[IC卡卡号]失败!请确认[IC卡]是否正确放置到[非接触式读卡器]上!", MsgBoxStyle.Critical, "系统提示")
                rf_closeDevice()
                Exit Sub
            End If
            strIckh = strIckh.Substring(0, 11).Trim
        ElseIf PIcType = "M" Then
            If Not IcDevice_Prepare() Then
                MsgBox("读取IC卡失败!请确认[接触式读卡器]是否正确连接到电脑!", MsgBoxStyle.Critical, "系统提示")
                Exit Sub
            End If
            rd_beep(10)
            strIckh = Space(11)
            strIckh = rd_GetDataRd4442(33, 11, strIckh, "IC卡号")
            If strIckh = Nothing Then
                MsgBox("无法读取IC卡卡号,请确认IC卡是否损坏!", MsgBoxStyle.Critical, "系统提示")
                Exit Sub
            End If
        End If

        ' The number read from the card goes to IcInfo as is, with no prefix added, unlike a typed
        ' number.
        IcInfo(strIckh)

        ' The contactless device is closed after the lookup, whatever the card type.
        rf_closeDevice()
        Bind()
    End Sub

    '套餐领取
    Sub Bind()
        ' Selects this card's items with a quantity above 0 for this company, excluding "积分" and
        ' "现金" types. An item without a limit is kept; an item with a limit is kept only while its
        ' date has not passed. fsel and fdqsl start as blank text columns for the grid's own use.
        Dim sql As String = ""
        sql = "select distinct space(1) as fsel,space(10) as fdqsl,fno,Fdjh,Fpackno,Fmcardno,Fitemno,Fitemtype,Fitemname, " & vbCrLf
        sql = sql & "Fqty as fsl,Fprice,Fremark,case when Fvalidlimit='T' then '是' else '否' end as Fvalidlimit," & vbCrLf
        sql = sql & "case when fvalidlimit='T' then convert(char(10),Flimitdate,120) else '' end as Flimitdate," & vbCrLf
        sql = sql & "Fdiscrate,Fdiscmoney,Famoney,Fbmoney,fpackname,flimittype,fvaliddays," & vbCrLf
        sql = sql & "fxllx,fminmoney,fmaxmoney,fcalctype,Fsetno " & vbCrLf
        sql = sql & "from Tb_card_itemdetail a with(nolock) " & vbCrLf
        sql = sql & "where fcmpno='" & gPara.gstrSSTCODE.Trim & "' and Fqty>0 and fmcardno='" & SqlText(PIcStart.Trim & TxtIckh.Text.Trim) & "' " & vbCrLf
        sql = sql & "and fitemtype<>'积分' " & _
                    " and fitemtype<>'现金' " & vbCrLf
        ' Style-120 dates (yyyy-mm-dd) sort correctly as text, so an item stays available through
        ' its limit day.
        sql = sql & "and (fvalidlimit='F' or (fvalidlimit='T' and convert(char(10),flimitdate,120)>=convert(char(10),getdate(),120)))" & vbCrLf

        dslp = GetDataset(sql)
        ' calculate2 runs after binding, so the totals always match the freshly loaded rows.
        subBindGrid(DgvLp, dslp.Tables(0))
        calculate2()
    End Sub

    Private Sub TxtIckh_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TxtIckh.Validating
        ' Runs only in typed-entry mode and only while the card box is still editable.
        If PIcType <> "C" Then Exit Sub
        If TxtIckh.ReadOnly Then Exit Sub                               '如果是只读,则不用验证了

        Dim sql = ""
        If TxtIckh.Text.Trim = "" Then Exit Sub
        ' A short number is cleared with a message; focus goes back to the box, but validation is
        ' not cancelled.
        If TxtIckh.Text.Trim.Length < PIcLen - PIcStart.Trim.Length And TxtIckh.Text.Trim.Length > 0 Then
            TxtIckh.Text = ""
            MsgBox("会员卡号长度必须为" + (PIcLen - PIcStart.Length).ToString.Trim + "!", MsgBoxStyle.Exclamation, "系统提示")
            TxtIckh.Focus()
        Else
            sql = PIcStart.Trim + TxtIckh.Text.Trim
            IcInfo(sql)
            rf_closeDevice()
            Bind()
        End If
    End Sub

    ''' <summary>
    ''' Does nothing without a card number; otherwise it opens frmIcTcls modally for the prefixed
    ''' number.
    ''' </summary>
    Private Sub btnKnls_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKnls.Click
        If TxtIckh.Text.Trim = "" Then Exit Sub
        Dim frm As New frmIcTcls(PIcStart.Trim & TxtIckh.Text.Trim)
        frm.ShowDialog()
        frm.Dispose()
    End Sub
End Class
