' A dialog that adds or edits one tb_cl vehicle row together with the tb_kh row of its customer.
' The constructor stores the plate and the strFlag value, and the Load handler fills the combo
' boxes. When strFlag is empty, Load prepares a new record with a generated customer number;
' otherwise it reads the tb_cl row whose fid equals strFlag into the controls. Validating handlers
' rewrite each field as focus leaves it, and txtPZHM_Validating rejects a plate already in tb_cl
' when adding. cmdDone_Click checks the required fields, builds one batch of statements for tb_cl
' and tb_kh (plus tb_card_member when editing), runs it and closes the form only on success.
Imports DBUtility

Public Class FrmInsureNewKH_Jl

    Private strDdhm As String
    ''' <summary>
    ''' Empty means add mode; otherwise it holds the tb_cl fid of the row being edited. It selects
    ''' the branch taken in Load, cmdDone_Click and txtPZHM_Validating.
    ''' </summary>
    Private strFlag As String

    ''' <summary>
    ''' Optional arguments are trimmed, so a flag of only spaces behaves as add mode. The plate is
    ''' shown read-only here; Load makes it editable again in add mode and overwrites it from the
    ''' database in edit mode.
    ''' </summary>
    Public Sub New(ByVal pzh As String, Optional ByVal ddhm As String = "", Optional ByVal flag As String = "")

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        txtPZHM.ReadOnly = True
        txtPZHM.Text = pzh.Trim
        strDdhm = ddhm.Trim
        strFlag = flag.Trim

    End Sub

    ''' <summary>
    ''' Doubles single quotes so a value can sit inside a quoted SQL literal, e.g. ab'c becomes
    ''' ab''c; the text-box and combo values concatenated into the statements below pass through it.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        Return value.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Selects the stored tb_kh category of the customer number in txtKhh, if that customer exists.
    ''' </summary>
    Private Sub subLoadKhlb()
        Dim obj As Object = GetScalar("select flb from " & gPara.gstrSvwName.Trim & ".dbo.tb_kh with(nolock) where fkhh='" & SqlText(txtKhh.Text.Trim) & "'")
        Dim lb As Integer
        ' GetScalar may return Nothing when no customer matches. flb is 1-based while the combo
        ' index is 0-based, so flb 2 selects index 1; a non-numeric value or one outside
        ' 1..Items.Count leaves the current selection unchanged.
        If obj IsNot Nothing AndAlso Integer.TryParse(obj.ToString.Trim, lb) AndAlso lb >= 1 AndAlso lb <= cmbKhlb.Items.Count Then
            cmbKhlb.SelectedIndex = lb - 1
        End If
    End Sub

    ''' <summary>
    ''' Enter (character 13) moves focus forward to the next control, nested ones included and tab
    ''' stops not required, without wrapping. MyBase.OnKeyPress is not called, so the form's
    ''' KeyPress event is not raised.
    ''' </summary>
    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = Chr(13) Then
            Me.SelectNextControl(Me.ActiveControl, True, False, True, False)
        End If
    End Sub

    Private Sub FrmInsureNewKH_Jl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Fills cmb_clxz from tb_card_para rows of the current station with type 车辆性质 in forder
        ' order, and cmbCllx from tb_cllx.
        Dim ls_sql As String = "select fparaname from tb_card_para with(nolock) " & _
                          "where fcmpno='" & gPara.gstrSSTCODE.Trim & "' and fparatype='车辆性质' order by forder "
        subAddCmb(ls_sql, cmb_clxz, False)
        Dim sql_cllx As String = "select fcllx from " & gPara.gstrSvwName.Trim & ".dbo.tb_cllx with(nolock) "
        subAddCmb(sql_cllx, cmbCllx, False)
        ' Defaults the category to its first entry; subLoadKhlb may replace it with the stored
        ' flb.
        cmbKhlb.SelectedIndex = 0
        If strFlag = "" Then
            txtPZHM.ReadOnly = False
            ' A Pstr_Icream value of "T" picks F_CreatMaxDjh and any other value picks GetMaxDjh
            ' to produce the next 客户号.
            If Pstr_Icream.Trim = "T" Then
                txtKhh.Text = F_CreatMaxDjh("客户号").Trim
            Else
                txtKhh.Text = GetMaxDjh("客户号").Trim
            End If
            ' Runs after the number is set, so an existing tb_kh row with that number supplies the
            ' category.
            subLoadKhlb()
        Else
            Dim sql As String = ""
            Dim ds As DataSet
            ' Edit mode reads the tb_cl row by fid, and the lines below read Rows(0) directly, so
            ' they expect the fid to match a row.
            sql = "select * from " & gPara.gstrSvwName.Trim & ".dbo.tb_cl with(nolock) " & _
                       "where fid='" & SqlText(strFlag) & "'" & vbCrLf
            ds = GetDataset(sql)
            cmbCllx.Text = ds.Tables(0).Rows(0).Item("fcllx").ToString.Trim
            txtKhh.Text = ds.Tables(0).Rows(0).Item("fkhh").ToString.Trim
            ' Called right after txtKhh receives the stored customer number, so the category
            ' matches that customer.
            subLoadKhlb()
            txtKHMC.Text = ds.Tables(0).Rows(0).Item("fkhmc").ToString.Trim
            TxtFDJH.Text = ds.Tables(0).Rows(0).Item("ffdjh").ToString.Trim
            cmb_clxz.Text = ds.Tables(0).Rows(0).Item("fclxz").ToString.Trim
            cmbClyt.Text = ds.Tables(0).Rows(0).Item("fclyt").ToString.Trim
            txtLXR.Text = ds.Tables(0).Rows(0).Item("flxr").ToString.Trim
            txtLXDH.Text = ds.Tables(0).Rows(0).Item("flxdh").ToString.Trim
            txtSJHM.Text = ds.Tables(0).Rows(0).Item("fmobile").ToString.Trim
            TxtSFZH.Text = ds.Tables(0).Rows(0).Item("fsfzh").ToString.Trim
            ' Calling the handler directly fills txtPydm from the loaded customer name; it ignores
            ' both arguments, so Nothing is accepted.
            txtKHMC_Validating(Nothing, Nothing)
            txtLxdz.Text = ds.Tables(0).Rows(0).Item("flxdz").ToString.Trim
            txtVIN.Text = ds.Tables(0).Rows(0).Item("fdph").ToString.Trim
            ' flzrq is parsed by Convert.ToDateTime under the current culture; an empty or
            ' unparseable value throws.
            dtpGcrq.Value = Convert.ToDateTime(ds.Tables(0).Rows(0).Item("flzrq").ToString.Trim)
            ' Only the stored text "1" checks the box; any other value, including empty, leaves it
            ' unchecked.
            chkbzxs.Checked = IIf(ds.Tables(0).Rows(0).Item("fbzxsbz").ToString.Trim = "1", True, False)
            chkSb.Checked = IIf(ds.Tables(0).Rows(0).Item("fsbbz").ToString.Trim = "1", True, False)
            ' The plate stays locked in edit mode, and the tb_card_member update in cmdDone_Click
            ' matches rows by this plate.
            txtPZHM.ReadOnly = True
            txtPZHM.Text = ds.Tables(0).Rows(0).Item("fpzh").ToString.Trim
        End If


    End Sub

    ''' <summary>
    ''' Each Validating handler that calls QuanJiaoConvert rewrites its box as focus leaves, so
    ''' cmdDone_Click and the SQL see the converted value.
    ''' </summary>
    Private Sub txtVIN_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtVIN.Validating
        txtVIN.Text = QuanJiaoConvert(txtVIN.Text.Trim)
    End Sub

    Private Sub TxtFDJH_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TxtFDJH.Validating
        TxtFDJH.Text = QuanJiaoConvert(TxtFDJH.Text.Trim)
    End Sub

    Private Sub cmdDone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDone.Click
        Dim ll_bzxsbd As Integer = 0
        Dim ll_vsb As Integer = 0
        Dim ls_sql As String
        ' For the four listed station codes only the plate, 车辆性质, customer number and name are
        ' required. Other stations also require 底盘号 and a purchase date. The first failing check
        ' shows a message, focuses its control and stops.
        If gPara.gstrSSTCODE.Trim = "74301080" Or gPara.gstrSSTCODE.Trim = "74301510" Or gPara.gstrSSTCODE.Trim = "74301021" Or _
           gPara.gstrSSTCODE.Trim = "ZD01027" Then
            If txtPZHM.Text.Trim = "" Then
                MsgBox("牌照号不能为空!", MsgBoxStyle.Exclamation, "系统提示")
                txtPZHM.Focus()
                Exit Sub
            End If
            If cmb_clxz.Text.Trim.Length = 0 Then
                MsgBox("车辆性质不能为空!", MsgBoxStyle.Exclamation, "系统提示")
                cmb_clxz.Focus()
                Exit Sub
            End If
            If txtKhh.Text.Trim.Length = 0 Then
                MsgBox("客户号不能为空!", MsgBoxStyle.Exclamation, "系统提示")
                txtKhh.Focus()
                Exit Sub
            End If
            If txtKHMC.Text.Trim.Length = 0 Then
                MsgBox("客户名称不能为空!", MsgBoxStyle.Exclamation, "系统提示")
                txtKHMC.Focus()
                Exit Sub
            End If

        Else
            If txtPZHM.Text.Trim = "" Then
                MsgBox("牌照号不能为空!", MsgBoxStyle.Exclamation, "系统提示")
                txtPZHM.Focus()
                Exit Sub
            End If
            If txtVIN.Text.Trim.Length = 0 Then
                MsgBox("底盘号不能为空!", MsgBoxStyle.Exclamation, "系统提示")
                txtVIN.Focus()
                Exit Sub
            End If
            If cmb_clxz.Text.Trim.Length = 0 Then
                MsgBox("车辆性质不能为空!", MsgBoxStyle.Exclamation, "系统提示")
                cmb_clxz.Focus()
                Exit Sub
            End If
            ' The check compares the picker's displayed text, so it matches only when the picker's
            ' format renders exactly 1900-01-01.
            If dtpGcrq.Text = "1900-01-01" Then
                MsgBox("购车日期不能为空!", MsgBoxStyle.Exclamation, "系统提示")
                dtpGcrq.Focus()
                Exit Sub
            End If
            If txtKhh.Text.Trim.Length = 0 Then
                MsgBox("客户号不能为空!", MsgBoxStyle.Exclamation, "系统提示")
                txtKhh.Focus()
                Exit Sub
            End If
            If txtKHMC.Text.Trim.Length = 0 Then
                MsgBox("客户名称不能为空!", MsgBoxStyle.Exclamation, "系统提示")
                txtKHMC.Focus()
                Exit Sub
            End If

        End If

        ' Checkbox states become the 0/1 integers written to fbzxsbz and fsbbz.
        If chkbzxs.Checked = True Then
            ll_bzxsbd = 1
        Else
            ll_bzxsbd = 0
        End If

        If chkSb.Checked = True Then
            ll_vsb = 1
        Else
            ll_vsb = 0
        End If

        ' The edit branch updates the tb_cl row by fid and sets fgls to 0.00. It copies the VIN
        ' and vehicle type to tb_card_member rows with the same plate. All statements are joined
        ' with line breaks and sent in one ExecuteSQLCommand call.
        If strFlag <> "" Then
            ' flzrq takes the picker's displayed text as it stands, so its format decides how SQL
            ' Server reads the date.
            ls_sql = "update " & gPara.gstrSvwName.Trim & ".dbo.tb_cl set fdph='" & SqlText(txtVIN.Text.Trim) & "',ffdjh='" & SqlText(TxtFDJH.Text.Trim) & "',fkhh='" & SqlText(txtKhh.Text.Trim) & "'," & vbCrLf & _
                     "fkhmc='" & SqlText(txtKHMC.Text.Trim) & "',fclxz='" & SqlText(cmb_clxz.Text.Trim) & "',fclyt='" & SqlText(cmbClyt.Text.Trim) & "',fcllx='" & SqlText(cmbCllx.Text.Trim) & "'," & vbCrLf & _
                     "flxr='" & SqlText(txtLXR.Text.Trim) & "',flxdh='" & SqlText(txtLXDH.Text.Trim) & "',fmobile='" & SqlText(txtSJHM.Text.Trim) & "',flxdz='" & SqlText(txtLxdz.Text.Trim) & "',fsfzh='" & SqlText(TxtSFZH.Text.Trim) & "'," & vbCrLf & _
                     "flzrq='" & dtpGcrq.Text.Trim & "',fgls=0.00,fbzxsbz=" & ll_bzxsbd.ToString.Trim & ",fsbbz=" & ll_vsb.ToString.Trim & vbCrLf
            ls_sql += " where fid='" & SqlText(strFlag) & "'" & vbCrLf
            ls_sql += "update tb_card_member set fdph='" & SqlText(txtVIN.Text.Trim) & "',fcllx='" & SqlText(cmbCllx.Text.Trim) & "' where fpzh='" & SqlText(txtPZHM.Text.Trim) & "' " & vbCrLf
            ' The customer row is inserted when no tb_kh row has this fkhh and updated otherwise.
            ' flb stores SelectedIndex+1, so the second category entry is saved as '2', matching
            ' subLoadKhlb's mapping. The count query runs before the batch is sent, not inside it.
            If CInt(GetScalar("select count(*) from " & gPara.gstrSvwName.Trim & ".dbo.tb_kh with(nolock) where fkhh='" & SqlText(txtKhh.Text.Trim) & "'").ToString.Trim) = 0 Then
                ls_sql += "insert into " & gPara.gstrSvwName.Trim & ".dbo.tb_kh(fkhh,fkhmc,flb,fdh,fdz,flxr,fpydm)values('" & _
                     SqlText(txtKhh.Text.Trim) & "','" & SqlText(txtKHMC.Text.Trim) & "','" & (cmbKhlb.SelectedIndex + 1).ToString.Trim & "','" & _
                     SqlText(txtLXDH.Text.Trim) & "','" & SqlText(txtLxdz.Text.Trim) & "','" & SqlText(txtLXR.Text.Trim) & "','" & SqlText(txtPydm.Text.Trim) & "')"
            Else
                ls_sql += "update " & gPara.gstrSvwName.Trim & ".dbo.tb_kh set fkhmc='" & SqlText(txtKHMC.Text.Trim) & "',flb='" & (cmbKhlb.SelectedIndex + 1).ToString.Trim & "'," & _
                     "fdh='" & SqlText(txtLXDH.Text.Trim) & "',fdz='" & SqlText(txtLxdz.Text.Trim) & "',flxr='" & SqlText(txtLXR.Text.Trim) & "'," & _
                     "fpydm='" & SqlText(txtPydm.Text.Trim) & "' where fkhh='" & SqlText(txtKhh.Text.Trim) & "'"
            End If

            ' On failure the form stays open with its values so the user can retry; only success
            ' reaches Me.Close.
            If ExecuteSQLCommand(ls_sql) = False Then
                MsgBox("编辑客户车辆失败!", MsgBoxStyle.Exclamation, "系统提示")
                Exit Sub
            End If
        Else
            ' The add branch inserts a new tb_cl row that includes the plate, followed by the same
            ' tb_kh insert-or-update as editing; tb_card_member is not touched here.
            ls_sql = "insert into " & gPara.gstrSvwName.Trim & ".dbo.tb_cl(fpzh,fdph,ffdjh,fkhh,fkhmc,fclxz,fclyt,fcllx,flxr,flxdh,fmobile,flxdz,fsfzh,flzrq,fgls,fbzxsbz,fsbbz)values('" & _
                    SqlText(txtPZHM.Text.Trim) & "','" & SqlText(txtVIN.Text.Trim) & "','" & SqlText(TxtFDJH.Text.Trim) & "','" & SqlText(txtKhh.Text.Trim) & "','" & _
                    SqlText(txtKHMC.Text.Trim) & "','" & SqlText(cmb_clxz.Text.Trim) & "','" & SqlText(cmbClyt.Text.Trim) & "','" & SqlText(cmbCllx.Text.Trim) & "','" & _
                    SqlText(txtLXR.Text.Trim) & "','" & SqlText(txtLXDH.Text.Trim) & "','" & SqlText(txtSJHM.Text.Trim) & "','" & SqlText(txtLxdz.Text.Trim) & "','" & _
                    SqlText(TxtSFZH.Text.Trim) & "','" & dtpGcrq.Text.Trim & "',0.00," & ll_bzxsbd.ToString.Trim & "," & ll_vsb.ToString.Trim & ")"
            ' The line break separates the tb_cl insert from the tb_kh statement that follows in
            ' the batch.
            ls_sql += vbCrLf
            If CInt(GetScalar("select count(*) from " & gPara.gstrSvwName.Trim & ".dbo.tb_kh with(nolock) where fkhh='" & SqlText(txtKhh.Text.Trim) & "'").ToString.Trim) = 0 Then
                ls_sql += "insert into " & gPara.gstrSvwName.Trim & ".dbo.tb_kh(fkhh,fkhmc,flb,fdh,fdz,flxr,fpydm)values('" & _
                     SqlText(txtKhh.Text.Trim) & "','" & SqlText(txtKHMC.Text.Trim) & "','" & (cmbKhlb.SelectedIndex + 1).ToString.Trim & "','" & _
                     SqlText(txtLXDH.Text.Trim) & "','" & SqlText(txtLxdz.Text.Trim) & "','" & SqlText(txtLXR.Text.Trim) & "','" & SqlText(txtPydm.Text.Trim) & "')"
            Else
                ls_sql += "update " & gPara.gstrSvwName.Trim & ".dbo.tb_kh set fkhmc='" & SqlText(txtKHMC.Text.Trim) & "',flb='" & (cmbKhlb.SelectedIndex + 1).ToString.Trim & "'," & _
                     "fdh='" & SqlText(txtLXDH.Text.Trim) & "',fdz='" & SqlText(txtLxdz.Text.Trim) & "',flxr='" & SqlText(txtLXR.Text.Trim) & "'," & _
                     "fpydm='" & SqlText(txtPydm.Text.Trim) & "' where fkhh='" & SqlText(txtKhh.Text.Trim) & "'"
            End If

            If ExecuteSQLCommand(ls_sql) = False Then
                MsgBox("新增客户车辆失败!", MsgBoxStyle.Exclamation, "系统提示")
                Exit Sub
            End If
        End If
        Me.Close()
    End Sub

    Private Sub TxtSFZH_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TxtSFZH.Validating
        TxtSFZH.Text = QuanJiaoConvert(TxtSFZH.Text).ToString.Trim
        Dim strTmp As String = TxtSFZH.Text.Trim
        If strTmp.Length = 0 Then
            Exit Sub
        End If
        ' Accepts an empty value or one of 15 or 18 characters; any other length shows a message
        ' and selects the text again. e.Cancel is left unset.
        If strTmp.Length = 15 Or strTmp.Length = 18 Then
            Exit Sub
        Else
            MsgBox("身份证号填写不正确!", MsgBoxStyle.Exclamation, "系统提示")
            TxtSFZH.Focus()
            TxtSFZH.SelectAll()
        End If
    End Sub

    Private Sub txtLXDH_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtLXDH.Validating
        txtLXDH.Text = QuanJiaoConvert(txtLXDH.Text.Trim)
    End Sub

    Private Sub txtSJHM_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtSJHM.Validating
        ' Unlike the other handlers, the text is not trimmed before conversion.
        ' IsValidMobilePhoneNumber alone decides whether the message appears, and e.Cancel stays
        ' unset.
        txtSJHM.Text = QuanJiaoConvert(txtSJHM.Text)
        If Not IsValidMobilePhoneNumber(txtSJHM.Text) Then
            MsgBox("手机号码格式不对!", MsgBoxStyle.Exclamation, "系统提示")
            txtSJHM.Focus()
        End If
    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub

    Private Sub txtKHMC_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtKHMC.Validating
        If txtKHMC.Text.Trim = "" Then
            txtPydm.Text = ""
        End If
        ' Rebuilds txtPydm from the customer name whenever the name box is left, and when Load
        ' calls this handler directly.
        txtPydm.Text = fun_getPY(txtKHMC.Text.Trim)
    End Sub

    Private Sub txtPZHM_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtPZHM.Validating
        txtPZHM.Text = QuanJiaoConvert(txtPZHM.Text.Trim)
        ' An empty plate, or one equal to PStr_qspzhqz, is set to PStr_qspzhqz and skips the
        ' duplicate check.
        If txtPZHM.Text.Trim = "" Or txtPZHM.Text = PStr_qspzhqz Then
            txtPZHM.Text = PStr_qspzhqz
            Exit Sub
        End If

        ' Edit mode skips the duplicate lookup because the plate is read-only and already belongs
        ' to the edited row.
        If strFlag <> "" Then
            Exit Sub
        End If

        Dim sql As String = "select * from  " & gPara.gstrSvwName.Trim & ".dbo.tb_cl with(nolock) where fpzh='" & SqlText(txtPZHM.Text.Trim) & "' "
        Dim ds As DataSet
        ds = GetDataset(sql)
        ' In add mode a plate already in tb_cl is reported with that row's fdph and fkhmc, and the
        ' box is reset to PStr_qspzhqz.
        If ds.Tables(0).Rows.Count > 0 Then
            MsgBox("车辆已经对应车辆 【" & ds.Tables(0).Rows(0).Item("fdph").ToString.Trim & "】【" & ds.Tables(0).Rows(0).Item("fkhmc").ToString.Trim & "】", MsgBoxStyle.Exclamation, "系统提示")
            txtPZHM.Focus()
            txtPZHM.Text = PStr_qspzhqz
        Else
            Exit Sub
        End If

    End Sub

End Class
