Imports MC
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports DBUtility.SqlHelper

Namespace Global.CYNOVIA
Partial Public Class FrmIcDepositRegister
    Inherits FormBasePage

    Friend WithEvents DgvTcxs As System.Windows.Forms.DataGridView
    Friend WithEvents TxtConsumeMoney As System.Windows.Forms.TextBox
    Friend WithEvents LblRecordCount As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown

    Dim strSql As String

    Dim strTcbh As String '套餐编号

    Dim dsItem As DataSet
    Dim dsBindGridItem As DataSet
  
    '显示礼品明细
    Private Sub showPackageMx()
        ' Builds the grid rows for the package in strTcbh from the visit count and the spend
        ' amount. Each item is added under the rule of its fcalctype: per visit, range, ratio,
        ' threshold, or blank for plain items. The grid is then rebuilt from scratch on each call.
        Dim I As Integer
        ' An empty box counts as 0. Text that is not numeric throws when the IIf result is
        ' converted to Double.
        Dim fcalcvalue As Double = IIf(Me.TxtConsumeMoney.Text.ToString.Trim = "", "0", Me.TxtConsumeMoney.Text.ToString.Trim) '消费金额
        Dim nValue As Integer '次数
        Dim EditValue, EditValue1, EditValue2 As Double '消费金额
        Dim rowss() As DataRow

        Dim tcbh() As String

        ' These are column positions in dsBindGridItem. Rows.Add fills a row by position, so they
        ' must follow the column order of both SELECT statements below.
        Const TCBH1 As Integer = 0 '套餐编号
        Const STRSSL1 As Integer = 1 '商品编号
        Const STRSPLX1 As Integer = 2 '商品类别
        Const STRSPMC1 As Integer = 3  '商品名称
        Const FPRICE1 As Integer = 4   '单价
        Const FQTY1 As Integer = 5    '数量
        Const Fbmoney1 As Integer = 6 '折前金额
        Const Fdiscrate1 As Integer = 7 '折扣率
        Const FDISCMONEY1 As Integer = 8 '优惠金额
        Const FAMONEY1 As Integer = 9 '折后金额
        Const FVALIDLIMIT1 As Integer = 10 '设置有效期限
        Const FLIMITTYPE1 As Integer = 11 '设置期限类型
        Const FVALIDDAYS1 As Integer = 12 '有效天数
        Const FLIMITDATE1 As Integer = 13               '有效期
        Const FREMARK1 As Integer = 14 '备注
        Const FCALCTYPE1 As Integer = 15 '计算方式
        Const FXGBZ1 As Integer = 16 '修改标志
        Const FMINMONEY1 As Integer = 17 '最小金额
        Const FMAXMONEY1 As Integer = 18 '最大金额
        Const FCALCMONEY1 As Integer = 19 '计算金额
        Const FSETNO1 As Integer = 20      '码表号
        Const FYXQ1 As Integer = 21     '有效期
        Const ISTOTALPOINT1 As Integer = 22   '积分是否累加
        Const FNO1 As Integer = 23       '流水号
        Const SEL1 As Integer = 24      '选中

        strSql = " select Fpackno,Fitemno,Fitemtype,Fitemname," & vbCrLf
        ' For voucher, points and cash types, the price column shows fqty. For gift, voucher,
        ' points and cash types, the quantity column shows fcalcrate. charindex only tests whether
        ' the type text appears inside the list.
        strSql &= "fprice=(case when charindex(fitemtype,'工时券|代金券|积分|现金')>0 then fqty else fprice end)," & vbCrLf
        strSql &= "Fqty=(case when charindex(fitemtype,'礼品|工时券|代金券|积分|现金')>0 then fcalcrate else fqty end)," & vbCrLf
        strSql &= "Fbmoney,Fdiscrate,Fdiscmoney,Famoney,(case when fvalidlimit='F' then '否' else '是' end) as fvalidlimit," & vbCrLf
        ' flimitdate and fyxq use the same expression. No limit gives an empty value, 指定日期 gives
        ' the stored date, and 可变日期 gives today plus fvaliddays. Style 120 cut to 10 characters
        ' gives yyyy-mm-dd.
        strSql &= "Flimittype,Fvaliddays,convert(char(10),(case when fvalidlimit='F' then '' when flimittype='指定日期' then flimitdate " & vbCrLf
        strSql &= "when flimittype='可变日期' then dateadd(d,fvaliddays,getdate()) end),120) as flimitdate," & vbCrLf
        strSql &= "convert(char(10),(case when fvalidlimit='F' then '' when flimittype='指定日期' then flimitdate " & vbCrLf
        strSql &= "when flimittype='可变日期' then dateadd(d,fvaliddays,getdate()) end),120) as fyxq," & vbCrLf
        strSql &= " Fremark,Fcalctype,fxgbz,fminmoney,fmaxmoney,fcalcmoney,fsetno,case when fIsTotalPoint='T' then '是' else '' end as fIsTotalPoint,fno,fsel='√' " & vbCrLf
        ' Single quotes are doubled so the values stay inside their SQL string literals.
        strSql &= "from tb_card_packagesetdetail with(nolock)  where Fpackno='" & Replace(strTcbh, "'", "''") & "' and fcmpno='" & Replace(gPara.gstrSSTCODE.Trim(), "'", "''") & "'  " & vbCrLf
        ' Items with a fixed date are kept only until that date. The yyyy-mm-dd strings sort in
        ' date order, so the string comparison works as a date comparison.
        strSql &= "and (fvalidlimit='F' or (fvalidlimit='T' and (flimittype='可变日期' or (flimittype='指定日期' and convert(char(10),flimitdate,120)>=convert(char(10),getdate(),120))))) " & vbCrLf

        '存放主数据集
        dsItem = GetDataset(strSql)

        '显示购买记录
        strSql = " select Fpackno,Fitemno,Fitemtype,Fitemname,fprice=(case when charindex(fitemtype,'工时券|代金券|积分|现金')>0 then fcalcrate else fprice end)," & vbCrLf
        strSql &= "Fqty=(case when charindex(fitemtype,'礼品')>0 then fcalcrate else fqty end)," & vbCrLf
        strSql &= "   Fbmoney, Fdiscrate,Fdiscmoney,Famoney,(case when fvalidlimit='F' then '否' else '是' end) as fvalidlimit," & vbCrLf
        strSql &= "  Flimittype,Fvaliddays,(case when fvalidlimit='F' then '' else convert(char(10),flimitdate,120) end) as flimitdate," & vbCrLf
        strSql &= " Fremark,Fcalctype,fxgbz,fminmoney,fmaxmoney,fcalcmoney,fsetno," & vbCrLf
        strSql &= "(case when fvalidlimit='F' then '' else convert(char(10),flimitdate,120) end) as fyxq,case when fIsTotalPoint='T' then '是' else '' end as fIsTotalPoint,fno,fsel='√' " & vbCrLf
        ' 1=2 returns no rows but the full column layout. This gives an empty table for the rows
        ' built below, with the same 25 columns in the same order.
        strSql &= "  from tb_card_packagesetdetail with(nolock)  where 1=2 "
        dsBindGridItem = GetDataset(strSql)

        '按次
        ReDim tcbh(24)
        ' An empty box counts as 0 visits, and with 0 no per-visit item is added.
        nValue = IIf(Me.NumericUpDown1.Text.ToString.Trim = "", "0", Me.NumericUpDown1.Text.ToString.Trim)
        rowss = dsItem.Tables(0).Select("fcalctype='按次'", "fpackno")

        If nValue > 0 Then
            For I = 0 To rowss.Length - 1
                tcbh(TCBH1) = rowss(I)("fpackno").ToString.Trim
                tcbh(STRSSL1) = rowss(I)("Fitemno").ToString().Trim
                tcbh(STRSPLX1) = rowss(I)("fitemtype").ToString().Trim
                tcbh(STRSPMC1) = rowss(I)("Fitemname").ToString().Trim

                tcbh(FPRICE1) = CDbl(rowss(I)("Fprice").ToString().Trim()).ToString("##0.00").Trim()
                ' Quantity scales with the visit count: Fqty 2 with 3 visits gives "6.00".
                tcbh(FQTY1) = CDbl(rowss(I)("Fqty") * nValue).ToString("##0.00").Trim()

                '折前金额
                tcbh(Fbmoney1) = rowss(I)("Fbmoney") * nValue
                '折扣率
                tcbh(Fdiscrate1) = rowss(I)("Fdiscrate")

                '优惠金额
                tcbh(FDISCMONEY1) = rowss(I)("Fdiscmoney") * nValue

                '折后金额
                tcbh(FAMONEY1) = rowss(I)("Famoney") * nValue

                tcbh(FVALIDLIMIT1) = rowss(I)("Fvalidlimit").ToString().Trim()                      '设置有效期限
                tcbh(FLIMITTYPE1) = rowss(I)("Flimittype").ToString().Trim()                        '设置期限类型
                tcbh(FVALIDDAYS1) = rowss(I)("Fvaliddays").ToString().Trim()                        '有效天数
                tcbh(FLIMITDATE1) = rowss(I)("Flimitdate").ToString().Trim()                        '有效期
                tcbh(FREMARK1) = rowss(I)("Fremark").ToString().Trim()                              '备注
                tcbh(FCALCTYPE1) = rowss(I)("fcalctype").ToString().Trim()                          '计算方式
                tcbh(FXGBZ1) = rowss(I)("fxgbz").ToString().Trim()                                  '修改标志
                tcbh(FMINMONEY1) = rowss(I)("fminmoney").ToString().Trim()
                tcbh(FMAXMONEY1) = rowss(I)("fmaxmoney").ToString().Trim()
                tcbh(FCALCMONEY1) = rowss(I)("fcalcmoney").ToString().Trim()                         '计算金额
                tcbh(FSETNO1) = rowss(I)("fsetno").ToString().Trim()
                tcbh(FYXQ1) = rowss(I)("fyxq").ToString().Trim()
                tcbh(ISTOTALPOINT1) = rowss(I)("fIsTotalPoint").ToString().Trim()
                tcbh(FNO1) = rowss(I)("fno")
                tcbh(SEL1) = rowss(I)("fsel")
                dsBindGridItem.Tables(0).Rows.Add(tcbh)
                subBindGrid(Me.DgvTcxs, dsBindGridItem.Tables(0))
            Next
        End If


        '范围
        ReDim tcbh(24)
        EditValue = IIf(Me.TxtConsumeMoney.Text.ToString.Trim = "", "0", Me.TxtConsumeMoney.Text.ToString.Trim)
        ' Range rules match when the spend lies between fminmoney and fmaxmoney, both ends
        ' included. A spend of 500 matches 300 to 500. The spend is written into the filter text
        ' as a number.
        rowss = dsItem.Tables(0).Select("fcalctype='范围' and " & EditValue & ">=fminmoney and " & EditValue & "<=fmaxmoney", "fpackno")
        For I = 0 To rowss.Length - 1
            tcbh(TCBH1) = rowss(I)("fpackno").ToString.Trim
            tcbh(STRSSL1) = rowss(I)("Fitemno").ToString().Trim
            tcbh(STRSPLX1) = rowss(I)("fitemtype").ToString().Trim
            tcbh(STRSPMC1) = rowss(I)("Fitemname").ToString().Trim


            tcbh(FPRICE1) = CDbl(rowss(I)("Fprice").ToString().Trim()).ToString("##0.00").Trim()
            ' Range rules add the stored quantity and amounts unchanged; they do not scale with
            ' the spend.
            tcbh(FQTY1) = CDbl(rowss(I)("Fqty")).ToString("##0.00").Trim()

            '折前金额
            tcbh(Fbmoney1) = rowss(I)("Fbmoney")
            '折扣率
            tcbh(Fdiscrate1) = rowss(I)("Fdiscrate")

            '优惠金额
            tcbh(FDISCMONEY1) = rowss(I)("Fdiscmoney")

            '折后金额
            tcbh(FAMONEY1) = rowss(I)("Famoney")

            tcbh(FVALIDLIMIT1) = rowss(I)("Fvalidlimit").ToString().Trim()                      '设置有效期限
            tcbh(FLIMITTYPE1) = rowss(I)("Flimittype").ToString().Trim()                        '设置期限类型
            tcbh(FVALIDDAYS1) = rowss(I)("Fvaliddays").ToString().Trim()                        '有效天数
            tcbh(FLIMITDATE1) = rowss(I)("Flimitdate").ToString().Trim()                        '有效期
            tcbh(FREMARK1) = rowss(I)("Fremark").ToString().Trim()                              '备注
            tcbh(FCALCTYPE1) = rowss(I)("fcalctype").ToString().Trim()                          '计算方式
            tcbh(FXGBZ1) = rowss(I)("fxgbz").ToString().Trim()                                  '修改标志
            tcbh(FMINMONEY1) = rowss(I)("fminmoney").ToString().Trim()
            tcbh(FMAXMONEY1) = rowss(I)("fmaxmoney").ToString().Trim()
            tcbh(FCALCMONEY1) = rowss(I)("fcalcmoney").ToString().Trim()                         '计算金额
            tcbh(FSETNO1) = rowss(I)("fsetno").ToString().Trim()
            tcbh(FYXQ1) = rowss(I)("fyxq").ToString().Trim()
            tcbh(ISTOTALPOINT1) = rowss(I)("fIsTotalPoint").ToString().Trim()
            tcbh(FNO1) = rowss(I)("fno")
            tcbh(SEL1) = rowss(I)("fsel")
            dsBindGridItem.Tables(0).Rows.Add(tcbh)
            subBindGrid(Me.DgvTcxs, dsBindGridItem.Tables(0))
        Next

        '比率
        ReDim tcbh(24)
        EditValue1 = IIf(Me.TxtConsumeMoney.Text.ToString.Trim = "", "0", Me.TxtConsumeMoney.Text.ToString.Trim)
        ' Ratio rules use the same inclusive spend range as range rules.
        rowss = dsItem.Tables(0).Select("fcalctype='比率' and " & EditValue1 & ">=fminmoney and " & EditValue1 & "<=fmaxmoney ", "fpackno")
        For I = 0 To rowss.Length - 1
            tcbh(TCBH1) = rowss(I)("fpackno").ToString.Trim
            tcbh(STRSSL1) = rowss(I)("Fitemno").ToString().Trim
            tcbh(STRSPLX1) = rowss(I)("fitemtype").ToString().Trim
            tcbh(STRSPMC1) = rowss(I)("Fitemname").ToString().Trim
            tcbh(FPRICE1) = CDbl(rowss(I)("Fprice").ToString().Trim()).ToString("##0.00").Trim()
            If tcbh(STRSPLX1) = "积分" Then
                ' For points, Fqty is a percentage of the spend, rounded to a whole number. 5 on a
                ' spend of 1234 gives 61.7, stored as "62.00". CLng rounds a .5 to the even
                ' number.
                tcbh(FQTY1) = (CLng(CDbl(rowss(I)("Fqty").ToString().Trim()) / 100 * EditValue1) \ 1).ToString("##0.00").Trim()   '应增加某个量
                tcbh(Fbmoney1) = rowss(I)("Fbmoney") '折前金额
                tcbh(Fdiscrate1) = rowss(I)("Fdiscrate") '折扣率
                tcbh(FDISCMONEY1) = rowss(I)("Fdiscmoney") '优惠金额
                tcbh(FAMONEY1) = rowss(I)("Famoney")  '折后金额
            Else
                ' Other types keep the fraction: 5 on a spend of 1234 gives "61.70".
                tcbh(FQTY1) = (CDbl(rowss(I)("Fqty").ToString().Trim()) / 100 * EditValue1).ToString("##0.00").Trim()       '应增加某个量
                ' The slots hold strings and are converted back to numbers here. Price 10 and
                ' quantity 61.70 give 617.
                tcbh(Fbmoney1) = tcbh(FPRICE1) * tcbh(FQTY1)  '折前金额
                tcbh(Fdiscrate1) = rowss(I)("Fdiscrate") '折扣率
                ' Fdiscrate is a percentage taken off. A rate of 10 on 617 gives 61.7 off, which
                ' leaves 555.3.
                tcbh(FDISCMONEY1) = tcbh(Fbmoney1) * tcbh(Fdiscrate1) / 100 '优惠金额
                tcbh(FAMONEY1) = tcbh(Fbmoney1) - tcbh(FDISCMONEY1) '折后金额
            End If
            tcbh(FVALIDLIMIT1) = rowss(I)("Fvalidlimit").ToString().Trim()                      '设置有效期限
            tcbh(FLIMITTYPE1) = rowss(I)("Flimittype").ToString().Trim()                        '设置期限类型
            tcbh(FVALIDDAYS1) = rowss(I)("Fvaliddays").ToString().Trim()                        '有效天数
            tcbh(FLIMITDATE1) = rowss(I)("Flimitdate").ToString().Trim()                        '有效期
            tcbh(FREMARK1) = rowss(I)("Fremark").ToString().Trim()                              '备注
            tcbh(FCALCTYPE1) = rowss(I)("fcalctype").ToString().Trim()                          '计算方式
            tcbh(FXGBZ1) = rowss(I)("fxgbz").ToString().Trim()                                  '修改标志
            tcbh(FMINMONEY1) = rowss(I)("fminmoney").ToString().Trim()
            tcbh(FMAXMONEY1) = rowss(I)("fmaxmoney").ToString().Trim()
            tcbh(FCALCMONEY1) = rowss(I)("fcalcmoney").ToString().Trim()                         '计算金额
            tcbh(FSETNO1) = rowss(I)("fsetno").ToString().Trim()
            tcbh(FYXQ1) = rowss(I)("fyxq").ToString().Trim()
            tcbh(ISTOTALPOINT1) = rowss(I)("fIsTotalPoint").ToString().Trim()
            tcbh(FNO1) = rowss(I)("fno")
            tcbh(SEL1) = rowss(I)("fsel")
            dsBindGridItem.Tables(0).Rows.Add(tcbh)
            subBindGrid(Me.DgvTcxs, dsBindGridItem.Tables(0))
        Next

        '金额
        ReDim tcbh(24)
        EditValue2 = IIf(Me.TxtConsumeMoney.Text.ToString.Trim = "", "0", Me.TxtConsumeMoney.Text.ToString.Trim)
        ' Threshold rules match once the spend reaches fcalcmoney.
        rowss = dsItem.Tables(0).Select("fcalctype='金额' and " & EditValue2 & ">=fcalcmoney ", "fpackno")
        For I = 0 To rowss.Length - 1
            tcbh(TCBH1) = rowss(I)("fpackno").ToString.Trim
            tcbh(STRSSL1) = rowss(I)("Fitemno").ToString().Trim
            tcbh(STRSPLX1) = rowss(I)("fitemtype").ToString().Trim
            tcbh(STRSPMC1) = rowss(I)("Fitemname").ToString().Trim
            tcbh(FPRICE1) = CDbl(rowss(I)("Fprice")).ToString("##0.00").Trim()
            If tcbh(STRSPLX1) = "积分" Then
                ' Points are granted per whole multiple of fcalcmoney. Both operands of \ are
                ' rounded to whole numbers first. A spend of 350 with fcalcmoney 100 gives 3
                ' multiples, and Fqty 10 then gives 30 points. A fcalcmoney that rounds to 0
                ' throws DivideByZeroException.
                tcbh(FQTY1) = (CLng(CDbl(rowss(I)("Fqty").ToString().Trim()) * (CLng(EditValue1) \ CDbl(rowss(I)("fcalcmoney").ToString().Trim()))) \ 1).ToString("##0.00").Trim()    '应增加整数量
                tcbh(Fbmoney1) = rowss(I)("Fbmoney") '折前金额
                tcbh(Fdiscrate1) = rowss(I)("Fdiscrate") '折扣率
                tcbh(FDISCMONEY1) = rowss(I)("Fdiscmoney") '优惠金额
                tcbh(FAMONEY1) = rowss(I)("Famoney")  '折后金额
            Else
                ' Other types use the same whole-multiple count, but Fqty may carry decimals.
                tcbh(FQTY1) = (CDbl(rowss(I)("Fqty").ToString().Trim()) * (CLng(EditValue1) \ CDbl(rowss(I)("fcalcmoney").ToString().Trim()))).ToString("##0.00").Trim()      '应增加整数量
                tcbh(Fbmoney1) = tcbh(FPRICE1) * tcbh(FQTY1)  '折前金额
                tcbh(Fdiscrate1) = rowss(I)("Fdiscrate") '折扣率
                tcbh(FDISCMONEY1) = tcbh(Fbmoney1) * tcbh(Fdiscrate1) / 100 '优惠金额
                tcbh(FAMONEY1) = tcbh(Fbmoney1) - tcbh(FDISCMONEY1) '折后金额
            End If
            tcbh(FVALIDLIMIT1) = rowss(I)("Fvalidlimit").ToString().Trim()                      '设置有效期限
            tcbh(FLIMITTYPE1) = rowss(I)("Flimittype").ToString().Trim()                        '设置期限类型
            tcbh(FVALIDDAYS1) = rowss(I)("Fvaliddays").ToString().Trim()                        '有效天数
            tcbh(FLIMITDATE1) = rowss(I)("Flimitdate").ToString().Trim()                        '有效期
            tcbh(FREMARK1) = rowss(I)("Fremark").ToString().Trim()                              '备注
            tcbh(FCALCTYPE1) = rowss(I)("fcalctype").ToString().Trim()                          '计算方式
            tcbh(FXGBZ1) = rowss(I)("fxgbz").ToString().Trim()                                  '修改标志
            tcbh(FMINMONEY1) = rowss(I)("fminmoney").ToString().Trim()
            tcbh(FMAXMONEY1) = rowss(I)("fmaxmoney").ToString().Trim()
            tcbh(FCALCMONEY1) = rowss(I)("fcalcmoney").ToString().Trim()                         '计算金额
            tcbh(FSETNO1) = rowss(I)("fsetno").ToString().Trim()
            tcbh(FYXQ1) = rowss(I)("fyxq").ToString().Trim()
            tcbh(ISTOTALPOINT1) = rowss(I)("fIsTotalPoint").ToString().Trim()
            tcbh(FNO1) = rowss(I)("fno")
            tcbh(SEL1) = rowss(I)("fsel")
            dsBindGridItem.Tables(0).Rows.Add(tcbh)
            subBindGrid(Me.DgvTcxs, dsBindGridItem.Tables(0))
        Next

        '空-普通商品
        ReDim tcbh(24)
        ' Items with no calculation type are always added with their stored values, whatever the
        ' visit count or spend.
        rowss = dsItem.Tables(0).Select("fcalctype=''", "fpackno")
        For I = 0 To rowss.Length - 1
            tcbh(TCBH1) = rowss(I)("fpackno").ToString.Trim
            tcbh(STRSSL1) = rowss(I)("Fitemno").ToString().Trim
            tcbh(STRSPLX1) = rowss(I)("fitemtype").ToString().Trim
            tcbh(STRSPMC1) = rowss(I)("Fitemname").ToString().Trim
            tcbh(FPRICE1) = CDbl(rowss(I)("Fprice").ToString().Trim()).ToString("##0.00").Trim()
            tcbh(FQTY1) = CDbl(rowss(I)("Fqty")).ToString("##0.00").Trim()

            '折前金额
            tcbh(Fbmoney1) = rowss(I)("Fbmoney")
            '折扣率
            tcbh(Fdiscrate1) = rowss(I)("Fdiscrate")

            '优惠金额
            tcbh(FDISCMONEY1) = rowss(I)("Fdiscmoney")

            '折后金额
            tcbh(FAMONEY1) = rowss(I)("Famoney")

            tcbh(FVALIDLIMIT1) = rowss(I)("Fvalidlimit").ToString().Trim()                      '设置有效期限
            tcbh(FLIMITTYPE1) = rowss(I)("Flimittype").ToString().Trim()                        '设置期限类型
            tcbh(FVALIDDAYS1) = rowss(I)("Fvaliddays").ToString().Trim()                        '有效天数
            tcbh(FLIMITDATE1) = rowss(I)("Flimitdate").ToString().Trim()                     '有效期
            tcbh(FREMARK1) = rowss(I)("Fremark").ToString().Trim()                               '备注
            tcbh(FCALCTYPE1) = rowss(I)("fcalctype").ToString().Trim()                         '计算方式
            tcbh(FXGBZ1) = rowss(I)("fxgbz").ToString().Trim()                                  '修改标志
            tcbh(FMINMONEY1) = rowss(I)("fminmoney").ToString().Trim()
            tcbh(FMAXMONEY1) = rowss(I)("fmaxmoney").ToString().Trim()
            tcbh(FCALCMONEY1) = rowss(I)("fcalcmoney").ToString().Trim()                         '计算金额
            tcbh(FSETNO1) = rowss(I)("fsetno").ToString().Trim()
            tcbh(FYXQ1) = rowss(I)("fyxq").ToString().Trim()
            tcbh(ISTOTALPOINT1) = rowss(I)("fIsTotalPoint").ToString().Trim()
            tcbh(FNO1) = rowss(I)("fno")
            tcbh(SEL1) = rowss(I)("fsel")
            dsBindGridItem.Tables(0).Rows.Add(tcbh)
            subBindGrid(Me.DgvTcxs, dsBindGridItem.Tables(0))
        Next

        '显示记录数
        LblRecordCount.Text = "记录数:" & dsBindGridItem.Tables(0).Rows.Count.ToString().Trim()

        '计算总数
        calculate()
        calculate2()
    End Sub

End Class
End Namespace
