''' <summary>
''' Manages the vehicles linked to one member card. The grid lists the Tb_card_car rows for the
''' current company and the prefixed card number, and the buttons insert or delete such rows. The
''' constructor fixes Cardno, Load maps the grid columns and calls Bind, and each successful insert
''' or delete calls Bind again so the grid matches the table. Leaving the plate box starts a lookup
''' that depends on the shared Pstr_Icream and Pstr_Icream_Name settings: it searches the local
''' tb_cl table, an external GetCl source or a picker form, and copies the vehicle it finds into the
''' entry fields. Picker and new-customer forms report back through the shared PWTSH value, which
''' the lookup reads right after each dialog closes.
''' </summary>
Public Class frmIcMember_Car
    ''' <summary>
    ''' Card number with PIcStart put in front of it. Every query against Tb_card_car filters
    ''' fmcardno by this value, so stored rows carry the prefix. For example, with a prefix of "P"
    ''' and a card of " 88 ", Cardno is "P88".
    ''' </summary>
    Private Cardno As String
    ''' <summary>
    ''' Trimmed card number without the prefix, set only in the constructor.
    ''' </summary>
    Dim CardNoTMp As String

    ''' <summary>
    ''' Source chosen in the port selector when Pstr_Icream_Name is "Icream + Crs".
    ''' txtpzh_Validating compares it with "Icream" and "Crs" to pick a branch, and BtnOk_Click sets
    ''' it back to its initial value after a save.
    ''' </summary>
    Private strPortName As String = "Icream"

    Sub New(ByVal card As String)
        InitializeComponent()
        ' Both parts are trimmed before they are joined, so leading or trailing spaces in either
        ' one never reach the SQL filters.
        Cardno = PIcStart.Trim + card.Trim
        CardNoTMp = card.Trim
        ' The title shows the card as it was passed in, untrimmed and without the prefix, inside
        ' the 【】 brackets.
        Me.Text = Me.Text + "【" + card + "】"
    End Sub

    ''' <summary>
    ''' Doubles each single quote so a value can sit inside a quoted SQL literal, and turns Nothing
    ''' into an empty string; for example a'b becomes a''b. Only the value is escaped; the caller
    ''' supplies the surrounding quotes.
    ''' </summary>
    Private Shared Function SqlQuote(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("'", "''")
    End Function

    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Enter moves focus to the next tab-stop control, wrapping past the last one, from every
        ' control except txtRemark, where Enter is left alone. Other keys get no action here.
        If (e.KeyChar = Microsoft.VisualBasic.Chr(13) And Me.ActiveControl.Name <> "txtRemark") Then
            Me.SelectNextControl(Me.ActiveControl, True, False, True, False)
        End If
    End Sub

    ''' <summary>
    ''' Reloads the grid from Tb_card_car. The with(nolock) hint reads without waiting on locks held
    ''' by other sessions. BtnOk_Click and btnCancel_Click call this after each successful change so
    ''' the grid and the table agree.
    ''' </summary>
    Sub Bind()
        Dim tmpds As DataSet
        Dim strSql As String
        strSql = "select * from Tb_card_car with(nolock) where fcmpno='" & gPara.gstrSSTCODE.Trim & "' and fmcardno='" & SqlQuote(Cardno) & "' "
        tmpds = GetDataset(strSql)
        ' subBindGrid receives the first table of the result. Its columns reach the grid through
        ' the DataPropertyName values set in Load.
        subBindGrid(dgvCl, tmpds.Tables(0))
    End Sub


    Private Sub frmIcMember_Car_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strSql As String

        ' Turning off auto-generation keeps only the designer columns. Each one is then tied to a
        ' Tb_card_car column name, and these names must match the columns Bind selects or the
        ' cells stay empty. The mapping is done before Bind so the first load fills them.
        dgvCl.AutoGenerateColumns = False
        colDph.DataPropertyName = "fdph"
        colPzh.DataPropertyName = "fpzh"
        colFdjh.DataPropertyName = "ffdjh"
        colCllx.DataPropertyName = "fcllx"
        colLxr.DataPropertyName = "flxr"
        colLxrdh.DataPropertyName = "flxdh"
        colMobile.DataPropertyName = "fmobile"
        colJlrq.DataPropertyName = "fjlrq"
        colJlr.DataPropertyName = "fjlr"
        colBzsm.DataPropertyName = "fbzsm"

        Bind()

        ' The type list comes from tb_cllx in the database named by gPara.gstrSvwName, sorted by
        ' fcllx. It does not depend on the member's rows.
        strSql = "select fcllx from " + gPara.gstrSvwName.Trim + ".dbo.tb_cllx with(nolock) order by fcllx"
        subAddCmb(strSql, cmbCllx, False)

        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Writes 1-based row numbers into the row headers. The first loop numbers the newly added
    ''' rows. The second loop renumbers every row after them, because an insert in the middle shifts
    ''' their indexes. For example, three rows added at index 2 in a grid of 7 get 3, 4 and 5, and
    ''' rows 5 and 6 get 6 and 7.
    ''' </summary>
    Private Sub dgvCl_RowsAdded(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles dgvCl.RowsAdded
        Dim i As Integer

        For i = 0 To e.RowCount - 1
            Me.dgvCl.Rows(e.RowIndex + i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            Me.dgvCl.Rows(e.RowIndex + i).HeaderCell.Value = (e.RowIndex + i + 1).ToString
        Next
        For i = e.RowIndex + e.RowCount To Me.dgvCl.Rows.Count - 1
            Me.dgvCl.Rows(i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            Me.dgvCl.Rows(i).HeaderCell.Value = (i + 1).ToString
        Next
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Dim strDph As String
        Dim strSql As String

        ' An empty grid leaves nothing to cancel, so the click is ignored without a message.
        If Me.dgvCl.Rows.Count = 0 Then
            Exit Sub
        End If

        If dgvCl.SelectedRows.Count = 0 Then
            MsgBox("请选择需要取消资格车辆!", MsgBoxStyle.Exclamation, "系统提示")
            Exit Sub
        End If

        ' Only the first selected row is used, even if several are selected; its colDph value is
        ' the key for the delete below.
        strDph = Me.dgvCl.SelectedRows.Item(0).Cells("colDph").Value.ToString.Trim

        ' DefaultButton2 makes No the default answer, so pressing Enter on the prompt leaves the
        ' row in place.
        If MsgBox("确定取消车辆【" + strDph + "】的会员资格吗?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "系统提示") = vbNo Then Exit Sub

        ' This removes only the card-vehicle link in Tb_card_car. It matches on the current company,
        ' the prefixed card number and the chassis number.
        strSql = "delete from Tb_card_car where fcmpno='" & gPara.gstrSSTCODE.Trim & "' and fmcardno='" & SqlQuote(Cardno) & "' and fdph='" & SqlQuote(strDph) & "' "
        ' On failure the grid is not reloaded and keeps showing the row.
        If Not ExecuteSQLCommand(strSql) Then
            MsgBox("取消会员所属车辆资格失败!", MsgBoxStyle.Exclamation, "系统提示")
            Exit Sub
        End If

        '绑定
        Bind()

        Me.Refresh()
    End Sub

    Private Sub BtnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOk.Click
        Dim strSql As String
        Dim ds As DataSet

        ' The checks run in this order and stop at the first failure, focusing the control at
        ' fault. txtDph must be exactly 17 characters after trimming. A phone number is needed in
        ' at least one of txtMobile and txtLxdh, not in both.
        If Me.txtDph.Text.Trim = "" Then
            MsgBox("底盘号不能为空!", MsgBoxStyle.Exclamation, "系统提示")
            Me.txtDph.Focus()
            Exit Sub
        End If
        If Me.txtDph.Text.Trim.Length <> 17 Then
            MsgBox("底盘号长度必须是17位!", MsgBoxStyle.Exclamation, "系统提示")
            Me.txtDph.Focus()
            Exit Sub
        End If
        If Me.txtpzh.Text.Trim = "" Then
            MsgBox("牌照号不能为空!", MsgBoxStyle.Exclamation, "系统提示")
            Me.txtpzh.Focus()
            Exit Sub
        End If
        If Me.cmbCllx.Text.Trim = "" Then
            MsgBox("车辆类型不能为空!", MsgBoxStyle.Exclamation, "系统提示")
            Me.cmbCllx.Focus()
            Exit Sub
        End If
        If Me.txtlxr.Text.Trim = "" Then
            MsgBox("联系人不能为空!", MsgBoxStyle.Exclamation, "系统提示")
            Me.txtlxr.Focus()
            Exit Sub
        End If
        If Me.txtMobile.Text.Trim = "" And Me.txtLxdh.Text.Trim = "" Then
            MsgBox("联系人手机和电话不能同时为空!", MsgBoxStyle.Exclamation, "系统提示")
            Me.txtMobile.Focus()
            Exit Sub
        End If

        '防止车辆重复录入
        strSql = "select fmcardno,fdph from Tb_card_car with(nolock) where fcmpno='" & gPara.gstrSSTCODE.Trim & "' and fdph='" & SqlQuote(Me.txtDph.Text.Trim) & "' "
        ds = GetDataset(strSql)
        If ds.Tables(0).Rows.Count > 0 Then
            ' The stored card number is shown without the PIcStart prefix by skipping its length.
            ' With a prefix of "P" and a stored value of "P88", the message shows 88.
            MsgBox("该车辆已经存在于会员【" + ds.Tables(0).Rows(0)("fmcardno").ToString.Trim.Substring(PIcStart.Trim.Length) + "】!", MsgBoxStyle.Exclamation, "系统提示")
            Me.txtDph.Focus()
            Exit Sub
        End If

        ' DefaultButton2 again makes No the default. The duplicate check above runs before this
        ' prompt, so a vehicle that is already linked never gets here.
        If MsgBox("确定增加会员车辆【" + Me.txtDph.Text.Trim + "】?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "系统提示") = vbNo Then Exit Sub

        ' fjlr takes the logged-in user name and fjlrq takes the server time from getdate(). flzrq
        ' takes the date picker's display text, so its format follows the picker.
        strSql = "insert into Tb_card_car(fmcardno,fdph,fpzh,flxr,fmobile,flxdh,fjlr,fjlrq,fbzsm,fcmpno,ffdjh,fcllx,flzrq)values('" & SqlQuote(Cardno) & "','" & SqlQuote(Me.txtDph.Text.Trim) & "','" & SqlQuote(Me.txtpzh.Text.Trim) & "','" & SqlQuote(Me.txtlxr.Text.Trim) & "','" & SqlQuote(Me.txtMobile.Text.Trim) & "','" & SqlQuote(Me.txtLxdh.Text.Trim) & "','" & gPara.gstrUserName.Trim & "',getdate(),'" & SqlQuote(Me.txtRemark.Text.Trim) & "','" & gPara.gstrSSTCODE.Trim.Trim & "','" & SqlQuote(Me.txtFdjh.Text.Trim) & "','" & SqlQuote(Me.cmbCllx.Text.Trim) & "','" & SqlQuote(Me.dtplzrq.Text.Trim) & "')"
        ' A failed insert keeps every entered value so the user can retry without retyping.
        If Not ExecuteSQLCommand(strSql) Then
            MsgBox("新增会员所属车辆失败!", MsgBoxStyle.Exclamation, "系统提示")
            Me.txtDph.Focus()
            Exit Sub
        End If

        '绑定
        Bind()

        ' After a save the entry fields are cleared for the next vehicle, and focus goes to
        ' txtpzh, where the next lookup starts.
        Me.txtDph.Text = ""
        Me.txtLxdh.Text = ""
        Me.txtpzh.Text = ""
        Me.txtMobile.Text = ""
        Me.txtRemark.Text = ""
        Me.txtFdjh.Text = ""
        Me.txtlxr.Text = ""
        ' The date is reset to a fixed early value rather than cleared, because a DateTimePicker
        ' always holds a date.
        Me.dtplzrq.Value = #1/1/1900#
        Me.cmbCllx.Text = Nothing
        ' Restores the default source so a later lookup starts from the same state as a fresh
        ' form.
        Me.strPortName = "Icream"
        Me.txtpzh.Focus()
        Me.Refresh()
    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    '输入框失去焦点
    Private Sub txtDph_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtDph.Validating
        ' Validating runs when the box loses focus, so the text passes through QuanJiaoConvert
        ' before BtnOk_Click checks its length.
        Me.txtDph.Text = QuanJiaoConvert(Me.txtDph.Text)
    End Sub
    ''' <summary>
    ''' Looks up the vehicle for the plate typed in txtpzh and fills the entry fields from it. The
    ''' branch depends on Pstr_Icream and Pstr_Icream_Name. Each branch queries the local tb_cl
    ''' table first and falls back to an external GetCl call or a picker when that query does not
    ''' return exactly one row.
    ''' </summary>
    Private Sub txtpzh_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtpzh.Validating
        Me.txtpzh.Text = QuanJiaoConvert(Me.txtpzh.Text)

        Dim tmpds As DataSet
        Dim dgrArr As DataTable
        Dim strSql As String
        ' An empty plate stops here, before any query or dialog.
        If txtpzh.Text.Trim = "" Then Exit Sub

        ' In mixed mode the user chooses the source first. strPortName is cleared beforehand, so
        ' if the dialog closes without a choice the value stays empty and the lookup ends.
        If Pstr_Icream = "T" And Pstr_Icream_Name = "Icream + Crs" Then
            strPortName = ""
            Dim fPort As New MC.frmSelPort
            fPort.ShowDialog()
            fPort.Dispose()
            strPortName = fPort.strPortName
            If strPortName = "" Then Exit Sub
        End If

        ' Local-only mode: a query by fpzh that returns exactly one row is used as it is.
        If Pstr_Icream = "" Or Pstr_Icream = "F" Then
            strSql = "select a.fpzh,a.fdph,a.fcllx,a.fclxz,a.fclyt,convert(char(10),a.flzrq,120) as flzrq,a.fkhmc,a.flxr,a.flxdz,a.flxdh,a.fmobile,a.fsfzh,a.ffdjh," & vbCrLf
            strSql += "convert(char(10),a.fbxdqsj,120)as fbxdqsj,convert(char(10),a.fjqzzrq,120)as fjqzzrq,convert(char(10),a.fgcrq,120)as fgcrq,b.fcxmc " & vbCrLf
            strSql += "from " & gPara.gstrSvwName.Trim & ".dbo.tb_cl a with(nolock) " & vbCrLf
            strSql += "left join " & gPara.gstrSvwName.Trim & ".dbo.tb_cllx b with(nolock) on a.fcllx=b.fcllx " & vbCrLf
            strSql += "where a.fpzh ='" + SqlQuote(txtpzh.Text.Trim) + "'"
            tmpds = GetDataset(strSql)
            dgrArr = tmpds.Tables(0).Copy
            ' Zero or several matches open frmLookCl. Afterwards PWTSH holds "NEW" when the user
            ' asked to create a vehicle, and otherwise the chosen plate or an empty string.
            If tmpds.Tables(0).Rows.Count <> 1 Then
                '如果不存在该车辆,提示
                Dim fCar As New frmLookCl(txtpzh.Text.Trim, "T", "T", "")
                fCar.ShowDialog()
                fCar.Dispose()
                If PWTSH.ToString.Trim = "NEW" Then
                    If MsgBox("系统中不存在牌照号为 [" + txtpzh.Text.Trim + "]的车辆,是否新建?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "系统提示") = vbNo Then
                        PWTSH = ""
                        Exit Sub
                    Else
                        Dim NewCust As New FrmInsureNewKH_Jl(txtpzh.Text.Trim, "", "")
                        NewCust.ShowDialog()
                        NewCust.Dispose()
                        ' After the new-customer form closes, the handler calls itself with the
                        ' same plate so the new record is looked up again. Answering No clears
                        ' PWTSH instead.
                        txtpzh_Validating(Nothing, Nothing)
                        Exit Sub
                    End If
                Else
                    ' The picked plate replaces the typed one and the local query is repeated with
                    ' it; an empty pick returns focus to the box.
                    txtpzh.Text = PWTSH.ToString.Trim
                    If txtpzh.Text.Length = 0 Then
                        txtpzh.Focus()
                        Exit Sub
                    End If
                    strSql = "select a.fpzh,a.fdph,a.fcllx,a.fclxz,a.fclyt,convert(char(10),a.flzrq,120) as flzrq,a.fkhmc,a.flxr,a.flxdz,a.flxdh,a.fmobile,a.fsfzh,a.ffdjh," & vbCrLf
                    strSql += "convert(char(10),a.fbxdqsj,120)as fbxdqsj,convert(char(10),a.fjqzzrq,120)as fjqzzrq,convert(char(10),a.fgcrq,120)as fgcrq,b.fcxmc " & vbCrLf
                    strSql += "from " & gPara.gstrSvwName.Trim & ".dbo.tb_cl a with(nolock) " & vbCrLf
                    strSql += "left join " & gPara.gstrSvwName.Trim & ".dbo.tb_cllx b with(nolock) on a.fcllx=b.fcllx " & vbCrLf
                    strSql += "where a.fpzh ='" + SqlQuote(txtpzh.Text.Trim) + "'"
                    tmpds = GetDataset(strSql)
                    dgrArr = tmpds.Tables(0).Copy
                End If
            End If
        ElseIf Pstr_Icream = "T" And Pstr_Icream_Name = "ICREAM" Or Pstr_Icream = "T" And Pstr_Icream_Name = "Icream + Crs" And strPortName = "Icream" Then
            strSql = "select a.fpzh,a.fdph,a.fcllx,convert(char(10),a.flzrq,120) as flzrq,a.fkhmc,a.flxr,a.flxdz,a.flxdh,a.fmobile,a.fsfzh," & vbCrLf
            strSql += "convert(char(10),a.fbxdqsj,120)as fbxdqsj,convert(char(10),a.fjqzzrq,120)as fjqzzrq,convert(char(10),a.fgcrq,120)as fgcrq,b.fcxmc,a.fclxz,a.fclyt,a.ffdjh,a.fkhh," & vbCrLf
            strSql += "a.femail,a.fyb,a.fjlrq,a.fclyt,fpydm='' " & vbCrLf
            strSql += "from " & gPara.gstrSvwName.Trim & ".dbo.tb_cl a with(nolock) " & vbCrLf
            strSql += "left join " & gPara.gstrSvwName.Trim & ".dbo.tb_cllx b with(nolock) on a.fcllx=b.fcllx " & vbCrLf
            strSql += "where a.fpzh ='" + SqlQuote(txtpzh.Text.Trim) + "'"
            tmpds = GetDataset(strSql)
            dgrArr = tmpds.Tables(0).Copy

            ' When no local row is found, the external source is searched by plate. Where LICENSE
            ' is null or contains 无牌, the comparison uses characters 11 to 17 of the VIN instead,
            ' taken by substr(vin,11,7).
            If dgrArr.Rows.Count = 0 Then
                '调用ICREAM接口
                Dim strSQL1 As String = " and case when a.LICENSE is null then substr(a.vin,11,7) when a.LICENSE like '%无牌%' then substr(a.vin,11,7) else a.LICENSE end ='" + SqlQuote(txtpzh.Text.Trim) + "' "
                dgrArr = MiteFen.MiteFen.GetCl(strSQL1, 1000, " and 1=2")
                If dgrArr Is Nothing Then Exit Sub
                ' Any result other than one external row opens frmLookCl_Icream, which reports
                ' through PWTSH in the same way as the local picker.
                If dgrArr.Rows.Count <> 1 Then
                    '如果不存在该车辆,提示
                    Dim fCar As New frmLookCl_Icream(txtpzh.Text.Trim, "T", "T", "")
                    fCar.ShowDialog()
                    fCar.Dispose()
                    If PWTSH.ToString.Trim = "NEW" Then
                        If MsgBox("系统中不存在牌照号为 [" + txtpzh.Text.Trim + "]的车辆,是否新建?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "系统提示") = vbNo Then
                            PWTSH = ""
                            Exit Sub
                        Else
                            Dim NewCust As New FrmInsureNewKH_Jl(txtpzh.Text.Trim, "", "")
                            NewCust.ShowDialog()
                            NewCust.Dispose()
                            txtpzh_Validating(Nothing, Nothing)
                            Exit Sub
                        End If
                    Else
                        txtpzh.Text = PWTSH.ToString.Trim
                        If txtpzh.Text.Length = 0 Then
                            txtpzh.Focus()
                            Exit Sub
                        End If
                        ' A picked plate rebuilds the LICENSE filter with the new text; the
                        ' external query itself runs just below.
                        strSQL1 = " and case when a.LICENSE is null then substr(a.vin,11,7) when a.LICENSE like '%无牌%' then substr(a.vin,11,7) else a.LICENSE end ='" + SqlQuote(txtpzh.Text.Trim) + "' "
                    End If
                End If
                ' The external source is queried again, now with a third filter that requires VIN
                ' characters 11 to 17 to equal the plate text. This result is what fills the form,
                ' and a Nothing result ends the lookup.
                dgrArr = MiteFen.MiteFen.GetCl(strSQL1, 1000, " and substr(a.vin,11,7)='" + SqlQuote(txtpzh.Text.Trim) + "' ")
                If dgrArr Is Nothing Then Exit Sub
            Else
                ' Exactly one local row skips the picker. Several rows open frmLookCl, and the
                ' pick is queried again locally by fpzh.
                If dgrArr.Rows.Count > 1 Then
                    '如果存在那么多该车辆,提示
                    Dim fCar As New frmLookCl(txtpzh.Text.Trim, "T", "T", "")
                    fCar.ShowDialog()
                    fCar.Dispose()
                    If PWTSH.ToString.Trim = "NEW" Then
                        If MsgBox("系统中不存在牌照号为 [" + txtpzh.Text.Trim + "]的车辆,是否新建?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "系统提示") = vbNo Then
                            PWTSH = ""
                            Exit Sub
                        Else
                            Dim NewCust As New FrmInsureNewKH_Jl(txtpzh.Text.Trim, "", "")
                            NewCust.ShowDialog()
                            NewCust.Dispose()
                            txtpzh_Validating(Nothing, Nothing)
                            Exit Sub
                        End If
                    Else
                        txtpzh.Text = PWTSH.ToString.Trim
                        If txtpzh.Text.Length = 0 Then
                            txtpzh.Focus()
                            Exit Sub
                        End If
                        strSql = "select a.fpzh,a.fdph,a.fcllx,convert(char(10),a.flzrq,120) as flzrq,a.fkhmc,a.flxr,a.flxdz,a.flxdh,a.fmobile,a.fsfzh," & vbCrLf
                        strSql += "convert(char(10),a.fbxdqsj,120)as fbxdqsj,convert(char(10),a.fjqzzrq,120)as fjqzzrq,convert(char(10),a.fgcrq,120)as fgcrq,b.fcxmc,a.fclxz,a.fclyt,a.ffdjh,a.fkhh," & vbCrLf
                        strSql += "a.femail,a.fyb,a.fjlrq,a.fclyt,fpydm='' " & vbCrLf
                        strSql += "from " & gPara.gstrSvwName.Trim & ".dbo.tb_cl a with(nolock) " & vbCrLf
                        strSql += "left join " & gPara.gstrSvwName.Trim & ".dbo.tb_cllx b with(nolock) on a.fcllx=b.fcllx " & vbCrLf
                        strSql += "where a.fpzh ='" + SqlQuote(txtpzh.Text.Trim) + "'"
                        tmpds = GetDataset(strSql)
                        dgrArr = tmpds.Tables(0).Copy
                    End If
                End If
            End If
        ElseIf Pstr_Icream = "T" And Pstr_Icream_Name = "上海通用" Then
            strSql = "select a.fpzh,a.fdph,a.fcllx,convert(char(10),flzrq,120) as flzrq,a.fkhmc,a.flxr,a.flxdz,a.flxdh,a.fmobile,a.fsfzh," & vbCrLf
            strSql += "convert(char(10),a.fbxdqsj,120)as fbxdqsj,convert(char(10),a.fjqzzrq,120)as fjqzzrq,convert(char(10),a.fgcrq,120)as fgcrq,b.fcxmc,a.fclxz,a.fclyt,a.ffdjh,a.fkhh," & vbCrLf
            strSql += "a.femail,a.fyb,a.fjlrq,a.fclyt,fpydm='' " & vbCrLf
            strSql += "from " & gPara.gstrSvwName.Trim & ".dbo.tb_cl a with(nolock) " & vbCrLf
            strSql += "left join " & gPara.gstrSvwName.Trim & ".dbo.tb_cllx b on a.fcllx=b.fcllx " & vbCrLf
            strSql += "where a.fpzh ='" + SqlQuote(txtpzh.Text.Trim) + "'"
            ' The next three branches follow one pattern: tb_cl by plate through
            ' DBUtility.DbHelperSQL.Query, then the branch's own GetCl by plate, then a picker.
            ' The first table is used directly, without a copy.
            dgrArr = DBUtility.DbHelperSQL.Query(strSql).Tables(0)
            If dgrArr.Rows.Count <> 1 Then
                '如果不存在该车辆,提示
                dgrArr = VALRABEX.GMCls.GetCl(txtpzh.Text.Trim, "")
                If dgrArr Is Nothing Then Exit Sub
                If dgrArr.Rows.Count <> 1 Then
                    Dim onestr As String = ""
                    ' The picker gets the plate only when the external call returned some rows;
                    ' otherwise it gets an empty string.
                    If dgrArr.Rows.Count > 0 Then onestr = txtpzh.Text.Trim
                    Dim fCar As New frmLookCl_GM(onestr, "T", "T", "")
                    fCar.ShowDialog()
                    fCar.Dispose()
                    If PWTSH.ToString.Trim = "NEW" Then
                        If MsgBox("系统中不存在牌照号为 [" + txtpzh.Text.Trim + "]的车辆,是否新建?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "系统提示") = vbNo Then
                            ' Declining to create a vehicle puts PStr_qspzhqz back into the box
                            ' and returns focus to it.
                            txtpzh.Text = PStr_qspzhqz
                            txtpzh.Focus()
                            Exit Sub
                        Else
                            ' PWTSH is cleared before the new-customer form opens. A non-empty
                            ' value afterwards therefore comes from that form, and it is matched
                            ' against fdph in tb_cl rather than against the plate.
                            PWTSH = ""
                            Dim NewCust As New FrmInsureNewKH_Jl(txtpzh.Text.Trim, "", "")
                            NewCust.ShowDialog()
                            NewCust.Dispose()
                            If PWTSH = "" Then
                                txtpzh.Text = PStr_qspzhqz
                                txtpzh.Focus()
                                Exit Sub
                            Else
                                strSql = "select a.fpzh,a.fdph,a.fcllx,convert(char(10),flzrq,120) as flzrq,a.fkhmc,a.flxr,a.flxdz,a.flxdh,a.fmobile,a.fsfzh," & vbCrLf
                                strSql += "convert(char(10),a.fbxdqsj,120)as fbxdqsj,convert(char(10),a.fjqzzrq,120)as fjqzzrq,convert(char(10),a.fgcrq,120)as fgcrq,b.fcxmc,a.fclxz,a.fclyt,a.ffdjh,a.fkhh," & vbCrLf
                                strSql += "a.femail,a.fyb,a.fjlrq,a.fclyt,fpydm='' " & vbCrLf
                                strSql += "from " & gPara.gstrSvwName.Trim & ".dbo.tb_cl a with(nolock) " & vbCrLf
                                strSql += "left join " & gPara.gstrSvwName.Trim & ".dbo.tb_cllx b on a.fcllx=b.fcllx " & vbCrLf
                                strSql += "where a.fdph ='" + SqlQuote(PWTSH) + "'"
                                dgrArr = DBUtility.DbHelperSQL.Query(strSql).Tables(0)
                            End If
                        End If
                    Else
                        ' If the picker closed with nothing chosen, PStr_qspzhqz is restored.
                        ' Otherwise the external source is queried again, with the picked value as
                        ' the second argument.
                        If PWTSH.ToString.Trim = "" Or PWTSH.ToString.Trim = "NEW" Then
                            txtpzh.Text = PStr_qspzhqz
                            txtpzh.Focus()
                            Exit Sub
                        Else
                            dgrArr = VALRABEX.GMCls.GetCl("", PWTSH)
                            If dgrArr Is Nothing Then Exit Sub
                        End If
                    End If
                End If
            End If
        ElseIf Pstr_Icream = "T" And Pstr_Icream_Name = "一汽大众" Then
            strSql = "select a.fpzh,a.fdph,a.fcllx,convert(char(10),flzrq,120) as flzrq,a.fkhmc,a.flxr,a.flxdz,a.flxdh,a.fmobile,a.fsfzh," & vbCrLf
            strSql += "convert(char(10),a.fbxdqsj,120)as fbxdqsj,convert(char(10),a.fjqzzrq,120)as fjqzzrq,convert(char(10),a.fgcrq,120)as fgcrq,b.fcxmc,a.fclxz,a.fclyt,a.ffdjh,a.fkhh," & vbCrLf
            strSql += "a.femail,a.fyb,a.fjlrq,a.fclyt,fpydm='' " & vbCrLf
            strSql += "from " & gPara.gstrSvwName.Trim & ".dbo.tb_cl a with(nolock) " & vbCrLf
            strSql += "left join " & gPara.gstrSvwName.Trim & ".dbo.tb_cllx b on a.fcllx=b.fcllx " & vbCrLf
            strSql += "where a.fpzh ='" + SqlQuote(txtpzh.Text.Trim) + "'"
            dgrArr = DBUtility.DbHelperSQL.Query(strSql).Tables(0)
            If dgrArr.Rows.Count <> 1 Then
                '如果不存在该车辆,提示
                dgrArr = BRADETO.BRADETOCls.GetCl(txtpzh.Text.Trim, "", "")
                If dgrArr Is Nothing Then Exit Sub
                If dgrArr.Rows.Count <> 1 Then
                    Dim onestr As String = ""
                    ' Same plate-or-empty rule for this branch's picker.
                    If dgrArr.Rows.Count > 0 Then onestr = txtpzh.Text.Trim
                    Dim fCar As New frmLookCl_BRADETO(onestr, "T", "T", "")
                    fCar.ShowDialog()
                    fCar.Dispose()
                    If PWTSH.ToString.Trim = "NEW" Then
                        If MsgBox("系统中不存在牌照号为 [" + txtpzh.Text.Trim + "]的车辆,是否新建?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "系统提示") = vbNo Then
                            txtpzh.Text = PStr_qspzhqz
                            txtpzh.Focus()
                            Exit Sub
                        Else
                            PWTSH = ""
                            Dim NewCust As New FrmInsureNewKH_Jl(txtpzh.Text.Trim, "", "")
                            NewCust.ShowDialog()
                            NewCust.Dispose()
                            ' If the new-customer form left PWTSH empty, the box is restored;
                            ' otherwise tb_cl is read by fdph equal to PWTSH.
                            If PWTSH = "" Then
                                txtpzh.Text = PStr_qspzhqz
                                txtpzh.Focus()
                                Exit Sub
                            Else
                                strSql = "select a.fpzh,a.fdph,a.fcllx,convert(char(10),flzrq,120) as flzrq,a.fkhmc,a.flxr,a.flxdz,a.flxdh,a.fmobile,a.fsfzh," & vbCrLf
                                strSql += "convert(char(10),a.fbxdqsj,120)as fbxdqsj,convert(char(10),a.fjqzzrq,120)as fjqzzrq,convert(char(10),a.fgcrq,120)as fgcrq,b.fcxmc,a.fclxz,a.fclyt,a.ffdjh,a.fkhh," & vbCrLf
                                strSql += "a.femail,a.fyb,a.fjlrq,a.fclyt,fpydm='' " & vbCrLf
                                strSql += "from " & gPara.gstrSvwName.Trim & ".dbo.tb_cl a with(nolock) " & vbCrLf
                                strSql += "left join " & gPara.gstrSvwName.Trim & ".dbo.tb_cllx b on a.fcllx=b.fcllx " & vbCrLf
                                strSql += "where a.fdph ='" + SqlQuote(PWTSH) + "'"
                                dgrArr = DBUtility.DbHelperSQL.Query(strSql).Tables(0)
                            End If
                        End If
                    Else
                        If PWTSH.ToString.Trim = "" Or PWTSH.ToString.Trim = "NEW" Then
                            txtpzh.Text = PStr_qspzhqz
                            txtpzh.Focus()
                            Exit Sub
                        Else
                            ' Here the picked value is the only argument to GetCl.
                            dgrArr = BRADETO.BRADETOCls.GetCl(PWTSH)
                            If dgrArr Is Nothing Then Exit Sub
                        End If
                    End If
                End If
            End If
        ElseIf Pstr_Icream = "T" And Pstr_Icream_Name = "Crs" Or Pstr_Icream = "T" And Pstr_Icream_Name = "Icream + Crs" And strPortName = "Crs" Then
            ' Reached in Crs mode, or in mixed mode when "Crs" was chosen in the port selector.
            strSql = "select a.fpzh,a.fdph,a.fcllx,convert(char(10),flzrq,120) as flzrq,a.fkhmc,a.flxr,a.flxdz,a.flxdh,a.fmobile,a.fsfzh," & vbCrLf
            strSql += "convert(char(10),a.fbxdqsj,120)as fbxdqsj,convert(char(10),a.fjqzzrq,120)as fjqzzrq,convert(char(10),a.fgcrq,120)as fgcrq,b.fcxmc,a.fclxz,a.fclyt,a.ffdjh,a.fkhh," & vbCrLf
            strSql += "a.femail,a.fyb,a.fjlrq,a.fclyt,fpydm='' " & vbCrLf
            strSql += "from " & gPara.gstrSvwName.Trim & ".dbo.tb_cl a with(nolock) " & vbCrLf
            strSql += "left join " & gPara.gstrSvwName.Trim & ".dbo.tb_cllx b on a.fcllx=b.fcllx " & vbCrLf
            strSql += "where a.fpzh ='" + SqlQuote(txtpzh.Text.Trim) + "'"
            dgrArr = DBUtility.DbHelperSQL.Query(strSql).Tables(0)
            If dgrArr.Rows.Count <> 1 Then
                '如果不存在该车辆,提示
                dgrArr = Crs.CrsCls.GetCl(txtpzh.Text.Trim, "", "")
                If dgrArr Is Nothing Then Exit Sub
                If dgrArr.Rows.Count <> 1 Then
                    Dim onestr As String = ""
                    ' Same plate-or-empty rule for the Crs picker.
                    If dgrArr.Rows.Count > 0 Then onestr = txtpzh.Text.Trim
                    Dim fCar As New frmLookCl_Crs(onestr, "T", "T", "")
                    fCar.ShowDialog()
                    fCar.Dispose()
                    If PWTSH.ToString.Trim = "NEW" Then
                        If MsgBox("系统中不存在牌照号为 [" + txtpzh.Text.Trim + "]的车辆,是否新建?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "系统提示") = vbNo Then
                            txtpzh.Text = PStr_qspzhqz
                            txtpzh.Focus()
                            Exit Sub
                        Else
                            PWTSH = ""
                            Dim NewCust As New FrmInsureNewKH_Jl(txtpzh.Text.Trim, "", "")
                            NewCust.ShowDialog()
                            NewCust.Dispose()
                            ' An empty PWTSH after the new-customer form restores the box; a set
                            ' value is matched against fdph in tb_cl.
                            If PWTSH = "" Then
                                txtpzh.Text = PStr_qspzhqz
                                txtpzh.Focus()
                                Exit Sub
                            Else
                                strSql = "select a.fpzh,a.fdph,a.fcllx,convert(char(10),flzrq,120) as flzrq,a.fkhmc,a.flxr,a.flxdz,a.flxdh,a.fmobile,a.fsfzh," & vbCrLf
                                strSql += "convert(char(10),a.fbxdqsj,120)as fbxdqsj,convert(char(10),a.fjqzzrq,120)as fjqzzrq,convert(char(10),a.fgcrq,120)as fgcrq,b.fcxmc,a.fclxz,a.fclyt,a.ffdjh,a.fkhh," & vbCrLf
                                strSql += "a.femail,a.fyb,a.fjlrq,a.fclyt,fpydm='' " & vbCrLf
                                strSql += "from " & gPara.gstrSvwName.Trim & ".dbo.tb_cl a with(nolock) " & vbCrLf
                                strSql += "left join " & gPara.gstrSvwName.Trim & ".dbo.tb_cllx b on a.fcllx=b.fcllx " & vbCrLf
                                strSql += "where a.fdph ='" + SqlQuote(PWTSH) + "'"
                                dgrArr = DBUtility.DbHelperSQL.Query(strSql).Tables(0)
                            End If
                        End If
                    Else
                        If PWTSH.ToString.Trim = "" Or PWTSH.ToString.Trim = "NEW" Then
                            txtpzh.Text = PStr_qspzhqz
                            txtpzh.Focus()
                            Exit Sub
                        Else
                            ' Here too the picked value is the only argument to GetCl.
                            dgrArr = Crs.CrsCls.GetCl(PWTSH)
                            If dgrArr Is Nothing Then Exit Sub
                        End If
                    End If
                End If
            End If
        End If
        ' Each path that reaches this point copies the first row of dgrArr into the entry fields.
        ' This overwrites what the user typed, including the plate itself, so the stored plate
        ' spelling wins.
        txtpzh.Text = dgrArr.Rows(0)("fpzh").ToString.Trim
        txtDph.Text = dgrArr.Rows(0)("fdph").ToString.Trim
        txtFdjh.Text = dgrArr.Rows(0)("ffdjh").ToString.Trim
        cmbCllx.Text = dgrArr.Rows(0)("fcllx").ToString.Trim
        txtlxr.Text = dgrArr.Rows(0)("flxr").ToString.Trim
        txtLxdh.Text = dgrArr.Rows(0)("flxdh").ToString.Trim
        txtMobile.Text = dgrArr.Rows(0)("fmobile").ToString.Trim
        ' The local queries format flzrq as yyyy-mm-dd text through convert style 120. The raw
        ' value passes through DateOrToday before it is assigned to the picker.
        dtplzrq.Value = DateOrToday(dgrArr.Rows(0)("flzrq"))
    End Sub
    ''' <summary>
    ''' The contact name, phone, engine and mobile boxes get the same QuanJiaoConvert pass when they
    ''' lose focus, before BtnOk_Click reads them.
    ''' </summary>
    Private Sub txtlxr_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtlxr.Validating
        Me.txtlxr.Text = QuanJiaoConvert(Me.txtlxr.Text)
    End Sub
    Private Sub txtLxdh_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtLxdh.Validating
        Me.txtLxdh.Text = QuanJiaoConvert(Me.txtLxdh.Text)
    End Sub
    Private Sub txtFdjh_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtFdjh.Validating
        Me.txtFdjh.Text = QuanJiaoConvert(Me.txtFdjh.Text)
    End Sub
    Private Sub txtMobile_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtMobile.Validating
        Me.txtMobile.Text = QuanJiaoConvert(Me.txtMobile.Text)
    End Sub
End Class
