Partial Public Class frmIcPackageEdit
    Inherits FormBasePage

    Private Sub BtnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOk.Click
        '保存
        Dim sSql As String = ""
        ' Reused for the three delete statements and then for the package header insert.
        Dim sSqlS As String = ""
        ' First holds the set-member lookup query, and later each per-row tb_card_packagedetail
        ' insert.
        Dim sSqlSetDetail As String = ""
        ' Parameter values for the whole sSql batch. Numbering runs on across all set rows, so the
        ' second set's first text value may become @p7 rather than @p0.
        Dim sSqlPara As New List(Of Object)
        ' Recreated for each grid row, so each detail insert numbers its parameters again from
        ' @p0.
        Dim sSqlSetDetailPara As List(Of Object)
        ' Each text value goes into its statement as the next parameter (@p0, @p1, ...) of the list.
        Dim AddPara As Func(Of List(Of Object), Object, String) = Function(lst, value)
                                                                      lst.Add(value)
                                                                      Return "@p" & (lst.Count - 1)
                                                                  End Function

        Dim _dataTemp As DataSet
        ' Validation runs in this order: package name, then maker, then at least one grid row. The
        ' first failure focuses the control where it can and leaves the handler before any SQL is
        ' built or run.
        If txttcmc.Text.Trim = "" Then
            MsgBox("套餐名称不能为空!", MsgBoxStyle.Exclamation, "系统提示")
            txttcmc.Focus()
            Exit Sub
        End If
        If cmbzdr.Text.Trim = "" Then
            MsgBox("制定人不能为空!", MsgBoxStyle.Exclamation, "系统提示")
            cmbzdr.Focus()
            Exit Sub
        End If


        If DGViewQuery.Rows.Count = 0 Then
            MsgBox("套餐必须包含至少一个项目!", MsgBoxStyle.Exclamation, "系统提示") : Exit Sub
        End If

        ' i walks the grid rows and j walks the member rows of one item set. i is reused later for
        ' the detail-insert loop.
        Dim i As Integer, j As Integer
        For i = 0 To Me.DGViewQuery.RowCount - 1
            ' A row whose type reads "项目集" is an item set. It is expanded into one set-detail
            ' insert per member. Any other row yields a single set-detail insert copied from the
            ' grid.
            If DGViewQuery.Rows(i).Cells("colitemtype").Value.ToString.Trim = "项目集" Then

                sSqlSetDetail = "select a.fsetno,a.fsetname,a.fitemno,a.fitemtype,a.fitemname,a.fprice,a.fqty,a.fbmoney,a.fdiscrate,a.fdiscmoney," & vbCrLf
                sSqlSetDetail += "a.famoney,a.fremark,a.fxgbz,isnull(b.fgwh,'')fgwh,isnull(b.fpjdm,'')fpjdm " & vbCrLf
                sSqlSetDetail += "from tb_card_itemset a with(nolock) " & vbCrLf
                sSqlSetDetail += "left join tb_card_item b with(nolock) on a.fcmpno=b.fcmpno and a.fitemno=b.fitemno " & vbCrLf
                ' Filters by the current company code and uses the grid row's colitemno as the set
                ' number. The left join with isnull turns members with no matching tb_card_item
                ' row into empty fgwh and fpjdm values.
                sSqlSetDetail += "where a.fcmpno='" & gPara.gstrSSTCODE.Trim & "' and a.fsetno='" & DGViewQuery.Rows(i).Cells("colitemno").Value.ToString.Trim & "'" & vbCrLf

                ' Runs outside the transaction started below, so the set members are read before
                ' any delete happens.
                _dataTemp = GetDataset(sSqlSetDetail)

                ' A set with no member rows adds nothing to sSql. The grid row is still saved to
                ' tb_card_packagedetail later.
                If _dataTemp.Tables(0).Rows.Count > 0 Then
                    For j = 0 To _dataTemp.Tables(0).Rows.Count - 1
                        sSql += "insert into tb_card_packagesetdetail (fpackno,fpackname,fitemno,fitemtype,fitemname,fprice,fqty,fbmoney," & vbCrLf
                        sSql += "fdiscrate,fdiscmoney,famoney,fcalctype,fcalcmoney,fcalcrate,fremark,fcmpno,fvalidlimit," & vbCrLf
                        sSql += "flimittype,fvaliddays,flimitdate,fopername,fxllx,fclsno,fminmoney,fmaxmoney,fjesx,fjexx,fsetno,fgwh,fpjdm,fxgbz,fIsTotalPoint) values(" & vbCrLf
                        ' The package number and name are embedded as quoted literals with single
                        ' quotes doubled. The member's item number, type and name go in as
                        ' parameters.
                        sSql += "'" & Txttcbh.Text.Trim.Replace("'", "''") & "','" & txttcmc.Text.Trim.Replace("'", "''") & "'," & AddPara(sSqlPara, _dataTemp.Tables(0).Rows(j)("fitemno").ToString.Trim) & "," & vbCrLf
                        sSql += AddPara(sSqlPara, _dataTemp.Tables(0).Rows(j)("fitemtype").ToString.Trim) & "," & AddPara(sSqlPara, _dataTemp.Tables(0).Rows(j)("fitemname").ToString.Trim) & "," & vbCrLf
                        ' The member's price and, below, its discount rate are copied unscaled
                        ' from the set definition.
                        sSql += _dataTemp.Tables(0).Rows(j)("fprice").ToString.Trim & ","
                        ' Quantity and the money columns are scaled by the grid row's colcalcrate.
                        ' For example, a rate of 2 with member fqty 3 and fbmoney 50 stores fqty 6
                        ' and fbmoney 100.
                        sSql += CDbl(DGViewQuery.Rows(i).Cells("colcalcrate").Value.ToString.Trim) * CDbl(_dataTemp.Tables(0).Rows(j)("fqty").ToString.Trim) & "," & vbCrLf
                        sSql += CDbl(DGViewQuery.Rows(i).Cells("colcalcrate").Value.ToString.Trim) * CDbl(_dataTemp.Tables(0).Rows(j)("fbmoney").ToString.Trim) & "," & vbCrLf
                        sSql += _dataTemp.Tables(0).Rows(j)("fdiscrate").ToString.Trim & "," & vbCrLf
                        sSql += CDbl(DGViewQuery.Rows(i).Cells("colcalcrate").Value.ToString.Trim) * CDbl(_dataTemp.Tables(0).Rows(j)("fdiscmoney").ToString.Trim) & ","
                        sSql += CDbl(DGViewQuery.Rows(i).Cells("colcalcrate").Value.ToString.Trim) * CDbl(_dataTemp.Tables(0).Rows(j)("famoney").ToString.Trim) & "," & vbCrLf
                        ' Calculation type, limit type, limit date, operator, xllx and clsno come
                        ' from the grid row, not the set member, so every member of one set shares
                        ' them.
                        sSql += AddPara(sSqlPara, DGViewQuery.Rows(i).Cells("colcalctype").Value.ToString.Trim) & "," & DGViewQuery.Rows(i).Cells("colcalcmoney").Value.ToString.Trim & "," & vbCrLf
                        ' Passing the rate through CDbl writes it as the number's text rather than
                        ' the raw cell text.
                        sSql += CDbl(DGViewQuery.Rows(i).Cells("colcalcrate").Value.ToString.Trim) & ",'" & DGViewQuery.Rows(i).Cells("colremark").Value.ToString.Trim.Replace("'", "''") & "'," & vbCrLf
                        ' fvalidlimit is "T" only when the cell reads "是"; any other text gives
                        ' "F". fIsTotalPoint follows the same rule from colCyjflj.
                        sSql += "'" & gPara.gstrSSTCODE.Trim & "','" & IIf(DGViewQuery.Rows(i).Cells("colvalidlimit").Value.ToString.Trim = "是", "T", "F") & "'," & vbCrLf
                        sSql += AddPara(sSqlPara, DGViewQuery.Rows(i).Cells("collimittype").Value.ToString.Trim) & "," & DGViewQuery.Rows(i).Cells("colvaliddays").Value.ToString.Trim & "," & vbCrLf
                        sSql += AddPara(sSqlPara, DGViewQuery.Rows(i).Cells("collimitdate").Value.ToString.Trim) & "," & AddPara(sSqlPara, DGViewQuery.Rows(i).Cells("colopername").Value.ToString.Trim) & "," & vbCrLf
                        sSql += AddPara(sSqlPara, DGViewQuery.Rows(i).Cells("colxllx").Value.ToString.Trim) & "," & AddPara(sSqlPara, DGViewQuery.Rows(i).Cells("colclsno").Value.ToString.Trim) & "," & vbCrLf
                        sSql += DGViewQuery.Rows(i).Cells("colminmoney").Value.ToString.Trim & "," & DGViewQuery.Rows(i).Cells("colmaxmoney").Value.ToString.Trim & ","
                        sSql += DGViewQuery.Rows(i).Cells("coljesx").Value.ToString.Trim & "," & DGViewQuery.Rows(i).Cells("coljexx").Value.ToString.Trim & ","
                        ' fsetno receives the grid row's item number, which links each member row
                        ' back to its set. fgwh, fpjdm and fxgbz come from the lookup.
                        sSql += AddPara(sSqlPara, DGViewQuery.Rows(i).Cells("colitemno").Value.ToString.Trim) & "," & AddPara(sSqlPara, _dataTemp.Tables(0).Rows(j)("fgwh").ToString.Trim) & ","
                        sSql += AddPara(sSqlPara, _dataTemp.Tables(0).Rows(j)("fpjdm").ToString) & "," & AddPara(sSqlPara, _dataTemp.Tables(0).Rows(j)("fxgbz").ToString.Trim) & ",'" & IIf(DGViewQuery.Rows(i).Cells("colCyjflj").Value.ToString.Trim = "是", "T", "F") & "')" & vbCrLf
                    Next
                End If

            Else
                ' For a plain item, the grid values are written as they appear. Numeric cells such
                ' as price, qty and money are concatenated unquoted, so their text must already be
                ' valid SQL numbers.
                sSql += "insert into tb_card_packagesetdetail(fpackno,fpackname,fitemno,fitemtype,fitemname,fprice,fqty,fbmoney," & vbCrLf
                sSql += "fdiscrate,fdiscmoney,famoney,fcalctype,fcalcmoney,fcalcrate,fremark,fcmpno,fvalidlimit," & vbCrLf
                sSql += "flimittype,fvaliddays,flimitdate,fopername,fxllx,fclsno,fminmoney,fmaxmoney,fjesx,fjexx,fsetno,fgwh,fpjdm,fIsTotalPoint) values(" & vbCrLf
                sSql += "'" & Txttcbh.Text.Trim.Replace("'", "''") & "','" & txttcmc.Text.Trim.Replace("'", "''") & "'," & AddPara(sSqlPara, DGViewQuery.Rows(i).Cells("colitemno").Value.ToString.Trim) & "," & vbCrLf
                sSql += AddPara(sSqlPara, DGViewQuery.Rows(i).Cells("colitemtype").Value.ToString.Trim) & "," & AddPara(sSqlPara, DGViewQuery.Rows(i).Cells("colitemname").Value.ToString.Trim) & "," & vbCrLf
                sSql += DGViewQuery.Rows(i).Cells("colprice").Value.ToString.Trim & "," & DGViewQuery.Rows(i).Cells("colqty").Value.ToString.Trim & "," & vbCrLf
                sSql += DGViewQuery.Rows(i).Cells("colbmoney").Value.ToString.Trim & "," & DGViewQuery.Rows(i).Cells("coldiscrate").Value.ToString.Trim & "," & vbCrLf
                sSql += DGViewQuery.Rows(i).Cells("coldiscmoney").Value.ToString.Trim & "," & DGViewQuery.Rows(i).Cells("colamoney").Value.ToString.Trim & "," & vbCrLf
                sSql += AddPara(sSqlPara, DGViewQuery.Rows(i).Cells("colcalctype").Value.ToString.Trim) & "," & DGViewQuery.Rows(i).Cells("colcalcmoney").Value.ToString.Trim & "," & vbCrLf
                sSql += DGViewQuery.Rows(i).Cells("colcalcrate").Value.ToString.Trim & ",'" & DGViewQuery.Rows(i).Cells("colremark").Value.ToString.Trim.Replace("'", "''") & "'," & vbCrLf
                sSql += "'" & gPara.gstrSSTCODE.Trim & "','" & IIf(DGViewQuery.Rows(i).Cells("colvalidlimit").Value.ToString.Trim = "是", "T", "F") & "'," & vbCrLf
                sSql += AddPara(sSqlPara, DGViewQuery.Rows(i).Cells("collimittype").Value.ToString.Trim) & "," & DGViewQuery.Rows(i).Cells("colvaliddays").Value.ToString.Trim & "," & vbCrLf
                sSql += AddPara(sSqlPara, DGViewQuery.Rows(i).Cells("collimitdate").Value.ToString.Trim) & "," & AddPara(sSqlPara, DGViewQuery.Rows(i).Cells("colopername").Value.ToString.Trim) & "," & vbCrLf
                sSql += AddPara(sSqlPara, DGViewQuery.Rows(i).Cells("colxllx").Value.ToString.Trim) & "," & AddPara(sSqlPara, DGViewQuery.Rows(i).Cells("colclsno").Value.ToString.Trim) & "," & vbCrLf
                sSql += DGViewQuery.Rows(i).Cells("colminmoney").Value.ToString.Trim & "," & DGViewQuery.Rows(i).Cells("colmaxmoney").Value.ToString.Trim & "," & vbCrLf
                ' Plain items store empty strings for fsetno, fgwh and fpjdm. fxgbz is not in this
                ' column list.
                sSql += DGViewQuery.Rows(i).Cells("coljesx").Value.ToString.Trim & "," & DGViewQuery.Rows(i).Cells("coljexx").Value.ToString.Trim & ",'','','','" & IIf(DGViewQuery.Rows(i).Cells("colCyjflj").Value.ToString.Trim = "是", "T", "F") & "')" & vbCrLf
            End If
        Next

        ' All statements are fully built before the transaction starts. Only the deletes and
        ' inserts below run inside it.
        Call subBeginTransaction()
        ' Saving replaces the package: the header, detail and set-detail rows for this company and
        ' package number are removed, then written again. This means a new or an edited package
        ' follows the same path.
        sSqlS = "delete from tb_card_package where fcmpno='" & gPara.gstrSSTCODE.Trim & "' and fpackno='" & Txttcbh.Text.Trim.Replace("'", "''") & "'"

        ' A negative result from funExcuteSQL is treated as failure. The handler stops here before
        ' subEndTransaction is called.
        If funExcuteSQL(sSqlS) < 0 Then
            MsgBox("删除套餐信息失败!", MsgBoxStyle.Critical, "系统提示")
            Return
        End If
        sSqlS = "delete from tb_card_packagedetail where fcmpno='" & gPara.gstrSSTCODE.Trim & "' and fpackno='" & Txttcbh.Text.Trim.Replace("'", "''") & "' " & vbCrLf
        If funExcuteSQL(sSqlS) < 0 Then
            MsgBox("删除套餐详细信息失败!", MsgBoxStyle.Critical, "系统提示")
            Return
        End If
        sSqlS = "delete from tb_card_packagesetdetail where fcmpno='" & gPara.gstrSSTCODE.Trim & "' and fpackno='" & Txttcbh.Text.Trim.Replace("'", "''") & "' " & vbCrLf
        If funExcuteSQL(sSqlS) < 0 Then
            MsgBox("删除套餐项目集详细信息失败!", MsgBoxStyle.Critical, "系统提示")
            Return
        End If

        ' The header row takes the package number and name as the details, plus the maker, dates
        ' and other form fields as quoted literals.
        sSqlS = "insert into tb_card_package (fpackno,fpackname,fuser,fdate,fisvalid,fvalidbegin,fvalidend,foperater,fclsno," & vbCrLf
        sSqlS += "factiveno,fcllx,fxllx,fopername,fremark,fcmpno,ftckx) values ('" & Txttcbh.Text.Trim.Replace("'", "''") & "','" & txttcmc.Text.Trim.Replace("'", "''") & "'," & vbCrLf
        ' The dates come from the pickers' display text, so the stored string follows each
        ' picker's format setting.
        sSqlS += "'" & cmbzdr.Text.Trim.Replace("'", "''") & "','" & dtpzdrq.Text.Trim & "'," & vbCrLf
        ' fisvalid is "T" when ckbtcyxqxz is checked. ftckx at the end is taken the same way from
        ' chkTcsel.
        sSqlS += "'" & IIf(ckbtcyxqxz.Checked, "T", "F") & "','" & dtpB.Text.Trim & "','" & dtpE.Text.Trim & "'," & vbCrLf
        sSqlS += "'" & txtsyry.Text.Trim.Replace("'", "''") & "','" & txthyjb.Text.Trim.Replace("'", "''") & "','" & txthdbh.Text.Trim.Replace("'", "''") & "'," & vbCrLf
        sSqlS += "'" & txtcxdl.Text.Trim.Replace("'", "''") & "','" & txtXllxTC.Text.Trim.Replace("'", "''") & "','" & txtsyyw.Text.Trim.Replace("'", "''") & "',"
        sSqlS += "'" & txtRemark.Text.Trim.Replace("'", "''") & "','" & gPara.gstrSSTCODE.Trim & "','" & IIf(chkTcsel.Checked, "T", "F") & "')" & vbCrLf

        ' Detail rows are inserted only after the header insert succeeds.
        If funExcuteSQL(sSqlS) < 0 Then
            MsgBox("增加套餐信息失败!", MsgBoxStyle.Critical, "系统提示")
            Return
        Else
            ' Every grid row, item sets included, gets exactly one tb_card_packagedetail row. The
            ' expanded set members live only in tb_card_packagesetdetail.
            For i = 0 To Me.DGViewQuery.RowCount - 1

                sSqlSetDetailPara = New List(Of Object)
                sSqlSetDetail = "insert into tb_card_packagedetail(fpackno,fpackname,fitemno,fitemtype,fitemname,fprice,fqty,fbmoney," & vbCrLf
                sSqlSetDetail += "fdiscrate,fdiscmoney,famoney,fcalctype,fcalcmoney,fcalcrate,fremark,fcmpno,fvalidlimit," & vbCrLf
                sSqlSetDetail += "flimittype,fvaliddays,flimitdate,fopername,fxllx,fclsno,fminmoney,fmaxmoney,fjesx,fjexx,fIsTotalPoint) values(" & vbCrLf
                sSqlSetDetail += "'" & Txttcbh.Text.Trim.Replace("'", "''") & "','" & txttcmc.Text.Trim.Replace("'", "''") & "'," & AddPara(sSqlSetDetailPara, DGViewQuery.Rows(i).Cells("colitemno").Value.ToString.Trim) & "," & vbCrLf
                sSqlSetDetail += AddPara(sSqlSetDetailPara, DGViewQuery.Rows(i).Cells("colitemtype").Value.ToString.Trim) & "," & AddPara(sSqlSetDetailPara, DGViewQuery.Rows(i).Cells("colitemname").Value.ToString.Trim) & "," & vbCrLf
                sSqlSetDetail += DGViewQuery.Rows(i).Cells("colprice").Value.ToString.Trim & "," & DGViewQuery.Rows(i).Cells("colqty").Value.ToString.Trim & "," & vbCrLf
                sSqlSetDetail += DGViewQuery.Rows(i).Cells("colbmoney").Value.ToString.Trim & "," & DGViewQuery.Rows(i).Cells("coldiscrate").Value.ToString.Trim & "," & vbCrLf
                sSqlSetDetail += DGViewQuery.Rows(i).Cells("coldiscmoney").Value.ToString.Trim & "," & DGViewQuery.Rows(i).Cells("colamoney").Value.ToString.Trim & "," & vbCrLf
                sSqlSetDetail += AddPara(sSqlSetDetailPara, DGViewQuery.Rows(i).Cells("colcalctype").Value.ToString.Trim) & "," & DGViewQuery.Rows(i).Cells("colcalcmoney").Value.ToString.Trim & "," & vbCrLf
                sSqlSetDetail += DGViewQuery.Rows(i).Cells("colcalcrate").Value.ToString.Trim & ",'" & DGViewQuery.Rows(i).Cells("colremark").Value.ToString.Trim.Replace("'", "''") & "'," & vbCrLf
                sSqlSetDetail += "'" & gPara.gstrSSTCODE.Trim & "','" & IIf(DGViewQuery.Rows(i).Cells("colvalidlimit").Value.ToString.Trim = "是", "T", "F") & "'," & vbCrLf
                sSqlSetDetail += AddPara(sSqlSetDetailPara, DGViewQuery.Rows(i).Cells("collimittype").Value.ToString.Trim) & "," & DGViewQuery.Rows(i).Cells("colvaliddays").Value.ToString.Trim & "," & vbCrLf
                sSqlSetDetail += AddPara(sSqlSetDetailPara, DGViewQuery.Rows(i).Cells("collimitdate").Value.ToString.Trim) & "," & AddPara(sSqlSetDetailPara, DGViewQuery.Rows(i).Cells("colopername").Value.ToString.Trim) & "," & vbCrLf
                sSqlSetDetail += AddPara(sSqlSetDetailPara, DGViewQuery.Rows(i).Cells("colxllx").Value.ToString.Trim) & "," & AddPara(sSqlSetDetailPara, DGViewQuery.Rows(i).Cells("colclsno").Value.ToString.Trim) & "," & vbCrLf
                sSqlSetDetail += DGViewQuery.Rows(i).Cells("colminmoney").Value.ToString.Trim & "," & DGViewQuery.Rows(i).Cells("colmaxmoney").Value.ToString.Trim & "," & vbCrLf
                ' Unlike the set-detail insert, this column list has no fsetno, fgwh, fpjdm or
                ' fxgbz.
                sSqlSetDetail += DGViewQuery.Rows(i).Cells("coljesx").Value.ToString.Trim & "," & DGViewQuery.Rows(i).Cells("coljexx").Value.ToString.Trim & ",'" & IIf(DGViewQuery.Rows(i).Cells("colCyjflj").Value.ToString.Trim = "是", "T", "F") & "')" & vbCrLf

                ' Each detail row is executed on its own with its own parameter array, so its @p
                ' names match sSqlSetDetailPara.
                If funExcuteSQL(sSqlSetDetail, sSqlSetDetailPara.ToArray()) < 0 Then
                    MsgBox("保存套餐详细信息失败!", MsgBoxStyle.Critical, "系统提示")
                    ' On failure the failing statement text is logged under the form's label
                    ' before leaving. The parameter values are not part of that text.
                    WriteErrorTextNew("套餐信息定义", sSqlSetDetail.ToString.Trim)
                    Exit Sub
                End If
            Next
            ' The whole set-detail batch runs as a single call with the accumulated parameter
            ' array. Its @p numbering depends on sSql and sSqlPara having been built together in
            ' the first loop.
            If funExcuteSQL(sSql, sSqlPara.ToArray()) < 0 Then
                MsgBox("保存套餐项目集详细信息失败!", MsgBoxStyle.Critical, "系统提示")
                Exit Sub
            Else
                ' subEndTransaction is reached only when the deletes, the header insert, every
                ' detail insert and the batch have all returned non-negative results.
                Call subEndTransaction()
                MsgBox("保存套餐信息成功!", MsgBoxStyle.Information, "系统提示")
                ' After a successful save, the enable helpers are called with "F", the same flag
                ' letter used for false in the stored columns, and chkTcsel is disabled.
                InitEnable()
                EnableC("F")
                EnableFw("F")
                EnableJe("F")
                EnableBl("F")
                chkTcsel.Enabled = False
            End If


        End If

    End Sub

End Class
