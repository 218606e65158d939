' Drives a stored-value deposit form for one member card: it picks a business type, takes and
' checks a bill number, fills and totals the amounts, offers packages and prints the package
' items. Choosing a type in CmbYwType_SelectedIndexChanged loads strNeedDjh and strMyDataFrom and
' decides which amount boxes are editable. TxtDjh_KeyDown and TxtDjh_Validating then check the
' bill number against earlier deposits and copy amounts from referral or repair records. Amount
' edits run through txtZsje_Validating, which turns dblMoney into the new balance dblNowMoney and
' strWriteMoney. Shared fields such as strDjh, strSql, dstmp, strClass, strCxdl, strTcbh and
' dblMoney carry state between handlers, so the type has to be chosen before the bill number.
Partial Public Class FrmIcDepositRegister_CZ
    Inherits FormBasePage


    Private Sub TxtDjh_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtDjh.KeyDown
        ' Both fields are refreshed on every key press, before the read-only check, so they always
        ' hold the current type name.
        strYwType = CmbYwType.Text.ToString.Trim
        strFilter = CmbYwType.Text.Trim
        If Me.TxtDjh.ReadOnly = True Then Exit Sub
        If CmbYwType.Text.ToString.Trim = "" Then
            MsgBox("请选择业务类型", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "系统提示")
            Exit Sub
        End If
        ' strDjh follows the typed text on every key, so code that reads it later sees the current
        ' number even when no F2 lookup happens.
        Me.strDjh = Me.TxtDjh.Text.Trim
        '单据号检查
        If CmbYwType.Text.ToString.Trim = "维修保养" And strMyDataFrom = "系统" Then
            ' For repairs the lookup is filtered by the plate number in TxtPzh instead of by the
            ' type name that was set above.
            strFilter = TxtPzh.Text.Trim
            Try
                If e.KeyValue = Keys.F2 And Me.TxtDjh.ReadOnly = False Then
                    Dim frmLookDjh_Dialog As frmLookDjh
                    frmLookDjh_Dialog = New frmLookDjh("委托书号", strFilter)
                    frmLookDjh_Dialog.ShowDialog()
                    ' If the dialog closes with no selection, TxtDjh and strDjh keep what was
                    ' typed.
                    If frmLookDjh_Dialog.ListView1.Items.Count > 0 Then
                        If frmLookDjh_Dialog.ListView1.SelectedItems.Count <> 0 Then
                            Me.TxtDjh.Text = frmLookDjh_Dialog.ListView1.SelectedItems(0).Text.ToString.Trim
                            Me.strDjh = Me.TxtDjh.Text.ToString.Trim
                        End If
                    End If
                    ' The dialog is disposed only after its ListView has been read, because the
                    ' selection is taken from the closed dialog.
                    frmLookDjh_Dialog.Dispose()
                    ' Validation runs straight away, so the repair amounts fill in without leaving
                    ' the box. TxtDjh_Validating never reads its sender or e, so passing Nothing
                    ' is harmless.
                    If Me.TxtDjh.Text.ToString.Trim <> "" Then Call TxtDjh_Validating(Nothing, Nothing)
                End If
            Catch MyException As Exception
                MsgBox(MyException.ToString)
            End Try
        End If

        If CmbYwType.Text.ToString.Trim = "业务介绍" And strMyDataFrom = "系统" Then
            Try
                If e.KeyValue = Keys.F2 And Me.TxtDjh.ReadOnly = False Then
                    Dim frmLookDjh_Dialog As frmLookDjh
                    ' This lookup still uses strFilter as set on entry, which is the type name.
                    frmLookDjh_Dialog = New frmLookDjh("业务介绍-介绍单号", strFilter)
                    frmLookDjh_Dialog.ShowDialog()
                    If frmLookDjh_Dialog.ListView1.Items.Count > 0 Then
                        If frmLookDjh_Dialog.ListView1.SelectedItems.Count <> 0 Then
                            Me.TxtDjh.Text = frmLookDjh_Dialog.ListView1.SelectedItems(0).Text.ToString.Trim
                            ' SubItems(4) of the chosen referral row fills the money box. Unlike
                            ' the repair branch, validation is not called here, so the duplicate
                            ' check and the package list wait until the box is left.
                            Me.TxtConsumeMoney.Text = frmLookDjh_Dialog.ListView1.SelectedItems(0).SubItems(4).Text.ToString.Trim
                            Me.strDjh = Me.TxtDjh.Text.ToString.Trim
                        End If
                    End If
                    frmLookDjh_Dialog.Dispose()
                End If
            Catch MyException As Exception
                MsgBox(MyException.ToString)
            End Try
        End If
    End Sub

    Private Sub TxtDjh_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TxtDjh.Validating
        Dim strCrmCxdl As String = ""
        Dim strXllxCode As String = ""

        If Me.TxtDjh.ReadOnly = True Then
            Exit Sub
        End If
        ' The number is normalised with QuanJiaoConvert before its length is counted.
        Me.TxtDjh.Text = modPublic.QuanJiaoConvert(Me.TxtDjh.Text.Trim)
        ' Lengths 1 to 10 are rejected. For example "12345" shows the message and keeps focus.
        ' Eleven or more characters pass, and an empty box goes on to the exit below. e is never
        ' cancelled, so focus can still move away.
        If Me.TxtDjh.Text.Trim.Length < 11 And Me.TxtDjh.Text.Trim.Length > 0 Then
            MsgBox("请输入完整的11位单据号!", MsgBoxStyle.Exclamation, "系统提示")
            Me.TxtDjh.Focus()
            Exit Sub
        End If

        Me.strDjh = Me.TxtDjh.Text.ToString.Trim
        If Me.TxtDjh.Text.ToString.Trim = "" Then
            Exit Sub
        End If
        ' For a gift card ("0|礼品卡") every lookup is skipped and only the type lock at the end
        ' applies.
        If TxtClass.Text.Trim <> "0|礼品卡" Then
            ' A bill number may carry only one deposit per type and company code. Any earlier
            ' tb_card_operate row with the same type, number and gstrSSTCODE blocks it.
            strSql = "select fdjh from tb_card_operate with(nolock) where fopertype='" & CmbYwType.Text.Trim.Replace("'", "''") & "' and fdjh='" & TxtDjh.Text.Trim.Replace("'", "''") & "' and fcmpno='" & modPublic.gPara.gstrSSTCODE.Trim & "' "
            If modPublic.GetDataset(Me.strSql).Tables(0).Rows.Count > 0 Then
                MsgBox("【" & TxtDjh.Text.Trim & "】已经做过一次【" & CmbYwType.Text.Trim & "】的储值", MsgBoxStyle.Exclamation, "系统提示")
                ' Clearing the number and exiting here leaves CmbYwType enabled, so the type can
                ' still be changed.
                TxtDjh.Text = ""
                Exit Sub
            End If
            ' The money box is reopened first; the referral or repair branch below locks it again
            ' once a record supplies the amount.
            Me.TxtConsumeMoney.ReadOnly = False
            If CmbYwType.Text = "业务介绍" And strMyDataFrom = "系统" Then
                ' The referral is looked up by foperationid within the company; its fdealmoney
                ' becomes the deposit and cannot be edited.
                Me.strSql = " select fdealmoney,fconcid from Tb_card_Recm_Operation with(nolock) where foperationid='" & TxtDjh.Text.Trim.Replace("'", "''") & "' and fcmpno='" & modPublic.gPara.gstrSSTCODE.Trim & "' " & vbCrLf
                Me.dstmp = modPublic.GetDataset(Me.strSql)
                If Me.dstmp.Tables(0).Rows.Count > 0 Then
                    Me.TxtConsumeMoney.Text = Me.dstmp.Tables(0).Rows(0).Item("fdealmoney").ToString.Trim
                    ' The package list is built from the form fields strCxdl and strClass, not
                    ' from anything read in this query.
                    SubAddPackage(strCxdl, strClass, CmbYwType.Text.Trim, "")
                    cmbPackage.Enabled = True
                    btnMx.Enabled = True
                    TxtConsumeMoney.ReadOnly = True
                Else
                    TxtConsumeMoney.Text = ""
                    MsgBox("没有找到介绍单号:[" & Me.TxtDjh.Text.Trim & "]", MsgBoxStyle.Exclamation, "系统提示")
                    TxtDjh.Text = ""
                    Exit Sub
                End If
            End If
            ' Repair records are read only when the data source is "系统". Other sources keep the
            ' amounts the user typed.
            If CmbYwType.Text.Trim = "维修保养" Then
                If CmbYwType.Text.ToString.Trim = "维修保养" And strMyDataFrom = "系统" Then
                    ' The query joins settlement header, order and vehicle-type tables in the
                    ' database named by gstrSvwName. It matches plate TxtPzh and order number
                    ' strDjh, leaves out rows with ffjsbz 'T', and excludes orders already used
                    ' for this type.
                    strSql = " select a.ffjsbz,a.fjsdjh,a.fpzh,a.fwtsh,a.fjsrq,a.fclf,a.fgsf,a.fzje,a.fxse,a.fjsyh,b.fcllx,b.fxllx,c.fcrmcxdl " & vbCrLf
                    strSql = strSql + "from " & gPara.gstrSvwName.Trim & ".dbo.tb_jszxx a  with(nolock)" & vbCrLf
                    strSql = strSql + " join " & gPara.gstrSvwName.Trim & ".dbo.tb_jswts b on a.fjsdjh=b.fjsdjh " & vbCrLf
                    strSql = strSql + " join " & gPara.gstrSvwName.Trim & ".dbo.tb_cllx c on b.fcllx=c.fcllx  " & vbCrLf
                    Me.strSql = strSql + "  where a.fpzh='" & TxtPzh.Text.ToString.Trim.Replace("'", "''") & "' and  a.fwtsh='" & Me.strDjh.Replace("'", "''") & "' and a.ffjsbz<>'T' " & vbCrLf
                    ' This subquery excludes order numbers already used for this type within
                    ' the current company code, as the duplicate check above does.
                    strSql = strSql + "  and a.fwtsh not in (select fdjh from tb_card_operate with(nolock) where fopertype='" & CmbYwType.Text.Trim.Replace("'", "''") & "' and fcmpno='" & modPublic.gPara.gstrSSTCODE.Trim & "')"
                    ' When several rows match, only the first one is used.
                    Me.dstmp = modPublic.GetDataset(Me.strSql)
                    If Me.dstmp.Tables(0).Rows.Count > 0 Then
                        Me.TxtGsf.Text = Me.dstmp.Tables(0).Rows(0).Item("fgsf").ToString.Trim
                        Me.TxtClf.Text = Me.dstmp.Tables(0).Rows(0).Item("fclf").ToString.Trim
                        Me.Txtxsclf.Text = Me.dstmp.Tables(0).Rows(0).Item("fxse").ToString.Trim
                        Me.TxtZje.Text = Me.dstmp.Tables(0).Rows(0).Item("fzje").ToString.Trim
                        ' The deposit is set to the settlement total fzje, the same value as
                        ' TxtZje.
                        Me.TxtConsumeMoney.Text = Me.dstmp.Tables(0).Rows(0).Item("fzje").ToString.Trim
                        Me.CmbXllx.Text = Me.dstmp.Tables(0).Rows(0).Item("fxllx").ToString.Trim
                        strCrmCxdl = Me.dstmp.Tables(0).Rows(0).Item("fcrmcxdl").ToString.Trim
                        strXllxCode = Me.dstmp.Tables(0).Rows(0).Item("fxllx").ToString.Trim
                        SubAddPackage(strCxdl, strClass, CmbYwType.Text.Trim, "")
                        cmbPackage.Enabled = True
                        ' Once a repair order is found, its amounts are locked to the record;
                        ' picking a new type unlocks them again.
                        Me.TxtGsf.ReadOnly = True
                        Me.TxtClf.ReadOnly = True
                        Me.Txtxsclf.ReadOnly = True
                        Me.TxtZje.ReadOnly = True
                        Me.TxtConsumeMoney.ReadOnly = True
                    Else
                        MsgBox("没有找到委托书号:[" & Me.TxtDjh.Text.Trim & "]", MsgBoxStyle.Exclamation, "系统提示")
                        Me.TxtDjh.Text = ""
                        Me.TxtDjh.Focus()
                        Exit Sub
                    End If
                End If
            End If
        End If
        ' Reached after an accepted number, for gift cards, and for sources other than "系统". The
        ' type is locked until CmbYwType_SelectedIndexChanged runs again.
        CmbYwType.Enabled = False
    End Sub

    Private Sub CmbYwType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbYwType.SelectedIndexChanged
        Dim dataset1 As DataSet
        Dim strSql, binType As String

        ' The confirmation appears only when packages are shown and the type is still open.
        ' Answering No returns before anything is cleared or reloaded.
        If DgvTcxs.RowCount > 0 And CmbYwType.Enabled Then
            If MsgBox("更换业务类型将清空已经选择的套餐,是否继续?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "系统提示") = MsgBoxResult.No Then
                Exit Sub
            End If
            DgvTcxs.DataSource = Nothing
        End If
        strSql = ""
        ' This read uses strCmpno, not gstrSSTCODE. When no row matches, strNeedDjh keeps its
        ' previous value, and it is read even for an empty type.
        dstmp = modPublic.GetDataset("select fIsNeedDjh from tb_card_operation with(nolock) where fopername='" & CmbYwType.Text.Trim.Replace("'", "''") & "' and fcmpno='" & strCmpno & "'")
        If dstmp.Tables(0).Rows.Count > 0 Then
            strNeedDjh = dstmp.Tables(0).Rows(0).Item("fisneeddjh").ToString.Trim
        End If
        ' The label goes back to its default on each change; only 会员储值 renames it below.
        Label9.Text = "消费金额"
        If CmbYwType.Text = "" Then
            Exit Sub
        End If
        ' fdatasource is read from the same operation row. When no row matches, strMyDataFrom
        ' keeps the previous type's value.
        strSql = "select * from tb_card_operation with(nolock) where fopername='" & CmbYwType.Text.Trim.Replace("'", "''") & "' and fcmpno='" & strCmpno & "'"
        dataset1 = modPublic.GetDataset(strSql)
        If dataset1.Tables(0).Rows.Count > 0 Then
            strMyDataFrom = dataset1.Tables(0).Rows(0).Item("fdatasource").ToString.Trim
        End If


        binType = CmbYwType.Text.Trim
        ' Every case locks the money box when the source is "系统" and opens it otherwise. Only 业务介绍
        ' (Label3) and 会员储值 (Label9) change anything more.
        Select Case binType
            Case "维修保养"
                If strMyDataFrom = "系统" Then
                    TxtConsumeMoney.ReadOnly = True
                Else
                    TxtConsumeMoney.ReadOnly = False
                End If
            Case "业务介绍"
                If strMyDataFrom = "系统" Then
                    TxtConsumeMoney.ReadOnly = True
                Else
                    TxtConsumeMoney.ReadOnly = False
                End If
                Label3.Text = "介绍单号"
            Case "新车销售"
                If strMyDataFrom = "系统" Then
                    TxtConsumeMoney.ReadOnly = True
                Else
                    TxtConsumeMoney.ReadOnly = False
                End If
            Case "保险续保"
                If strMyDataFrom = "系统" Then
                    TxtConsumeMoney.ReadOnly = True
                Else
                    TxtConsumeMoney.ReadOnly = False
                End If
            Case "附件销售"
                If strMyDataFrom = "系统" Then
                    TxtConsumeMoney.ReadOnly = True
                Else
                    TxtConsumeMoney.ReadOnly = False
                End If
            Case "投诉抱怨"
                If strMyDataFrom = "系统" Then
                    TxtConsumeMoney.ReadOnly = True
                Else
                    TxtConsumeMoney.ReadOnly = False
                End If
            Case "公司回馈"
                If strMyDataFrom = "系统" Then
                    TxtConsumeMoney.ReadOnly = True
                Else
                    TxtConsumeMoney.ReadOnly = False
                End If
            Case "活动参与"
                If strMyDataFrom = "系统" Then
                    TxtConsumeMoney.ReadOnly = True
                Else
                    TxtConsumeMoney.ReadOnly = False
                End If
            Case "会员储值"
                Label9.Text = "储值金额"
                If strMyDataFrom = "系统" Then
                    TxtConsumeMoney.ReadOnly = True
                Else
                    TxtConsumeMoney.ReadOnly = False
                End If
            Case Else
                If strMyDataFrom = "系统" Then
                    TxtConsumeMoney.ReadOnly = True
                Else
                    TxtConsumeMoney.ReadOnly = False
                End If
        End Select
        ' NumericUpDown1 is reset to 1 for every type and stays editable only for 业务介绍.
        If CmbYwType.Text.Trim = "业务介绍" Then
            NumericUpDown1.Enabled = True
            NumericUpDown1.Text = "1"
        Else
            NumericUpDown1.Text = "1"
            NumericUpDown1.Enabled = False
        End If
        ' The repair amount boxes are editable only for 维修保养 from "系统". TxtDjh_Validating locks
        ' them again once an order is found.
        If strMyDataFrom = "系统" And CmbYwType.Text.Trim = "维修保养" Then
            TxtZje.ReadOnly = False
            TxtClf.ReadOnly = False
            TxtGsf.ReadOnly = False
            Txtxsclf.ReadOnly = False
            Me.CmbXllx.Enabled = True
        Else
            TxtZje.ReadOnly = True
            TxtClf.ReadOnly = True
            TxtGsf.ReadOnly = True
            Txtxsclf.ReadOnly = True
            Me.CmbXllx.Enabled = False
        End If

        ' Changing the type reopens the bill number and the type, and resets the deposit to
        ' "0.00".
        CmbYwType.Enabled = True
        TxtDjh.ReadOnly = False
        Me.TxtConsumeMoney.Text = "0.00"
        ' Types that need a bill number ("是") send the cursor to TxtDjh; all others go straight to
        ' the amount.
        If strNeedDjh = "是" Then
            TxtDjh.Focus()
        Else
            TxtConsumeMoney.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Digits, backspace and one decimal point are allowed; for example, "." is refused once "1.5"
    ''' is present. A minus sign is allowed anywhere and any number of times, so
    ''' TxtConsumeMoney_Validated rejects text such as "1-2" through IsNumeric.
    ''' </summary>
    Private Sub TxtGcje_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtConsumeMoney.KeyPress
        If Char.IsDigit(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = Chr(8) Then '8为删除键
            If e.KeyChar = "." And InStr(TxtConsumeMoney.Text, ".") > 0 Then '.只能出现一次
                e.Handled = True
                Exit Sub
            End If
            e.Handled = False
            Exit Sub
        ElseIf e.KeyChar = "-" Then
            e.Handled = False
            Exit Sub
        Else
            e.Handled = True
        End If
    End Sub


    Private Sub BtnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnPrint.Click
        Dim ds As New List(Of cls_cardPackageMx)
        Dim model As cls_cardPackageMx
        ' The grid shows either the card's deposits or the package items; only the items are printed,
        ' read from the rows the grid shows (its columns are those of the deposit list).
        If DgvTcxs.RowCount = 0 OrElse Not CType(DgvTcxs.DataSource, DataTable).Columns.Contains("fpackno") Then
            Exit Sub
        End If
        For i As Integer = 0 To DgvTcxs.Rows.Count - 1
            ' Each grid row becomes one report record. Text columns are trimmed, and numeric
            ' columns are assigned as the row holds them.
            Dim dr As DataRowView = DgvTcxs.Rows(i).DataBoundItem
            model = New cls_cardPackageMx
            model.strBzsm = dr("fremark").ToString.Trim
            model.strTcbh = dr("fpackno").ToString.Trim
            model.strXfjzrq = dr("flimitdate").ToString.Trim
            model.strYxqxz = dr("fvalidlimit").ToString.Trim
            model.strXmbh = dr("fitemno").ToString.Trim
            model.strXmmc = dr("fitemname").ToString.Trim
            model.strXmlb = dr("fitemtype").ToString.Trim
            model.intDj = dr("fprice")
            model.intXmsl = dr("fqty")
            model.intYhbl = dr("fdiscrate")
            model.intYhje = dr("fdiscmoney")
            model.intZhje = dr("famoney")
            model.intZqje = dr("fbmoney")
            ds.Add(model)
        Next

        Dim rpt As New CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim frmPrint_Dialog As frmPrint
        Dim sPath As String
        Try
            ' The report file is loaded from the reports folder under the startup path. If loading
            ' fails, the message is shown and the document is disposed before anything is bound.
            rpt.PrintOptions.PaperSize = CrystalDecisions.[Shared].PaperSize.DefaultPaperSize
            sPath = Application.StartupPath & "\reports\rpt_packageSale.rpt"
            rpt.Load(sPath)
        Catch MyException As Exception
            MsgBox(MyException.ToString)
            rpt.Dispose()
            Exit Sub
        End Try
        ' The list of item records is the report's only data source; the header values follow as
        ' parameters.
        rpt.SetDataSource(ds)
        Try
            ' Each parameter is set in its own Try, so a failing value falls back to an empty
            ' string and the remaining parameters are still set.
            rpt.SetParameterValue("strjsr", strUser)
        Catch MyException As Exception
            rpt.SetParameterValue("strjsr", "")
        End Try
        Try
            rpt.SetParameterValue("strXsrq", modPublic.GetDateTime.ToString.Trim)
        Catch MyException As Exception
            rpt.SetParameterValue("strXsrq", "")
        End Try
        Try
            rpt.SetParameterValue("strIckh", TxtIckh.Text.Trim)
        Catch MyException As Exception
            rpt.SetParameterValue("strIckh", "")
        End Try
        Try
            rpt.SetParameterValue("strXsdh", TxtDjh.Text.Trim)
        Catch MyException As Exception
            rpt.SetParameterValue("strXsdh", "")
        End Try
        Try
            rpt.SetParameterValue("strBzsm", TxtRemark.Text.Trim)
        Catch MyException As Exception
            rpt.SetParameterValue("strBzsm", "")
        End Try
        Try
            rpt.SetParameterValue("strhead", GetParaValue("维修站名称").ToString.Trim)
        Catch MyException As Exception
            rpt.SetParameterValue("strhead", "")
        End Try
        Try
            ' These four values are printed as the text of their boxes. TxtJe2 holds the balance
            ' that txtZsje_Validating worked out.
            rpt.SetParameterValue("intJf", TxtJf2.Text.Trim)
        Catch MyException As Exception
            rpt.SetParameterValue("intJf", "")
        End Try
        Try
            rpt.SetParameterValue("intJe", TxtJe2.Text.Trim)
        Catch MyException As Exception
            rpt.SetParameterValue("intJe", "")
        End Try
        Try
            rpt.SetParameterValue("intGsq", TxtGsq2.Text.Trim)
        Catch MyException As Exception
            rpt.SetParameterValue("intGsq", "")
        End Try
        Try
            rpt.SetParameterValue("intDjq", TxtDjq2.Text.Trim)
        Catch MyException As Exception
            rpt.SetParameterValue("intDjq", "")
        End Try
        ' The viewer is modal, so the report is disposed only after the print dialog closes.
        frmPrint_Dialog = New frmPrint(Nothing)
        frmPrint_Dialog.CrystalReportViewer.ReportSource = rpt
        frmPrint_Dialog.Text = "套餐发放打印"
        frmPrint_Dialog.ShowDialog()
        frmPrint_Dialog.Dispose()
        rpt.Dispose()
    End Sub

    ''' <summary>The packages this stored-value bill may give (car series, member class, business type, user) into cmbPackage.</summary>
    Private Sub SubAddPackage(ByVal cxdl As String, ByVal clsno As String, ByVal ywlx As String, ByVal syry As String)
        ' Clearing first drops the previous selection. CmbXllx_SelectedIndexChanged restores it
        ' when the same entry is still listed.
        cmbPackage.Items.Clear()
        cmbPackage.Items.AddRange(PackageList(cxdl, clsno, ywlx, syry, "").ToArray)
    End Sub

    Private Sub cmbPackage_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPackage.SelectedIndexChanged
        ' The chosen package shows the vouchers given with the deposit; the deposit and its bonus
        ' are then added to the cash again.
        strTcbh = cmbPackage.Text.Split("|")(0).Trim
        btnPackageMx.Enabled = strTcbh <> ""
        ' With no package the button stays off and no vouchers are shown.
        If strTcbh = "" Then Exit Sub
        showPackageMxForPresentCard()
        ' The totals are recomputed because the package choice is part of the balance shown.
        txtZsje_Validating(Nothing, Nothing)
    End Sub

    Private Sub TxtConsumeMoney_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtConsumeMoney.Validated
        ' A deposit must be a number. A negative one takes stored value back and may not be more
        ' than the cash on the card. Only a positive deposit can carry a bonus.
        If TxtConsumeMoney.ReadOnly Then Exit Sub
        TxtConsumeMoney.Text = QuanJiaoConvert(TxtConsumeMoney.Text.Trim)
        If Not IsNumeric(TxtConsumeMoney.Text) Then
            MsgBox("输入的金额不合法，请重新输入!", MsgBoxStyle.Exclamation, "系统提示")
            TxtConsumeMoney.Text = "0.00"
            TxtConsumeMoney.Focus()
            Exit Sub
        End If
        ' A negative deposit may not exceed the card cash. With dblMoney 50, an entry of -80 is
        ' rejected and -30 is accepted.
        If CDbl(TxtConsumeMoney.Text) < 0 And Math.Abs(CDbl(TxtConsumeMoney.Text)) > dblMoney Then
            MsgBox("抵扣储值金额大于卡内金额!", MsgBoxStyle.Exclamation, "系统提示")
            TxtConsumeMoney.Text = "0.00"
            TxtConsumeMoney.Focus()
            Exit Sub
        End If
        ' A zero or negative deposit locks the bonus box and empties it, so Val then adds 0 for
        ' the bonus.
        txtZsje.ReadOnly = CDbl(TxtConsumeMoney.Text) <= 0
        If txtZsje.ReadOnly Then txtZsje.Text = ""
        txtZsje_Validating(Nothing, Nothing)
        ' Without a member class the package list is not rebuilt, and cmbPackage keeps its current
        ' state.
        If strClass = "" Then Exit Sub
        CmbXllx_SelectedIndexChanged(Nothing, Nothing)
        cmbPackage.Enabled = True
    End Sub

    Private Sub txtZsje_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtZsje.KeyPress, TxtZje.KeyPress, TxtClf.KeyPress, TxtGsf.KeyPress, Txtxsclf.KeyPress
        ' Amounts take digits, backspace and one decimal point.
        If Char.IsDigit(e.KeyChar) Or e.KeyChar = Chr(8) Then Exit Sub
        ' This handler is shared by the bonus box and the four repair boxes. The minus sign and
        ' letters are refused, and "." is refused when the box already has one; for example "1.2"
        ' plus "." is handled.
        e.Handled = Not (e.KeyChar = "." And InStr(CType(sender, TextBox).Text, ".") = 0)
    End Sub

    Private Sub txtZsje_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtZsje.Validating
        ' The deposit and the bonus both go into the card's cash: added = deposit + bonus, after =
        ' cash now + added, written to the card in hundredths.
        txtZsje.Text = QuanJiaoConvert(txtZsje.Text.Trim)
        If txtZsje.Text <> "" And Not IsNumeric(txtZsje.Text) Then
            MsgBox("输入的金额不合法，请重新输入!", MsgBoxStyle.Exclamation, "系统提示")
            txtZsje.Text = ""
            txtZsje.Focus()
            Exit Sub
        End If
        ' Val reads the leading number and gives 0 for empty text. For example, dblMoney 100 with
        ' deposit 200 and bonus 20 gives an added 220, a new balance of 320 and strWriteMoney
        ' "32000".
        Dim dblAdd As Double = Val(TxtConsumeMoney.Text.Trim) + Val(txtZsje.Text)
        dblNowMoney = dblMoney + dblAdd
        strWriteMoney = CStr(dblNowMoney * 100)
        TxtAddJe.Text = CStr(dblAdd)
        TxtJe2.Text = CStr(dblNowMoney)
    End Sub

    Private Sub CmbXllx_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbXllx.SelectedIndexChanged
        ' The packages that fit the card are listed again; one still listed stays chosen.
        If strClass = "" Then Exit Sub
        ' IndexOf returns -1 when the old text is no longer listed, and setting that index clears
        ' the selection.
        Dim strOld As String = cmbPackage.Text
        SubAddPackage(strCxdl, strClass, CmbYwType.Text.Trim, "")
        cmbPackage.SelectedIndex = cmbPackage.Items.IndexOf(strOld)
    End Sub

    Private Sub TxtZje_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TxtZje.Validating, TxtClf.Validating, TxtGsf.Validating, Txtxsclf.Validating
        ' A repair amount typed by hand must be a number; labour, material and sold material make
        ' up the total.
        Dim txt As TextBox = CType(sender, TextBox)
        ' Locked boxes, such as those filled from a repair order, are not checked or totalled.
        If txt.ReadOnly Then Exit Sub
        txt.Text = QuanJiaoConvert(txt.Text.Trim)
        If txt.Text <> "" And Not IsNumeric(txt.Text) Then
            MsgBox("输入的金额不合法，请重新输入!", MsgBoxStyle.Exclamation, "系统提示")
            txt.Text = ""
            ' Cancelling keeps focus in the box until its text is a number or empty.
            e.Cancel = True
            Exit Sub
        End If
        ' Editing labour, material or sold material rebuilds the total: 100 + 50 + 30 gives TxtZje
        ' "180". A total typed into TxtZje itself stays as typed.
        If txt IsNot TxtZje Then TxtZje.Text = (Val(TxtGsf.Text) + Val(TxtClf.Text) + Val(Txtxsclf.Text)).ToString
    End Sub

    Private Sub TxtIckh_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TxtIckh.Validating
        ' Cards typed in (card type "C", no reader): leaving the full number (without the prefix)
        ' loads the card as reading it does for the other card types.
        If PIcType <> "C" Or TxtIckh.ReadOnly Or TxtIckh.Text.Trim = "" Then Exit Sub
        TxtIckh.Text = QuanJiaoConvert(TxtIckh.Text.Trim)
        ' The typed part is the full length minus the prefix. With PIcLen 10 and a two-character
        ' PIcStart, at least 8 characters are needed, and longer input passes.
        If TxtIckh.Text.Trim.Length < PIcLen - PIcStart.Trim.Length Then
            MsgBox("会员卡号长度必须为" & (PIcLen - PIcStart.Trim.Length).ToString & "!", MsgBoxStyle.Exclamation, "系统提示")
            TxtIckh.Text = ""
            TxtIckh.Focus()
            Exit Sub
        End If
        ' The prefix is put back on before BtnRead_Click runs with strCardno.
        strCardno = PIcStart.Trim & TxtIckh.Text.Trim
        BtnRead_Click(Nothing, Nothing)
    End Sub

    Private Sub TxtRemark_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TxtRemark.Validating
        TxtRemark.Text = QuanJiaoConvert(TxtRemark.Text)
    End Sub

    Private Sub TxtFfdj_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtFfdj.KeyDown
        ' F2 picks an issue bill awaiting approval.
        If TxtFfdj.ReadOnly Or e.KeyValue <> Keys.F2 Then Exit Sub
        Dim ff As New frmLookDjh("套餐发放审核", "")
        ff.ShowDialog()
        ' Without a selection the box keeps its text, but validation still runs on it.
        If ff.ListView1.SelectedItems.Count <> 0 Then TxtFfdj.Text = ff.ListView1.SelectedItems(0).Text.Trim
        ff.Dispose()
        TxtFfdj_Validating(Nothing, Nothing)
    End Sub

    Private Sub TxtFfdj_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TxtFfdj.Validating
        If TxtFfdj.ReadOnly Then Exit Sub
        TxtFfdj.Text = QuanJiaoConvert(TxtFfdj.Text.Trim)
        ' The commit button is enabled only while an issue bill number is present.
        BtnCommit.Enabled = TxtFfdj.Text <> ""
    End Sub

    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        ' With strMyFlag "T" the OK button takes the place of the write button.
        BtnWrite_Click(sender, e)
    End Sub

    Private Sub BtnCommit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCommit.Click
        ' Shows the issue bill in TxtFfdj with its items and the balances it leads to.
        If TxtFfdj.Text.Trim = "" Then
            MsgBox("请输入发放单据!", MsgBoxStyle.Exclamation, "系统提示")
            Exit Sub
        End If
        ' The detail dialog gets only the bill number and is disposed after it closes.
        Dim frm As New FrmIcDepositRegisterMx(TxtFfdj.Text.Trim)
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub btnMx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMx.Click
        ' Shows what the deposit rests on: the referral for 业务介绍, the vehicle's service history
        ' otherwise.
        Dim frm As Form
        ' 业务介绍 opens the referral record by bill number; every other type opens the history by
        ' plate and TxtDph.
        If CmbYwType.Text.Trim = "业务介绍" Then
            frm = New frmIcRecm_OpertionMx(TxtDjh.Text.Trim)
        Else
            frm = New frmquery_servicehis(TxtPzh.Text.Trim, TxtDph.Text.Trim, "")
        End If
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub btnPackageMx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPackageMx.Click
        ' The chosen package, read-only.
        If strTcbh = "" Then Exit Sub
        Dim frm As New frmIcPackageEdit(strTcbh, "T")
        frm.ShowDialog()
        frm.Dispose()
    End Sub

End Class
