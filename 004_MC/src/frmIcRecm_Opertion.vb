''' <summary>
''' Windows form for recording one referral business entry: the user picks a business type, fills in
''' referrer and concluded-deal details, and saves them as one row of Tb_card_Recm_Operation. Load
''' fills the type list with only the types whose suitable-person list contains the current user.
''' New sets defaults and unlocks the inputs, Save checks the required fields and then inserts the
''' row and locks the inputs, and Cancel clears and locks everything. The two plate-number boxes
''' look vehicles up in tb_cl and open frmLookCl when several match; the chosen plate comes back
''' through the shared PWTSH variable, which the handlers clear after use.
''' </summary>
Public Class frmIcRecm_Opertion
    Dim strPzh As String = ""   '定义全局变量
    ''' <summary>
    ''' Holds the concluded-deal plate, kept apart from strPzh so the two lookups do not overwrite
    ''' each other.
    ''' </summary>
    Dim strPzhs As String = ""  '定义全局变量 
    Dim strDjh As String = ""
    ''' <summary>
    ''' The fdatasource value of the last selected business type; a value of "系统" makes the deal
    ''' amount read-only.
    ''' </summary>
    Dim strMyDataFrom As String = ""
    Dim strMyDjh As String = ""
    Dim strEditFlag As String = ""
    Dim strSqdh As String = ""
    ''' <summary>
    ''' Not assigned in the shown code, so it stays empty and the deal-amount rule in
    ''' CmbYwType_SelectedIndexChanged applies on every change.
    ''' </summary>
    Dim strClshbz As String = ""
    ''' <summary>
    ''' Set to "F" in Load; cmdnew_Click enables Save only when it holds this value.
    ''' </summary>
    Dim strMyFlag As String = ""
    Dim strSql As String = ""
    ''' <summary>
    ''' Used by Load; the lookup handlers declare their own local ds, which hides this one.
    ''' </summary>
    Dim ds, dstmp As DataSet

    ''' <summary>
    ''' Doubles each single quote so the text stays inside a '...' SQL literal, e.g. O'Neil becomes
    ''' O''Neil.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        Return value.Replace("'", "''")
    End Function

    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' When Enter is pressed, focus moves to the next control: forward, nested controls
        ' included, not limited to tab stops, and without wrapping past the last control.
        If e.KeyChar = Chr(13) Then
            ' Enter in the remark box is left alone, so focus stays there.
            If Me.ActiveControl Is txtRemark Then
                Exit Sub
            End If
            Me.SelectNextControl(Me.ActiveControl, True, False, True, False)
        End If
    End Sub
    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        ' Clears the value that the lookup dialogs hand back, so a stale plate does not remain
        ' after the form closes.
        PWTSH = ""
        Me.Close()
    End Sub

    Private Sub frmIcRecm_Opertion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' This user name disables the whole form and returns before the type list is loaded, so
        ' nothing on the form can be used.
        If gPara.gstrUserName.Trim = "超级用户" Then
            MsgBox("超级用户不能开展会员业务,请用其他用户登录!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "系统提示")
            Me.Enabled = False
            Exit Sub
        End If
        Dim i As Integer
        Dim str As String = ""
        ' Builds a string of every user name, each preceded by "|", e.g. users A and B give
        ' "|A|B".
        ds = GetDataset("select fname from " & gPara.gstrSvwName.Trim & ".dbo.tb_user with(nolock)")
        For i = 0 To ds.Tables(0).Rows.Count - 1
            str = str & "|" & ds.Tables(0).Rows(i)("fname").ToString.Trim
        Next
        ' Only business types for the current company code are listed.
        strSql = " select fopername from tb_card_operation with(nolock)  where fcmpno='" & gPara.gstrSSTCODE.Trim & "'"
        ' CHARINDEX looks for the whole name between "|" delimiters, so a name inside another
        ' name does not match. Types come back in fno order.
        strSql = strSql & " and charindex('|" & SqlText(gPara.gstrUserName.Trim) & "|','|'+case when fsuitablePerson='' then '" & SqlText(str) & "' else fsuitablePerson end+'|' )>0 order by fno" & vbCrLf
        subAddCmb(strSql, CmbYwType, False)

        ' Back in the idle state only New starts an entry; strMyFlag then lets cmdnew_Click enable
        ' Save.
        cmdnew.Enabled = True
        strMyFlag = "F"

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Returns the form to idle: every input is cleared and locked except txtOperationId, which
        ' is left editable, and New is the only action enabled.
        strEditFlag = ""
        cmdnew.Enabled = True
        cmdSave.Enabled = False
        cmdCancel.Enabled = False
        txtOperationId.Text = ""
        CmbYwType.Text = Nothing
        CmbYwType.Enabled = False
        txtRegister.Text = ""
        txtRegister.ReadOnly = True
        DtpRegisteDate.Enabled = False
        txtRecmPzh.Text = ""
        txtRecmPzh.ReadOnly = True
        txtRecmPerson.Text = ""
        txtRecmPerson.ReadOnly = True
        TxtJsrdh.Text = ""
        TxtJsrdh.ReadOnly = True
        TxtContract.Text = ""
        TxtContract.ReadOnly = True
        txtRecmCustomName.Text = ""
        txtRecmCustomName.ReadOnly = True
        txtConcId.Text = ""
        txtConcId.ReadOnly = True
        dtpConcDate.Enabled = False
        txtConcPersion.Text = ""
        txtConcPersion.ReadOnly = True
        txtSalesMan.Text = ""
        txtSalesMan.ReadOnly = True
        txtConcPzh.Text = ""
        txtConcPzh.ReadOnly = True
        txtConcCustomName.Text = ""
        txtConcCustomName.ReadOnly = True
        txtRemark.Text = ""
        txtRemark.ReadOnly = True
        txtConcVin.Text = ""
        txtConcVin.ReadOnly = True
        TxtDealMoney.Text = ""
        TxtDealMoney.ReadOnly = True
        txtOperationId.ReadOnly = False
        BtnCommit.Enabled = False
        txtOperationId.Focus()
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim str As String = ""
        Dim strsql() As String
        '**************增加于20081031 ****************
        If txtOperationId.Text.Trim = "" Then
            MsgBox("业务编号为空!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "系统提示")
            txtOperationId.Focus()
            Exit Sub
        End If
        If CmbYwType.Text.Trim = "" Then
            MsgBox("业务类型为空!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "系统提示")
            CmbYwType.Focus()
            Exit Sub
        End If
        If txtRecmPerson.Text.Trim = "" Then
            MsgBox("介绍人为空不能为空!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "系统提示")
            txtRecmPerson.Focus()
            Exit Sub
        End If
        If txtConcId.Text.Trim = "" Then
            MsgBox("业务单据号不能为空!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "系统提示")
            txtConcId.Focus()
            Exit Sub
        End If
        If TxtDealMoney.Text.Trim = "" Then
            MsgBox("请填写成交金额!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "系统提示")
            TxtDealMoney.Focus()
            ' The amount box is unlocked here because a business type sourced from "系统" makes it
            ' read-only, and the user could not fill it in otherwise.
            TxtDealMoney.ReadOnly = False
            Exit Sub
        End If
        ' A purchase contract number is required only for the new-car-sales type, the same type
        ' for which CmbYwType_SelectedIndexChanged shows the box.
        If CmbYwType.Text.Trim = "新车销售" AndAlso TxtContract.Text.Trim = "" Then
            MsgBox("请输入介绍人购车合同号", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "系统提示")
            TxtContract.Focus()
            Exit Sub
        End If
        ' The second button (No) is the default, so pressing Enter at the prompt cancels the save.
        If MsgBox("确认进行业务介绍登记吗？", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "系统提示") = MsgBoxResult.No Then
            Exit Sub
        End If
        '*************************************************
        str = "insert into Tb_card_Recm_Operation(fOperationId,fOperationType,fRegister,fRegisteDate," & vbCrLf
        str = str & "fRecmPzh,fRecmPerson,fRecmCustomName,fConcId,fConcDate,fConcPerson,fSalesMan,fConcPzh,fConcVin," & vbCrLf
        str = str & "fConcCustomName,fbzsm,fcmpno,Fdealmoney,flxdh,fcontract) values ('" & SqlText(txtOperationId.Text.Trim) & "'," & vbCrLf
        ' Each step joins the string built so far with three more quoted values; the vbCrLf breaks
        ' only lay out the SQL text.
        strsql = {str, "'", SqlText(CmbYwType.Text.Trim), "','", SqlText(txtRegister.Text.Trim), "','", DtpRegisteDate.Text.Trim, "'," & vbCrLf}
        str = String.Concat(strsql)
        strsql = {str, "'", SqlText(txtRecmPzh.Text.Trim), "','", SqlText(txtRecmPerson.Text.Trim), "','", SqlText(txtRecmCustomName.Text.Trim), "'," & vbCrLf}
        str = String.Concat(strsql)
        strsql = {str, "'", SqlText(txtConcId.Text.Trim), "','", dtpConcDate.Text.Trim, "','", SqlText(txtConcPersion.Text.Trim), "'," & vbCrLf}
        str = String.Concat(strsql)
        strsql = {str, "'", SqlText(txtSalesMan.Text.Trim), "','", SqlText(txtConcPzh.Text.Trim), "','", SqlText(txtConcVin.Text.Trim), "'," & vbCrLf}
        str = String.Concat(strsql)
        strsql = {str, "'", SqlText(txtConcCustomName.Text.Trim), "','", SqlText(txtRemark.Text.Trim), "','", gPara.gstrSSTCODE.Trim, "'," & vbCrLf}
        str = String.Concat(strsql)
        ' Val reads the leading number, e.g. "12.5" gives 12.5 and "1.2.3" gives 1.2; invariant
        ' culture writes "." as the decimal point, and the value is left unquoted as a number.
        strsql = {str, "", Val(TxtDealMoney.Text).ToString(System.Globalization.CultureInfo.InvariantCulture), ",'", SqlText(TxtJsrdh.Text.Trim), "','", SqlText(TxtContract.Text.Trim), "')" & vbCrLf}
        str = String.Concat(strsql)
        ' On failure the inputs stay unlocked and Save stays enabled, so the user can correct the
        ' data and try again.
        If Not ExecuteSQLCommand(str) Then
            MsgBox("业务介绍登记失败!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "系统提示")
            Exit Sub
        End If
        MsgBox("业务介绍登记成功!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "系统提示")
        CmbYwType.Enabled = False
        txtRegister.ReadOnly = True
        DtpRegisteDate.Enabled = False
        txtRecmPzh.ReadOnly = True
        txtRecmPerson.ReadOnly = True
        txtRecmCustomName.ReadOnly = True
        txtConcId.ReadOnly = True
        dtpConcDate.Enabled = False
        txtConcPersion.ReadOnly = True
        TxtContract.ReadOnly = True
        txtSalesMan.ReadOnly = True
        txtConcPzh.ReadOnly = True
        txtConcCustomName.ReadOnly = True
        txtRemark.ReadOnly = True
        cmdSave.Enabled = False
        TxtDealMoney.ReadOnly = True
        txtConcVin.ReadOnly = True
        ' After a successful insert New stays disabled, so Cancel is the way back to the idle
        ' state; this call also locks TxtJsrdh and txtOperationId, which the lines above leave
        ' unlocked.
        setControlUnEnabled()
    End Sub

    Private Sub cmdnew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdnew.Click
        ' Starts an entry: both dates come from GetDateTime, the current user is the registrant,
        ' and the id comes from GetMaxDjh.
        strEditFlag = "NEW"
        dtpConcDate.Value = GetDateTime()
        DtpRegisteDate.Value = GetDateTime()
        txtRegister.Text = gPara.gstrUserName.Trim
        txtOperationId.Text = GetMaxDjh("业务介绍").Trim()
        setControlEnabled()
        cmdnew.Enabled = False
        cmdSave.Enabled = False
        BtnOK.Enabled = True
        BtnCommit.Enabled = False
        cmdCancel.Enabled = True
        ' This must follow setControlEnabled, which unlocks txtOperationId, so that the generated
        ' id cannot be edited.
        txtOperationId.ReadOnly = True
        If strMyFlag = "F" Then
            cmdSave.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Clears every input without changing whether it is locked or enabled.
    ''' </summary>
    Private Sub setValue()
        txtOperationId.Text = ""
        CmbYwType.Text = Nothing
        txtRegister.Text = ""
        txtRecmPzh.Text = ""
        txtRecmPerson.Text = ""
        TxtJsrdh.Text = ""
        TxtContract.Text = ""
        txtRecmCustomName.Text = ""
        txtConcId.Text = ""
        txtConcPersion.Text = ""
        txtSalesMan.Text = ""
        txtConcPzh.Text = ""
        txtConcCustomName.Text = ""
        txtRemark.Text = ""
        txtConcVin.Text = ""
        TxtDealMoney.Text = ""
    End Sub

    ''' <summary>
    ''' Keep this list and setControlUnEnabled in step; a new input control also needs clearing in
    ''' cmdCancel_Click and setValue.
    ''' </summary>
    Private Sub setControlEnabled()
        CmbYwType.Enabled = True
        txtRegister.ReadOnly = False
        DtpRegisteDate.Enabled = True
        txtRecmPzh.ReadOnly = False
        txtRecmPerson.ReadOnly = False
        TxtJsrdh.ReadOnly = False
        TxtContract.ReadOnly = False
        txtRecmCustomName.ReadOnly = False
        txtConcId.ReadOnly = False
        dtpConcDate.Enabled = True
        txtConcPersion.ReadOnly = False
        txtSalesMan.ReadOnly = False
        txtConcPzh.ReadOnly = False
        txtConcCustomName.ReadOnly = False
        txtRemark.ReadOnly = False
        txtConcVin.ReadOnly = False
        TxtDealMoney.ReadOnly = False
        txtOperationId.ReadOnly = False
    End Sub

    Private Sub setControlUnEnabled()
        CmbYwType.Enabled = False
        txtRegister.ReadOnly = True
        DtpRegisteDate.Enabled = False
        txtRecmPzh.ReadOnly = True
        txtRecmPerson.ReadOnly = True
        TxtJsrdh.ReadOnly = True
        TxtContract.ReadOnly = True
        txtRecmCustomName.ReadOnly = True
        txtConcId.ReadOnly = True
        dtpConcDate.Enabled = False
        txtConcPersion.ReadOnly = True
        txtSalesMan.ReadOnly = True
        txtConcPzh.ReadOnly = True
        txtConcCustomName.ReadOnly = True
        txtRemark.ReadOnly = True
        txtConcVin.ReadOnly = True
        TxtDealMoney.ReadOnly = True
        txtOperationId.ReadOnly = True
    End Sub

    Private Sub txtRecmPzh_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRecmPzh.KeyDown
        ' On every key press the text is trimmed and normalised, and the current text is kept in
        ' strPzh as the start value for the lookup dialog.
        txtRecmPzh.Text = QuanJiaoConvert(txtRecmPzh.Text.Trim)
        Me.strPzh = Me.txtRecmPzh.Text.Trim
        Try
            ' KeyValue 113 is F2; the dialog opens only while the box is editable.
            If e.KeyValue = 113 And Not txtRecmPzh.ReadOnly Then
                Dim obj As New frmLookCl(Me.strPzh, "", "F", "")
                obj.ShowDialog()
                obj.Dispose()
                ' The dialog returns its choice through PWTSH; running the Validated handler next
                ' fills the related fields from that plate.
                strPzh = PWTSH
                Me.txtRecmPzh.Text = strPzh
                txtRecmPzh_Validated(Nothing, Nothing)
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub txtRecmPzh_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRecmPzh.Validated
        Dim ds As DataSet
        Dim strSql As String = ""
        ' The text is normalised before the read-only check, so even a locked box has its text
        ' rewritten.
        txtRecmPzh.Text = QuanJiaoConvert(txtRecmPzh.Text.Trim)
        If txtRecmPzh.ReadOnly Then Exit Sub

        If Me.txtRecmPzh.Text.Trim <> "" Then
            '1、去除用户输入的全角字符；
            Me.txtRecmPzh.Text = QuanJiaoConvert(txtRecmPzh.Text.Trim)
            '2、以用户输入的内容，通过模糊查询（like）牌照号，有三种结果：
            '① 反馈一条结果时，将该条结果赋值到各个控件中；
            '② 反馈多条结果时，弹出“已储备车辆查询”窗体；
            strSql = "select fpzh,fdph,fkhmc,flxr,flxdh " & vbCrLf
            ' LIKE with % on both sides matches anywhere in the plate, e.g. "A12" matches both
            ' "XA123" and "A1299".
            strSql = strSql & "from " & gPara.gstrSvwName.Trim & ".dbo.tb_cl with(nolock) where fpzh like '%" & SqlText(Me.txtRecmPzh.Text.Trim) & "%'"
            ds = GetDataset(strSql)
            ' A single match fills the referrer's name, customer name and phone number, and leaves
            ' the name boxes editable for correction.
            If ds.Tables(0).Rows.Count = 1 Then
                txtRecmPzh.Text = ds.Tables(0).Rows(0)("fpzh").ToString.Trim
                txtRecmPerson.Text = ds.Tables(0).Rows(0)("flxr").ToString.Trim
                txtRecmCustomName.Text = ds.Tables(0).Rows(0)("fkhmc").ToString.Trim
                TxtJsrdh.Text = ds.Tables(0).Rows(0)("flxdh").ToString.Trim
                txtRecmPerson.ReadOnly = False
                txtRecmCustomName.ReadOnly = False
            ElseIf ds.Tables(0).Rows.Count > 1 Then
                Dim obj As New frmLookCl(Me.txtRecmPzh.Text.Trim, "", "F", "")
                obj.ShowDialog()
                obj.Dispose()
                strPzh = PWTSH
                Me.txtRecmPzh.Text = strPzh
                ' Re-validates with the chosen plate; a plate that is itself part of other plates
                ' opens the dialog again, and an empty choice clears the box, so no query is run.
                txtRecmPzh_Validated(Nothing, Nothing)
            Else
                ' With no match the name fields are unlocked for manual entry; PWTSH is not
                ' cleared on this path.
                txtRecmPerson.ReadOnly = False
                txtRecmCustomName.ReadOnly = False
                Exit Sub
            End If
        End If
        ' Cleared after use so that a later lookup does not pick up this plate.
        PWTSH = ""
    End Sub

    Private Sub txtConcPzh_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtConcPzh.KeyDown
        txtConcPzh.Text = QuanJiaoConvert(txtConcPzh.Text.Trim)
        Me.strPzhs = Me.txtConcPzh.Text.Trim
        Try
            ' F2 (KeyValue 113) opens the vehicle lookup for the deal plate; the result returns
            ' through PWTSH, the same way as for the referrer plate.
            If e.KeyValue = 113 And Not txtConcPzh.ReadOnly Then
                Dim obj As New frmLookCl(Me.strPzhs, "", "F", "")
                obj.ShowDialog()
                obj.Dispose()
                strPzhs = PWTSH
                Me.txtConcPzh.Text = strPzhs
                txtConcPzh_Validated(Nothing, Nothing)
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub txtConcId_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtConcId.KeyDown

    End Sub

    Private Sub txtConcPzh_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtConcPzh.Validated
        Dim ds As DataSet
        Dim strSql As String = ""
        ' Unlike the referrer lookup, a read-only box returns here before its text is normalised.
        If txtConcPzh.ReadOnly Then Exit Sub
        txtConcPzh.Text = QuanJiaoConvert(txtConcPzh.Text.Trim)
        If Me.txtConcPzh.Text.Trim <> "" Then
            '1、去除用户输入的全角字符；
            txtConcPzh.Text = QuanJiaoConvert(txtConcPzh.Text.Trim)
            '2、以用户输入的内容，通过模糊查询（like）牌照号，有三种结果：
            '① 反馈一条结果时，将该条结果赋值到各个控件中；
            '② 反馈多条结果时，弹出“已储备车辆查询”窗体；
            strSql = "select fpzh,fdph,fkhmc,flxr " & vbCrLf
            strSql = strSql & "from " & gPara.gstrSvwName.Trim & ".dbo.tb_cl with(nolock) where fpzh like '%" & SqlText(Me.txtConcPzh.Text.Trim) & "%'"
            ds = GetDataset(strSql)
            ' A single match fills the VIN and customer name and locks them, so they keep the
            ' values stored for that vehicle.
            If ds.Tables(0).Rows.Count = 1 Then
                txtConcPzh.Text = ds.Tables(0).Rows(0)("fpzh").ToString.Trim
                txtConcVin.Text = ds.Tables(0).Rows(0)("fdph").ToString.Trim
                txtConcCustomName.Text = ds.Tables(0).Rows(0)("fkhmc").ToString.Trim
                txtConcVin.ReadOnly = True
                txtConcCustomName.ReadOnly = True
            ElseIf ds.Tables(0).Rows.Count > 1 Then
                Dim obj As New frmLookCl(Me.txtConcPzh.Text.Trim, "", "F", "")
                obj.ShowDialog()
                obj.Dispose()
                strPzhs = PWTSH
                Me.txtConcPzh.Text = strPzhs
                txtConcPzh_Validated(Nothing, Nothing)
            Else
                ' With no match the VIN and customer name are unlocked so they can be typed in by
                ' hand.
                txtConcVin.ReadOnly = False
                txtConcCustomName.ReadOnly = False
                Exit Sub
            End If
        End If
        PWTSH = ""
    End Sub

    ''' <summary>
    ''' This and the following Validated handlers trim and normalise their box, so cmdSave_Click
    ''' reads values that are already converted.
    ''' </summary>
    Private Sub txtRegister_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRegister.Validated
        txtRegister.Text = QuanJiaoConvert(txtRegister.Text.Trim)
    End Sub

    Private Sub txtRecmPerson_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRecmPerson.Validated
        txtRecmPerson.Text = QuanJiaoConvert(txtRecmPerson.Text.Trim)
    End Sub

    Private Sub txtRecmCustomName_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRecmCustomName.Validated
        txtRecmCustomName.Text = QuanJiaoConvert(txtRecmCustomName.Text.Trim)
    End Sub

    Private Sub txtConcId_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtConcId.Validated
        txtConcId.Text = QuanJiaoConvert(txtConcId.Text.Trim)
    End Sub

    Private Sub txtConcPersion_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtConcPersion.Validated
        txtConcPersion.Text = QuanJiaoConvert(txtConcPersion.Text.Trim)
    End Sub

    Private Sub txtSalesMan_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSalesMan.Validated
        txtSalesMan.Text = QuanJiaoConvert(txtSalesMan.Text.Trim)
    End Sub

    Private Sub txtConcVin_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtConcVin.Validated
        txtConcVin.Text = QuanJiaoConvert(txtConcVin.Text.Trim)
    End Sub

    Private Sub txtConcCustomName_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtConcCustomName.Validated
        txtConcCustomName.Text = QuanJiaoConvert(txtConcCustomName.Text.Trim)
    End Sub

    Private Sub txtRemark_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRemark.Validated
        txtRemark.Text = QuanJiaoConvert(txtRemark.Text.Trim)
    End Sub

    Private Sub TxtDealMoney_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtDealMoney.KeyPress
        ' Only digits, "." and backspace (Chr 8) get through; more than one "." can still be
        ' typed, and Val stops reading at the second one.
        If Not (Char.IsNumber(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = Chr(8)) Then
            e.Handled = True
            Exit Sub
        End If
    End Sub

    Private Sub CmbYwType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbYwType.SelectedIndexChanged
        Dim strSql As String = ""
        Dim ds As DataSet
        ' The contract box and its label are shown and editable only for new-car sales; the
        ' visibility is set even when the text is empty.
        If CmbYwType.Text.Trim = "新车销售" Then
            TxtContract.ReadOnly = False
            TxtContract.Visible = True
            Label21.Visible = True
        Else
            TxtContract.ReadOnly = True
            TxtContract.Visible = False
            Label21.Visible = False
        End If
        If CmbYwType.Text = "" Then Exit Sub
        ' The type is looked up by name within the current company; only the first row's
        ' fdatasource is used.
        strSql = "select * from tb_card_operation with(nolock) where fopername='" & SqlText(CmbYwType.Text.Trim) & "' and fcmpno='" & gPara.gstrSSTCODE.Trim & "' "
        ds = GetDataset(strSql)
        ' If no row matches, strMyDataFrom keeps the value from the previous type.
        If ds.Tables(0).Rows.Count > 0 Then
            strMyDataFrom = ds.Tables(0).Rows(0)("fdatasource").ToString.Trim
        End If
        If strClshbz = "" Then
            ' Types whose data source is "系统" make the deal amount read-only; any other type lets
            ' the user type it.
            If strMyDataFrom = "系统" Then
                TxtDealMoney.ReadOnly = True
            Else
                TxtDealMoney.ReadOnly = False
            End If
        End If
   
    End Sub

    Private Sub txtConcId_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtConcId.Validating
        Dim str As String = ""
        If txtConcId.Text.Trim = "" Then
            Exit Sub
        End If
        
    End Sub

    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click

    End Sub

    Private Sub txtOperationId_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOperationId.KeyDown
        ' The id is normalised on each key press and kept in strMyDjh.
        txtOperationId.Text = QuanJiaoConvert(txtOperationId.Text.Trim)
        strMyDjh = txtOperationId.Text.Trim
    End Sub

    Private Sub txtOperationId_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtOperationId.Validating

    End Sub

    Private Sub BtnCommit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCommit.Click

    End Sub

    Private Sub txtOperationId_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOperationId.LostFocus

    End Sub

    Private Sub TxtJsrdh_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TxtJsrdh.Validating
        ' The contact phone is normalised before it is saved to flxdh.
        TxtJsrdh.Text = QuanJiaoConvert(TxtJsrdh.Text.Trim)
    End Sub

    Private Sub TxtDealMoney_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TxtDealMoney.Validating
        ' The amount is normalised on leaving the box, before cmdSave_Click parses it with Val.
        TxtDealMoney.Text = QuanJiaoConvert(TxtDealMoney.Text.Trim)
    End Sub
End Class
