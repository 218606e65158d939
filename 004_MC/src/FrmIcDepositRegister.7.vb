Imports System.Data.SqlClient
Imports System.ComponentModel
Partial Public Class FrmIcDepositRegister
    Inherits FormBasePage

    Private Sub TxtDjh_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtDjh.KeyDown
        strYwType = CmbYwType.Text.ToString.Trim
        strFilter = CmbYwType.Text.Trim
        ' Once the document box is read-only, F2 and both lookups do nothing.
        If TxtDjh.ReadOnly = True Then Exit Sub
        If CmbYwType.Text.ToString.Trim = "" Then
            MsgBox("请选择业务类型", MsgBoxStyle.Critical, "系统提示")
            Exit Sub
        End If
        strDjh = TxtDjh.Text.Trim
        '维修保养
        If CmbYwType.Text.ToString.Trim = "维修保养" And strMyDataFrom = "系统" Then
            ' For repair and maintenance, the lookup is filtered by the plate number instead of
            ' the business type name.
            strFilter = TxtPzh.Text.Trim()
            Try
                If e.KeyValue = Keys.F2 And TxtDjh.ReadOnly = False Then
                    Dim ff As New frmLookDjh("委托书号", strFilter)
                    ff.ShowDialog()
                    If ff.ListView1.Items.Count > 0 Then
                        If ff.ListView1.SelectedItems.Count <> 0 Then
                            TxtDjh.Text = ff.ListView1.SelectedItems(0).Text.ToString.Trim()
                            strDjh = TxtDjh.Text.ToString.Trim()
                        End If
                    End If
                    ff.Dispose()
                    If TxtDjh.Text.ToString.Trim <> "" Then
                        ' Validating ignores both arguments, so passing Nothing is enough to run
                        ' the full check right after an F2 pick instead of waiting for focus to
                        ' leave.
                        TxtDjh_Validating(Nothing, Nothing)
                    End If
                End If
            Catch err As Exception
                MsgBox(err.ToString)
            End Try
        End If

        '业务介绍
        If CmbYwType.Text.ToString.Trim = "业务介绍" And strMyDataFrom = "系统" Then
            Try
                If e.KeyValue = Keys.F2 And TxtDjh.ReadOnly = False Then
                    Dim ff As New frmLookDjh("业务介绍-介绍单号", strFilter)
                    ff.ShowDialog()
                    If ff.ListView1.Items.Count > 0 Then
                        If ff.ListView1.SelectedItems.Count <> 0 Then
                            TxtDjh.Text = ff.ListView1.SelectedItems(0).Text.ToString.Trim()
                            ' This needs the lookup list to have at least five columns. The amount
                            ' is copied here so it shows before validation runs.
                            TxtConsumeMoney.Text = ff.ListView1.SelectedItems(0).SubItems(4).Text.ToString.Trim()
                            strDjh = TxtDjh.Text.ToString.Trim()
                        End If
                    End If
                    ff.Dispose()
                End If
            Catch err As Exception
                MsgBox(err.ToString)
            End Try
        End If
    End Sub

    Private Sub TxtDjh_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TxtDjh.Validating
        Dim strcrmcxdl As String = "", strxllx As String = "", strclxh As String = ""
        Dim strcllx As String, strcph As String, strxsph As String
        strxsph = ""
        strcllx = ""
        Dim intsind As Integer = 0
        strcph = ""
        Dim intyhq As Integer = 0, strclf_yhq As String = ""
        Dim dblyj As Double = 0, dblclf As Double = 0
        Dim dblgsf As Double = 0, dblxsclf As Double = 0, dblzje As Double = 0
        Dim strLrzk As String = "F", strLrzk_reason As String = ""

        If TxtDjh.ReadOnly = True Then Exit Sub
        ' The conversion is written back before the length check, so the check and every lookup
        ' below see the converted text.
        TxtDjh.Text = QuanJiaoConvert(TxtDjh.Text.Trim)
        ' Only lengths 1 to 10 are rejected here. An empty box passes and exits below, and text
        ' longer than 11 characters is accepted.
        If TxtDjh.Text.Trim.Length < 11 And TxtDjh.Text.Trim.Length > 0 Then
            MsgBox("请输入完整的11位单据号!", MsgBoxStyle.Exclamation, "系统提示")
            TxtDjh.Focus()
            Exit Sub
        End If

        strDjh = TxtDjh.Text.ToString.Trim()
        If TxtDjh.Text.ToString.Trim() = "" Then Exit Sub

        ' The gift card class skips the duplicate check and both lookups, but still reaches the
        ' line that locks the business type.
        If TxtClass.Text.Trim <> "0|礼品卡" Then
            ' A document may be used once per business type within the current company code. The
            ' same number under another type is allowed.
            strSql = "select fdjh from tb_card_operate with(nolock) where fopertype='" & CmbYwType.Text.Trim.Replace("'", "''") & "' and fdjh='" & TxtDjh.Text.Trim.Replace("'", "''") & "' and fcmpno='" & gPara.gstrSSTCODE.Trim & "' "
            If GetDataset(strSql).Tables(0).Rows.Count > 0 Then
                MsgBox("【" & TxtDjh.Text.Trim & "】已经做过一次【" & CmbYwType.Text.Trim & "】的储值", MsgBoxStyle.Exclamation, "系统提示")
                TxtDjh.Text = ""
                Exit Sub
            End If

            ' Each validation makes the amount editable again. Only a record found below locks it,
            ' so for types other than the two handled here it stays editable whatever the data
            ' source.
            TxtConsumeMoney.ReadOnly = False

            If CmbYwType.Text = "业务介绍" And strMyDataFrom = "系统" Then '业务介绍
                strSql = " select fdealmoney,fconcid from Tb_card_Recm_Operation with(nolock) where foperationid='" & TxtDjh.Text.Trim.Replace("'", "''") & "' and fcmpno='" & gPara.gstrSSTCODE.Trim & "' " & vbCrLf
                dstmp = GetDataset(strSql)

                If dstmp.Tables(0).Rows.Count > 0 Then
                    TxtConsumeMoney.Text = dstmp.Tables(0).Rows(0)("fdealmoney").ToString.Trim
                    ' strClass must hold an integer string at this point, or CInt throws.
                    SubAddPackage(strCxdl, CInt(strClass), CmbYwType.Text.Trim, "", "")
                    cmbPackage.Enabled = True
                    btnMx.Enabled = True
                    TxtConsumeMoney.ReadOnly = True
                Else
                    TxtConsumeMoney.Text = ""
                    MsgBox("没有找到介绍单号:[" & TxtDjh.Text.Trim & "]", MsgBoxStyle.Exclamation, "系统提示")
                    TxtDjh.Text = ""
                    Exit Sub
                End If
            End If

            If CmbYwType.Text.Trim = "维修保养" Then
                If CmbYwType.Text.ToString.Trim = "维修保养" And strMyDataFrom = "系统" Then
                    strSql = " select a.ffjsbz,a.fjsdjh,a.fpzh,a.fwtsh,a.fjsrq,a.fclf,a.fgsf,a.fzje,a.fxse,a.fjsyh,b.fcllx,b.fxllx,c.fcrmcxdl " & vbCrLf
                    strSql += "from " & gPara.gstrSvwName.Trim & ".dbo.tb_jszxx a  with(nolock)" & vbCrLf
                    strSql += " join " & gPara.gstrSvwName.Trim & ".dbo.tb_jswts b on a.fjsdjh=b.fjsdjh " & vbCrLf
                    strSql += " join " & gPara.gstrSvwName.Trim & ".dbo.tb_cllx c on b.fcllx=c.fcllx  " & vbCrLf

                    ' Both the plate number and the work order number must match, so an empty
                    ' plate box finds nothing. Rows with ffjsbz equal to 'T' are excluded.
                    strSql += "  where a.fpzh='" & TxtPzh.Text.ToString.Trim.Replace("'", "''") & "' and  a.fwtsh='" & strDjh.Replace("'", "''") & "' and a.ffjsbz<>'T' " & vbCrLf

                    ' This subquery also excludes a work order already registered under this
                    ' business type. It has no company filter.
                    strSql += "  and a.fwtsh not in (select fdjh from tb_card_operate with(nolock) where fopertype='" & CmbYwType.Text.Trim.Replace("'", "''") & "')"

                    dstmp = GetDataset(strSql)
                    ' Only the first matching row is used.
                    If dstmp.Tables(0).Rows.Count > 0 Then
                        TxtGsf.Text = dstmp.Tables(0).Rows(0)("fgsf").ToString.Trim
                        TxtClf.Text = dstmp.Tables(0).Rows(0)("fclf").ToString.Trim
                        Txtxsclf.Text = dstmp.Tables(0).Rows(0)("fxse").ToString.Trim
                        TxtZje.Text = dstmp.Tables(0).Rows(0)("fzje").ToString.Trim
                        ' The consumption amount is taken from the settlement total, fzje.
                        TxtConsumeMoney.Text = dstmp.Tables(0).Rows(0)("fzje").ToString.Trim
                        CmbXllx.Text = dstmp.Tables(0).Rows(0)("fxllx").ToString.Trim
                        strcrmcxdl = dstmp.Tables(0).Rows(0)("fcrmcxdl").ToString.Trim
                        strxllx = dstmp.Tables(0).Rows(0)("fxllx").ToString.Trim
                        SubAddPackage(strcrmcxdl, CInt(strClass), CmbYwType.Text.Trim, "", strxllx)
                        cmbPackage.Enabled = True

                        ' Amounts loaded from the records are locked. The type change made them
                        ' editable until a work order was found.
                        TxtGsf.ReadOnly = True
                        TxtClf.ReadOnly = True
                        Txtxsclf.ReadOnly = True
                        TxtZje.ReadOnly = True
                        TxtConsumeMoney.ReadOnly = True
                    Else
                        MsgBox("没有找到委托书号:[" & TxtDjh.Text.Trim & "]", MsgBoxStyle.Exclamation, "系统提示")
                        TxtDjh.Text = ""
                        TxtDjh.Focus()
                        Exit Sub
                    End If
                End If
            End If
        End If
        ' This is reached only after the checks pass or the gift card path is taken. The type then
        ' stays locked until a type change sets it enabled again.
        CmbYwType.Enabled = False
    End Sub

    Private Sub CmbYwType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbYwType.SelectedIndexChanged
        Dim strQuery As String, dsOperation As DataSet
        ' Declining leaves the selected packages and all other settings untouched.
        If DgvTcxs.RowCount > 0 And CmbYwType.Enabled = True Then
            If MsgBox("更换业务类型将清空已经选择的套餐,是否继续?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "系统提示") = vbNo Then Exit Sub
            DgvTcxs.DataSource = Nothing
        End If
        strQuery = ""
        dstmp = GetDataset("select fIsNeedDjh from tb_card_operation with(nolock) where fopername='" & CmbYwType.Text.Trim.Replace("'", "''") & "' and fcmpno='" & strCmpno & "'")
        ' If no row matches, strNeedDjh keeps the value from the previously selected type.
        If dstmp.Tables(0).Rows.Count > 0 Then strNeedDjh = dstmp.Tables(0).Rows(0)("fisneeddjh").ToString.Trim
        Label9.Text = "消费金额"

        ' An empty type exits after resetting the label, before any editability changes.
        If CmbYwType.Text = "" Then Exit Sub

        strQuery = "select * from tb_card_operation with(nolock) where fopername='" & CmbYwType.Text.Trim.Replace("'", "''") & "'"
        dsOperation = GetDataset(strQuery)
        ' strMyDataFrom drives the read-only rules below and both document handlers. With no row,
        ' it keeps its previous value.
        If dsOperation.Tables(0).Rows.Count > 0 Then strMyDataFrom = dsOperation.Tables(0).Rows(0)("fdatasource").ToString.Trim

        Select Case CmbYwType.Text.Trim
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

        ' The quantity can only be changed for business referral. It is reset to 1 in both cases.
        If CmbYwType.Text.Trim = "业务介绍" Then
            NumericUpDown1.Enabled = True
            NumericUpDown1.Text = "1"
        Else
            NumericUpDown1.Text = "1"
            NumericUpDown1.Enabled = False
        End If

        ' For system-sourced repair and maintenance, the amount fields stay editable until a work
        ' order is validated, which locks them.
        If strMyDataFrom = "系统" And CmbYwType.Text.Trim = "维修保养" Then
            TxtZje.ReadOnly = False
            TxtClf.ReadOnly = False
            TxtGsf.ReadOnly = False
            Txtxsclf.ReadOnly = False
            CmbXllx.Enabled = True
        Else
            TxtZje.ReadOnly = True
            TxtClf.ReadOnly = True
            TxtGsf.ReadOnly = True
            Txtxsclf.ReadOnly = True
            CmbXllx.Enabled = False
        End If

        CmbYwType.Enabled = True
        TxtDjh.ReadOnly = False

        ' Every type change resets the amount to 0.00.
        TxtConsumeMoney.Text = "0.00"
        ' Focus goes to the document box only when the type's fIsNeedDjh value is "是".
        If strNeedDjh = "是" Then
            TxtDjh.Focus()
        Else
            TxtConsumeMoney.Focus()
        End If
    End Sub

    Private Sub TxtGcje_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtConsumeMoney.KeyPress
        ' Only letters are blocked, and IsLetter also matches CJK characters. Digits, punctuation,
        ' symbols and pasted text still get through.
        If Char.IsLetter(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub


    ''' <summary>The packages this bill may give (car series, member class, business type, user, repair type) into cmbPackage.</summary>
    Private Sub SubAddPackage(ByVal cxdl As String, ByVal clsno As Integer, ByVal ywlx As String, ByVal syry As String, ByVal xllx As String)
        cmbPackage.Items.Clear()
        cmbPackage.Items.AddRange(PackageList(cxdl, clsno.ToString, ywlx, syry, xllx).ToArray)
    End Sub

End Class
