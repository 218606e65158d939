' Works out a repair order's settlement figures. It tracks which labour and parts lines take part
' in the percentage discount and how much card-pack value is applied, then fills in the
' discounted, rounded and collectable totals. The selection handlers set the participation flag,
' re-sum the flagged amounts into Dms_Cy_Wxgsf or Dms_Cy_Wxclf, show the sum in the tab caption
' and then call Caculate_Je1. Caculate_Je checks one card-pack row, re-totals all rows into the
' pNumCard fields and then calls Caculate_Je1. Caculate_Je1 reads those shared fields, so they
' must be current before it runs.
Imports System.Windows.Forms.DataGridView
Imports System.Windows.Forms.DataGridViewCell
Imports System.Windows.Forms.DataGridViewCellEventArgs
Imports System.Windows.Forms
Imports System.Data.SqlClient
Partial Public Class FrmIcYwjs_WK
    Inherits MC.FormBasePage

    ''' <summary>
    ''' Adds up strColumnName for rows whose strColumName_Sel cell reads exactly "True" after
    ''' trimming, converting each amount with StringToDouble and len. If the grid is Nothing or
    ''' either name is empty it returns 0, and any exception (for example an unknown column name)
    ''' also gives 0.
    ''' </summary>
    Public Function GetColumnSumByDataGridview(ByVal dgv As DataGridView, ByVal strColumName_Sel As String, ByVal strColumnName As String, ByVal len As Integer) As Double
        Try
            Dim i As Integer
            Dim m_fjehj As Double
            Dim xuanzhong, m_return As String
            If dgv Is Nothing Or strColumnName = "" Or strColumName_Sel = "" Then Return 0
            For i = 0 To dgv.Rows.Count - 1
                xuanzhong = IIf(dgv.Rows(i).Cells(strColumName_Sel) Is Nothing, "", Convert.ToString(dgv.Rows(i).Cells(strColumName_Sel).Value).Trim)
                m_return = IIf(dgv.Rows(i).Cells(strColumnName) Is Nothing, "", Convert.ToString(dgv.Rows(i).Cells(strColumnName).Value).Trim)
                ' Only the exact text "True" counts: flags True/False/True over amounts 100, 50
                ' and 30.5 sum to 130.5.
                If xuanzhong = "True" Then m_fjehj += StringToDouble(m_return, len)
            Next
            Return m_fjehj
        Catch
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Select-all for labour lines writes "True" or "False" into every row's participation cell,
    ''' then re-sums the labour amounts that take part.
    ''' </summary>
    Private Sub chkSelAll_Xlgw_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelAll_Xlgw.CheckedChanged
        Dim i As Integer
        ' With no rows nothing is done, which also keeps CurrentRow from being used when it may be
        ' Nothing.
        If dgvXlgw.Rows.Count > 0 Then
            ' Outside these handlers the fsel column and the current row's participation cell stay
            ' read-only. They are unlocked here so the writes succeed and are locked again below.
            dtXlgw.Columns.Item("fsel").ReadOnly = False
            dgvXlgw.CurrentRow.Cells("colXlgw_Cyzk").ReadOnly = False
            If chkSelAll_Xlgw.Checked = True Then
                For i = 0 To dgvXlgw.Rows.Count - 1
                    dgvXlgw.Rows(i).Cells("colXlgw_Cyzk").Value = "True"
                Next
            Else
                For i = 0 To dgvXlgw.Rows.Count - 1
                    dgvXlgw.Rows(i).Cells("colXlgw_Cyzk").Value = "False"
                Next
            End If
            dtXlgw.Columns.Item("fsel").ReadOnly = True
            dgvXlgw.CurrentRow.Cells("colXlgw_Cyzk").ReadOnly = True
            dgvXlgw.Refresh()
            ' This handler sums from the grid cells, while the click handler sums from the table.
            ' Both read the same participation flag.
            Dms_Cy_Wxgsf = GetColumnSumByDataGridview(dgvXlgw, "colXlgw_Cyzk", "colXlgw_Zqgsf", 2)
            ' The caption shows the sum with two decimals, so 1234.5 appears as 1234.50.
            tpWxxm.Text = "维修项目(参与折扣:" & Format(Dms_Cy_Wxgsf, "###0.00") & ")"
            Caculate_Je1()
        End If
    End Sub
    ''' <summary>
    ''' Parts counterpart of the labour select-all: it sets every participation cell and sums
    ''' colWxpj_Jehj into Dms_Cy_Wxclf.
    ''' </summary>
    Private Sub chkSelAll_Wxpj_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelAll_Wxpj.CheckedChanged
        Dim i As Integer
        If dgvWxpj.Rows.Count > 0 Then '全选配件
            dtWxpj.Columns.Item("fsel").ReadOnly = False
            dgvWxpj.CurrentRow.Cells("colWxpj_Cyzk").ReadOnly = False
            If chkSelAll_Wxpj.Checked = True Then
                For i = 0 To dgvWxpj.Rows.Count - 1
                    dgvWxpj.Rows(i).Cells("colWxpj_Cyzk").Value = "True"
                Next
            Else
                For i = 0 To dgvWxpj.Rows.Count - 1
                    dgvWxpj.Rows(i).Cells("colWxpj_Cyzk").Value = "False"
                Next
            End If
            dtWxpj.Columns.Item("fsel").ReadOnly = True
            dgvWxpj.CurrentRow.Cells("colWxpj_Cyzk").ReadOnly = True
            dgvWxpj.Refresh()
            Dms_Cy_Wxclf = GetColumnSumByDataGridview(dgvWxpj, "colWxpj_Cyzk", "colWxpj_Jehj", 2)
            tpWxpj.Text = "维修配件(参与折扣:" & Format(Dms_Cy_Wxclf, "###0.00") & ")"
            Caculate_Je1()
        End If
    End Sub

    ''' <summary>
    ''' A click in column 0 of a data row flips that row's fsel. Clicks anywhere else still re-sum
    ''' and recalculate.
    ''' </summary>
    Private Sub dgvXlgw_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvXlgw.CellClick
        If dgvXlgw.Rows.Count > 0 And e.ColumnIndex = 0 And e.RowIndex >= 0 Then
            dtXlgw.Columns.Item("fsel").ReadOnly = False
            dgvXlgw.CurrentRow.Cells("colXlgw_Cyzk").ReadOnly = False
            ' The grid row index is used directly as the table row index, so grid rows must stay
            ' in table order. Any value other than "True", including DBNull, becomes "True".
            If dtXlgw.Rows(e.RowIndex).Item("fsel").ToString = "True" Then
                dtXlgw.Rows(e.RowIndex).Item("fsel") = "False"
            Else
                dtXlgw.Rows(e.RowIndex).Item("fsel") = "True"
            End If
            dtXlgw.Columns.Item("fsel").ReadOnly = True
            dgvXlgw.CurrentRow.Cells("colXlgw_Cyzk").ReadOnly = True
        End If
        dgvXlgw.Refresh()
        ' Re-sums fzqgsf over the table rows whose fsel is 'True', rounding to 2.
        Dms_Cy_Wxgsf = GetColumnSumByDataTable(dtXlgw, "fzqgsf", 2, "fsel='True'")
        tpWxxm.Text = "维修项目(参与折扣:" & Format(Dms_Cy_Wxgsf, "###0.00") & ")"
        Caculate_Je1()
    End Sub

    ''' <summary>
    ''' Parts counterpart of the labour click: it flips fsel in dtWxpj and sums fjehj into
    ''' Dms_Cy_Wxclf.
    ''' </summary>
    Private Sub dgvWxpj_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvWxpj.CellClick
        If dgvWxpj.Rows.Count > 0 And e.ColumnIndex = 0 And e.RowIndex >= 0 Then
            dtWxpj.Columns.Item("fsel").ReadOnly = False
            dgvWxpj.CurrentRow.Cells("colWxpj_Cyzk").ReadOnly = False
            If dtWxpj.Rows(e.RowIndex).Item("fsel").ToString = "True" Then
                dtWxpj.Rows(e.RowIndex).Item("fsel") = "False"
            Else
                dtWxpj.Rows(e.RowIndex).Item("fsel") = "True"
            End If
            dtWxpj.Columns.Item("fsel").ReadOnly = True
            dgvWxpj.CurrentRow.Cells("colWxpj_Cyzk").ReadOnly = True
        End If
        dgvWxpj.Refresh()
        Dms_Cy_Wxclf = GetColumnSumByDataTable(dtWxpj, "fjehj", 2, "fsel='True'")
        tpWxpj.Text = "维修配件(参与折扣:" & Format(Dms_Cy_Wxclf, "###0.00") & ")"
        Caculate_Je1()
    End Sub


    ''' <summary>
    ''' Checks the usage amount Colbcsysl of one card-pack row against that row's category, then
    ''' re-totals every row. A failed check resets the cell to "0.00" and exits before the totals
    ''' are written.
    ''' </summary>
    Public Sub Caculate_Je(ByVal row As Integer)
        Try

            ' A blank entry becomes "0.00". A negative entry is rejected, but zero passes.
            If Me.DgvCardPack.Rows(row).Cells("Colbcsysl").Value.ToString.Trim() = "" Then
                Me.DgvCardPack.Rows(row).Cells("Colbcsysl").Value = Format(CDbl(0), "###0.00")
            Else
                If CDbl(Me.DgvCardPack.Rows(row).Cells("Colbcsysl").Value.ToString.Trim()) < 0 Then
                    MsgBox("本次使用金额必须大于0,请校正!!", MsgBoxStyle.Exclamation, "系统提示")
                    Me.DgvCardPack.Rows(row).Cells("Colbcsysl").Value = Format(CDbl(0), "###0.00")
                    Exit Sub
                End If
            End If

            '判断金额不能大于金额项目
            If Me.DgvCardPack.Rows(row).Cells("ColXmlb").Value.ToString.Trim() = "现金" Then
                ' For cash, quantity × unit price is the card balance: with 2 × 50 = 100, using
                ' 120 is rejected.
                If CDbl(Me.DgvCardPack.Rows(row).Cells("Colxmsl").Value.ToString.Trim()) * CDbl(Me.DgvCardPack.Rows(row).Cells("Colxmdj").Value.ToString.Trim()) < CDbl(Me.DgvCardPack.Rows(row).Cells("Colbcsysl").Value.ToString.Trim()) Then
                    MsgBox("本次使用金额不可以大于卡内的金额!", MsgBoxStyle.Exclamation, "系统提示")
                    Me.DgvCardPack.Rows(row).Cells("Colbcsysl").Value = Format(CDbl(0), "###0.00")
                    Exit Sub
                End If

            End If

            '判断金额不能大于金额项目
            If Me.DgvCardPack.Rows(row).Cells("ColXmlb").Value.ToString.Trim() = "代金券" Then
                If CDbl(Me.DgvCardPack.Rows(row).Cells("Colxmsl").Value.ToString.Trim()) * CDbl(Me.DgvCardPack.Rows(row).Cells("Colxmdj").Value.ToString.Trim()) < CDbl(Me.DgvCardPack.Rows(row).Cells("Colbcsysl").Value.ToString.Trim()) Then
                    MsgBox("本次使用金额不可以大于卡内的金额!", MsgBoxStyle.Exclamation, "系统提示")
                    Me.DgvCardPack.Rows(row).Cells("Colbcsysl").Value = Format(CDbl(0), "###0.00")
                    Exit Sub
                End If

            End If


            ' For labour coupons, any non-zero use is quietly set to zero when the discounted
            ' labour ED_GSF is 0, before the balance check runs.
            If Me.DgvCardPack.Rows(row).Cells("ColXmlb").Value.ToString.Trim() = "工时券" Then
                If (ED_GSF.Text = 0 And CDbl(Me.DgvCardPack.Rows(row).Cells("Colbcsysl").Value) <> 0) Then
                    Me.DgvCardPack.Rows(row).Cells("Colbcsysl").Value = Format(CDbl(0), "###0.00")
                End If

                If CDbl(Me.DgvCardPack.Rows(row).Cells("Colxmsl").Value.ToString.Trim()) * CDbl(Me.DgvCardPack.Rows(row).Cells("Colxmdj").Value.ToString.Trim()) < CDbl(Me.DgvCardPack.Rows(row).Cells("Colbcsysl").Value.ToString.Trim()) Then
                    MsgBox("本次使用金额不可以大于卡内的金额!", MsgBoxStyle.Exclamation, "系统提示")
                    Me.DgvCardPack.Rows(row).Cells("Colbcsysl").Value = Format(CDbl(0), "###0.00")
                    Exit Sub
                End If

            End If

            '判断金额不能大于金额项目
            If Me.DgvCardPack.Rows(row).Cells("ColXmlb").Value.ToString.Trim() = "积分" Then

                ' For points, use is zeroed when labour is 0 and strCardJF_GSQ is "T". The balance
                ' check compares against Colxmsl alone, the point count, not quantity × price.
                If CDbl(ED_GSF.Text) = 0 And strCardJF_GSQ = "T" And CDbl(Me.DgvCardPack.Rows(row).Cells("Colbcsysl").Value) <> 0 Then
                    Me.DgvCardPack.Rows(row).Cells("Colbcsysl").Value = Format(CDbl(0), "###0.00")
                End If

                If CDbl(Me.DgvCardPack.Rows(row).Cells("Colxmsl").Value.ToString.Trim()) < CDbl(Me.DgvCardPack.Rows(row).Cells("Colbcsysl").Value.ToString.Trim()) Then
                    MsgBox("本次使用积分不可以大于卡内的积分!", MsgBoxStyle.Exclamation, "系统提示")
                    Me.DgvCardPack.Rows(row).Cells("Colbcsysl").Value = Format(CDbl(0), "###0.00")
                    Exit Sub
                End If

            End If

            '判断礼品券不能大于礼品的数量
            If Me.DgvCardPack.Rows(row).Cells("ColXmlb").Value.ToString.Trim() = "礼品" Then
                ' For gifts, the count used may not exceed Colxmsl.
                If CDbl(Me.DgvCardPack.Rows(row).Cells("Colxmsl").Value.ToString.Trim()) < CDbl(Me.DgvCardPack.Rows(row).Cells("Colbcsysl").Value.ToString.Trim()) Then
                    MsgBox("本次使用礼品不能大于卡内的礼品数!", MsgBoxStyle.Exclamation, "系统提示")
                    Me.DgvCardPack.Rows(row).Cells("Colbcsysl").Value = Format(CDbl(0), "###0.00")
                    Exit Sub
                End If

            End If

            ' The card boxes and totals are cleared before the loop, so the sums below start from
            ' zero.
            Me.txt_cardGsq.Text = "0.00"
            Me.txt_cardGsqDk.Text = "0.00"
            Me.txt_cardDjq.Text = "0.00"
            Me.txt_CardXj.Text = "0.00"
            Me.txt_CardJf.Text = "0.00"

            Me.pNumCardGSQ = 0
            Me.pNumCardDJQ = 0
            Me.pNumCardJE = 0
            Me.pNumCardJF_JE = 0
            Me.pNumCardJF = 0
            ' Sums every row by category. Points add to both a count and a money value of usage ×
            ' Colxmdj, so 150 points at 0.1 add 15.
            For rowNum As Integer = 0 To Me.DgvCardPack.Rows.Count - 1
                If Me.DgvCardPack.Rows(rowNum).Cells("ColXmlb").Value.ToString.Trim() = "工时券" Then
                    Me.pNumCardGSQ = Me.pNumCardGSQ + CDbl(Me.DgvCardPack.Rows(rowNum).Cells("Colbcsysl").Value.ToString.Trim())
                End If

                If Me.DgvCardPack.Rows(rowNum).Cells("ColXmlb").Value.ToString.Trim() = "代金券" Then
                    Me.pNumCardDJQ = Me.pNumCardDJQ + CDbl(Me.DgvCardPack.Rows(rowNum).Cells("Colbcsysl").Value.ToString.Trim())
                End If

                If Me.DgvCardPack.Rows(rowNum).Cells("ColXmlb").Value.ToString.Trim() = "现金" Then
                    Me.pNumCardJE = Me.pNumCardJE + CDbl(Me.DgvCardPack.Rows(rowNum).Cells("Colbcsysl").Value.ToString.Trim())
                End If

                If Me.DgvCardPack.Rows(rowNum).Cells("ColXmlb").Value.ToString.Trim() = "积分" Then
                    Me.pNumCardJF_JE = Me.pNumCardJF_JE + CDbl(Me.DgvCardPack.Rows(rowNum).Cells("Colbcsysl").Value.ToString.Trim()) * CDbl(Me.DgvCardPack.Rows(rowNum).Cells("Colxmdj").Value.ToString.Trim())
                    Me.pNumCardJF = Me.pNumCardJF + CDbl(Me.DgvCardPack.Rows(rowNum).Cells("Colbcsysl").Value.ToString.Trim())

                End If
            Next
            ' Integer division makes the points value a whole number. The operand is converted to
            ' Long first, so 15.6 gives 16 and 14.5 gives 14.
            Me.pNumCardJF_JE = Me.pNumCardJF_JE \ 1
            '积分兑换要卡足200分
            If gPara.gstrSSTCODE = "74308440" And Me.pNumCardJF > 0 And Me.pNumCardJF <> 200 Then
                ' For the listed code, the points used in total must be 0 or exactly 200. This
                ' exit leaves the text boxes at "0.00" while the pNumCard fields keep the new
                ' totals.
                MsgBox("本次使用积分为【" + Me.pNumCardJF.ToString.Trim + "】，使用积分总数必须为 200,请核对!", MsgBoxStyle.Exclamation, "系统提示")
                Exit Sub
            End If


            ' When PIcCarMemberGSZK is "T", labour coupons may not exceed the discounted labour
            ' ED_GSF. When it is "F", the limit below is gross labour minus the fixed labour
            ' discount.
            If pNumCardGSQ > CDbl(Me.ED_GSF.Text.ToString.Trim) And PIcCarMemberGSZK = "T" Then
                MsgBox("使用工时券金额大于本次工时实际金额,请核对!", MsgBoxStyle.Exclamation, "系统提示")
                Me.DgvCardPack.Rows(row).Cells("Colbcsysl").Value = Format(CDbl(0), "###0.00")
                Exit Sub
            End If

            If pNumCardGSQ > CDbl(Me.tx_gshj.Text.ToString.Trim) - CDbl(Me.txtGsyh.Text.ToString.Trim) And PIcCarMemberGSZK = "F" And pNumCardGSQ > 0 Then
                MsgBox("使用工时券金额大于本次工时金额,请核对!", MsgBoxStyle.Exclamation, "系统提示")
                Me.DgvCardPack.Rows(row).Cells("Colbcsysl").Value = Format(CDbl(0), "###0.00")
                Exit Sub
            End If

            ' When strCardJF_GSQ is "T", the money value of points also counts against the same
            ' labour limits.
            If (strCardJF_GSQ) = "T" Then

                If pNumCardGSQ + pNumCardJF_JE > CDbl(Me.ED_GSF.Text.ToString.Trim) And PIcCarMemberGSZK = "T" Then
                    MsgBox("使用工时券金额加积分抵扣金额大于本次工时实际金额,请核对!", MsgBoxStyle.Exclamation, "系统提示")
                    Me.DgvCardPack.Rows(row).Cells("Colbcsysl").Value = Format(CDbl(0), "###0.00")
                    Exit Sub
                End If

                If pNumCardGSQ + pNumCardJF_JE > CDbl(Me.tx_gshj.Text.ToString.Trim) - CDbl(Me.txtGsyh.Text.ToString.Trim) And PIcCarMemberGSZK = "F" And (pNumCardGSQ > 0 Or pNumCardJF_JE > 0) Then
                    MsgBox("使用工时券金额加积分抵扣金额大于本次工时实际金额,请核对!", MsgBoxStyle.Exclamation, "系统提示")
                    Me.DgvCardPack.Rows(row).Cells("Colbcsysl").Value = Format(CDbl(0), "###0.00")
                    Exit Sub
                End If

            End If

            ' The card boxes are written only after every check has passed.
            Me.txt_cardGsq.Text = pNumCardGSQ
            Me.txt_cardGsqDk.Text = pNumCardGSQ
            Me.txt_cardDjq.Text = pNumCardDJQ
            Me.txt_CardXj.Text = pNumCardJE
            Me.txt_CardJf.Text = pNumCardJF_JE

            ' The card deduction total is the sum of the coupon, voucher, cash and points money
            ' amounts.
            Me.txtDkhj.Text = Format(Me.pNumCardGSQ + Me.pNumCardDJQ + Me.pNumCardJE + Me.pNumCardJF_JE, "###0.00")

            Me.Caculate_Je1()


        Catch er As Exception
            ' A non-numeric cell, for example, ends up here. Anything already written before the
            ' error stays as it is.
            MsgBox(er.Message, MsgBoxStyle.Exclamation, "系统提示")
        End Try
    End Sub

    ''' <summary>
    ''' Recomputes every amount box from the subtotals, the discount rates, the fixed discounts and
    ''' the card totals, and ends by calling GetKyed.
    ''' </summary>
    Public Sub Caculate_Je1()

        ' Each rate and fixed discount is rounded to two decimals first. Rates act as fractions,
        ' since they are applied as (1 - rate).
        Dim Dbl_gsyhl As Double = CDbl(Format(CDbl(Me.txtGsyhl.Text.ToString.Trim()), "###0.00"))
        Dim Dbl_Pjyhl As Double = CDbl(Format(CDbl(Me.txtPjyhl.Text.ToString.Trim()), "###0.00"))
        Dim Dbl_xsyhl As Double = CDbl(Format(CDbl(Me.txtXsyhl.Text.ToString.Trim()), "###0.00"))

        Dim Dbl_gsyh As Double = CDbl(Format(CDbl(Me.txtGsyh.Text.ToString.Trim()), "###0.00"))
        Dim Dbl_clyh As Double = CDbl(Format(CDbl(Me.txtclyh.Text.ToString.Trim()), "###0.00"))

        ' When PIcCarMemberGSZK is "T", labour coupons are not taken out of the discount base.
        ' Under the Jsmx/Icream condition, the rate applies only to participating labour: gross
        ' 500, participating 300, rate 0.1 and fixed 20 give 500 - 30 - 20 = 450. Otherwise the
        ' result is 500 × 0.9 - 20 = 430.
        If (PIcCarMemberGSZK = "T") Then

            If PIcCarMemberJsmx = "T" And Pstr_Icream = "T" And (Pstr_Icream_Name = "ICREAM" Or Pstr_Icream_Name = "上海通用") Then
                ED_GSF.Text = Format((CDbl(Me.tx_gshj.Text.ToString.Trim()) - Dms_Cy_Wxgsf * Dbl_gsyhl - Dbl_gsyh), "###0.00")
            Else
                ED_GSF.Text = Format((CDbl(Me.tx_gshj.Text.ToString.Trim()) * (1 - Dbl_gsyhl) - Dbl_gsyh), "###0.00")
            End If

        Else
            If PIcCarMemberJsmx = "T" And Pstr_Icream = "T" And (Pstr_Icream_Name = "ICREAM" Or Pstr_Icream_Name = "上海通用") Then
                ' Here the base is participating labour minus coupons minus the fixed discount,
                ' floored at zero. With 300 - 100 - 20 = 180 the discount is 18, so ED_GSF = 500 -
                ' 18 - 20 = 462.
                ED_GSF.Text = Format(CDbl(CDbl(Me.tx_gshj.Text.ToString.Trim()) - IIf(Dms_Cy_Wxgsf - pNumCardGSQ - Dbl_gsyh <= 0, 0, (Dms_Cy_Wxgsf - pNumCardGSQ - Dbl_gsyh) * Dbl_gsyhl) - Dbl_gsyh), "###0.00")
            Else
                ED_GSF.Text = Format(CDbl(CDbl(Me.tx_gshj.Text.ToString.Trim()) - (CDbl(Me.tx_gshj.Text.ToUpper.Trim()) - pNumCardGSQ - Dbl_gsyh) * Dbl_gsyhl - Dbl_gsyh), "###0.00")
            End If

        End If

        If PIcCarMemberJsmx = "T" And Pstr_Icream = "T" And (Pstr_Icream_Name = "ICREAM" Or Pstr_Icream_Name = "上海通用") Then
            ' Parts follow the same pattern with Dms_Cy_Wxclf and the fixed parts discount, but no
            ' coupons.
            ED_XLPJJE.Text = Format(CDbl(CDbl(Me.tx_xlclhj.Text.ToString.Trim()) - IIf(Dms_Cy_Wxclf - Dbl_clyh <= 0, 0, (Dms_Cy_Wxclf - Dbl_clyh) * Dbl_Pjyhl) - Dbl_clyh), "###0.00")
        Else
            ED_XLPJJE.Text = Format(CDbl(CDbl(Me.tx_xlclhj.Text.ToString.Trim()) - (CDbl(Me.tx_xlclhj.Text.ToString.Trim()) - Dbl_clyh) * Dbl_Pjyhl - Dbl_clyh), "###0.00")
        End If


        ' Sales parts take the rate on the full amount, with no fixed discount.
        ED_XSPJJE.Text = Format(CDbl(CDbl(Me.tx_xsclhj.Text.ToString.Trim()) * (1 - Dbl_xsyhl)), "###0.00")

        Me.tx_ssqthj.Text = Me.tx_qthj.Text


        ' Ed_Zje is the gross of the four subtotals. Ed_bcyszk is the discounted amounts minus
        ' every card deduction.
        Me.Ed_Zje.Text = Format((CDbl(Me.tx_gshj.Text.ToString.Trim()) + CDbl(Me.tx_xlclhj.Text.ToString.Trim()) + CDbl(Me.tx_xsclhj.Text.ToString.Trim()) + CDbl(Me.tx_qthj.Text.ToString.Trim())), "###0.00").ToString.Trim
        Me.Ed_bcyszk.Text = Format((CDbl(Me.ED_GSF.Text.ToString.Trim()) + CDbl(Me.ED_XLPJJE.Text.ToString.Trim()) + CDbl(Me.ED_XSPJJE.Text.ToString.Trim()) + CDbl(Me.tx_ssqthj.Text.ToString.Trim()) - Me.pNumCardGSQ - Me.pNumCardDJQ - Me.pNumCardJE - Me.pNumCardJF_JE), "###0.00").ToString.Trim

        If PIcCarMemberJsmx = "T" And Pstr_Icream = "T" And (Pstr_Icream_Name = "ICREAM" Or Pstr_Icream_Name = "上海通用") Then
            ' Total discount mirrors the labour and parts formulas above; when the labour discount
            ' applies to the whole amount, coupons and the fixed labour discount are not removed
            ' from its base.
            Me.ED_YHJE.Text = Format(Dbl_gsyh + Dbl_clyh + IIf(Dms_Cy_Wxgsf - IIf(PIcCarMemberGSZK = "T", 0, Me.pNumCardGSQ + Dbl_gsyh) <= 0, 0, (Dms_Cy_Wxgsf - IIf(PIcCarMemberGSZK = "T", 0, Me.pNumCardGSQ + Dbl_gsyh)) * Dbl_gsyhl) + IIf(Dms_Cy_Wxclf - Dbl_clyh <= 0, 0, (Dms_Cy_Wxclf - Dbl_clyh) * Dbl_Pjyhl) + CDbl(Me.tx_xsclhj.Text.ToString.Trim()) * Dbl_xsyhl, "###0.00")
        Else
            Me.ED_YHJE.Text = Format(Dbl_gsyh + Dbl_clyh + (CDbl(Me.tx_gshj.Text.ToUpper.Trim()) - IIf(PIcCarMemberGSZK = "T", 0, Me.pNumCardGSQ + Dbl_gsyh)) * Dbl_gsyhl + (CDbl(Me.tx_xlclhj.Text.ToString.Trim()) - Dbl_clyh) * Dbl_Pjyhl + CDbl(Me.tx_xsclhj.Text.ToString.Trim()) * Dbl_xsyhl, "###0.00")
        End If


        ' Pstr_Jsjd sets the rounding unit. "元" rounds to whole units, "角" to one decimal and "分"
        ' to none, and txtql holds the difference. For example, 123.46 gives 0.46 under "元", while
        ' 123.56 gives -0.44. If none matches, txtql keeps its previous value.
        If Pstr_Jsjd = "元" Then
            txtql.Text = Format(CDbl(Format(CDbl(Me.Ed_bcyszk.Text), "###0.00")) - CDbl(Format(CDbl(Me.Ed_bcyszk.Text), "###0")), "###0.00")
        End If
        If Pstr_Jsjd = "角" Then
            txtql.Text = Format(CDbl(Format(CDbl(Me.Ed_bcyszk.Text), "###0.00")) - CDbl(Format(CDbl(Me.Ed_bcyszk.Text), "###0.0")), "###0.00")
        End If
        If Pstr_Jsjd = "分" Then
            txtql.Text = "0.00"
        End If
        ' ED_SKJE is the collectable amount after rounding. Ed_bcyszk is then overwritten with the
        ' same rounded figure.
        ED_SKJE.Text = Format(CDbl(Me.Ed_bcyszk.Text - CDbl(txtql.Text)), "###0.00")
        Ed_bcyszk.Text = Format(CDbl(Format(CDbl(Me.Ed_bcyszk.Text), "###0.00")) - CDbl(Format(CDbl(Me.txtql.Text), "###0.00")), "###0.00")
        Me.txtDkhj.Text = Format(Me.pNumCardGSQ + Me.pNumCardDJQ + Me.pNumCardJE + Me.pNumCardJF_JE, "###0.00")
        ' GetKyed runs last, so it sees the final figures.
        Call Me.GetKyed()

    End Sub
End Class
