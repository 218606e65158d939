' Renames a vehicle plate number across the database through a small form. The old and new plate
' boxes start with PStr_qspzhqz on load and again after a successful change, and each box is
' passed through QuanJiaoConvert when it loses focus. BtnOk_Click checks that the old plate exists
' in tb_cl and the new one does not, asks for confirmation, then rewrites fpzh in eleven tables
' between subBeginTransaction and subEndTransaction. On success the change is logged through
' WriteSysLog; either way the outcome is shown in Txtsm.
Imports System.Data.SqlClient
Imports DBUtility
Imports System.Data.OleDb
Public Class frmPzhChange
    Inherits FormBasePage

    ''' <summary>
    ''' Enter moves focus forward to the next control. Because tabStopOnly is False, controls
    ''' without a tab stop are included; nested controls inside containers are included too, and
    ''' focus does not wrap past the last control.
    ''' </summary>
    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = ChrW(Keys.Enter) Then
            Me.SelectNextControl(Me.ActiveControl, True, False, True, False)
        End If

    End Sub

    Private Sub frmPzhChange_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The fixed super-user account is refused by disabling the whole form, so none of its
        ' controls can be used, rather than by closing it.
        If gPara.gstrUserName.Trim() = "超级用户" Then
            MsgBox("超级用户不能开展会员业务,请用其他用户登录!", MsgBoxStyle.Information, "系统提示")
            Me.Enabled = False

        Else
            TxtOldPzh.Text = PStr_qspzhqz
            TxtNewPzh.Text = PStr_qspzhqz

        End If
    End Sub

    ''' <summary>
    ''' Validating runs when focus leaves the box, so the plate is already trimmed and converted
    ''' when BtnOk_Click reads it. e.Cancel is never set, so focus always moves on.
    ''' </summary>
    Private Sub TxtOldPzh_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TxtOldPzh.Validating
        TxtOldPzh.Text = QuanJiaoConvert(TxtOldPzh.Text.Trim)
    End Sub

    Private Sub TxtNewPzh_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TxtNewPzh.Validating
        TxtNewPzh.Text = QuanJiaoConvert(TxtNewPzh.Text.Trim)
    End Sub

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a '...' literal in the concatenated
    ''' SQL. For example, A'1 becomes A''1.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        Return value.Replace("'", "''")
    End Function

    Private Sub BtnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOk.Click
        Dim sttsm As String
        Dim stroldPZH As String
        Dim strnewPZH As String
        Dim DbfDataSet As DataSet
        Dim strSQL As String
        stroldPZH = TxtOldPzh.Text.Trim
        strnewPZH = TxtNewPzh.Text.Trim
        ' Both plates are required before any database call is made. Focus goes back to the empty
        ' box.
        If stroldPZH.Trim = "" Then
            MsgBox("原牌照号不可为空，请输入!", MsgBoxStyle.Exclamation, "系统提示")
            TxtOldPzh.Focus()
            Exit Sub
        End If
        If strnewPZH.Trim = "" Then
            MsgBox("新牌照号不可为空，请输入!", MsgBoxStyle.Exclamation, "系统提示")
            TxtNewPzh.Focus()

            Exit Sub
        End If

        ' The old plate must exist in tb_cl in the gstrSvwName database. The nolock hint reads
        ' without waiting on row locks.
        strSQL = "select fpzh " & vbCrLf
        strSQL = strSQL & "from " & gPara.gstrSvwName.Trim & ".dbo.tb_cl a with(nolock) " & vbCrLf
        strSQL = strSQL & "WHERE a.fpzh=" & "'" & SqlText(stroldPZH.Trim) & "' "
        DbfDataSet = GetDataset(strSQL)
        If DbfDataSet.Tables(0).Rows.Count = 0 Then
            MsgBox("系统不存在原牌照号的车辆，请检查!", MsgBoxStyle.Exclamation, "系统提示")
            TxtOldPzh.Focus()
            Exit Sub
        End If

        ' The new plate must not already be in tb_cl. Otherwise, after the update two vehicles'
        ' rows would carry the same plate.
        strSQL = "select fpzh " & vbCrLf
        strSQL = strSQL & "from " & gPara.gstrSvwName.Trim & ".dbo.tb_cl with(nolock) " & vbCrLf
        strSQL = strSQL & "WHERE fpzh=" & "'" & SqlText(strnewPZH.Trim) & "' "
        DbfDataSet = GetDataset(strSQL)
        If DbfDataSet.Tables(0).Rows.Count > 0 Then
            MsgBox("系统存在该牌照号车辆的车辆信息，不更新此牌照!", MsgBoxStyle.Exclamation, "系统提示")
            TxtNewPzh.Focus()

            Exit Sub
        End If
        '----------------------------------------------------------------------------
        If MsgBox("确定进行牌照号更换?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "系统提示") = MsgBoxResult.No Then
            Exit Sub
        End If
        Try
            ' Every update below runs inside the transaction opened here. The success message, the
            ' log entry and the box reset happen only after subEndTransaction returns.
            subBeginTransaction()
            ' The first three tables are qualified with the gstrSvwName database. The later ones
            ' carry no prefix and resolve in the connection's own database.
            strSQL = "update " + gPara.gstrSvwName.Trim + ".dbo.tb_cl set fpzh='" & SqlText(strnewPZH) & "' where fpzh='" & SqlText(stroldPZH.Trim) & "' "
            subExcuteSQL(strSQL)
            strSQL = "update " + gPara.gstrSvwName.Trim + ".dbo.tb_jswts set fpzh='" & SqlText(strnewPZH) & "' where fpzh='" & SqlText(stroldPZH.Trim) & "' "
            subExcuteSQL(strSQL)
            strSQL = "update " + gPara.gstrSvwName.Trim + ".dbo.tb_jszxx set fpzh='" & SqlText(strnewPZH) & "' where fpzh='" & SqlText(stroldPZH.Trim) & "' "
            subExcuteSQL(strSQL)
            strSQL = "update tb_card_member_SB set fpzh='" & SqlText(strnewPZH) & "' where fpzh='" & SqlText(stroldPZH.Trim) & "' "
            subExcuteSQL(strSQL)

            strSQL = "update tb_card_member_info set fpzh='" & SqlText(strnewPZH) & "' where fpzh='" & SqlText(stroldPZH.Trim) & "' "
            subExcuteSQL(strSQL)
            strSQL = "update tb_sendMessage set fpzh='" & SqlText(strnewPZH) & "' where fpzh='" & SqlText(stroldPZH.Trim) & "' "
            subExcuteSQL(strSQL)
            strSQL = "update Tb_card_gift set fpzh='" & SqlText(strnewPZH) & "' where fpzh='" & SqlText(stroldPZH.Trim) & "' "
            subExcuteSQL(strSQL)
            strSQL = "update Tb_card_member set fpzh='" & SqlText(strnewPZH) & "' where fpzh='" & SqlText(stroldPZH.Trim) & "' "
            subExcuteSQL(strSQL)
            strSQL = "update tb_card_exchange set fpzh='" & SqlText(strnewPZH) & "' where fpzh='" & SqlText(stroldPZH.Trim) & "' "
            subExcuteSQL(strSQL)
            strSQL = "update tb_card_exchangedetail set fpzh='" & SqlText(strnewPZH) & "' where fpzh='" & SqlText(stroldPZH.Trim) & "' "
            subExcuteSQL(strSQL)
            strSQL = "update tb_card_discountMx set fpzh='" & SqlText(strnewPZH) & "' where fpzh='" & SqlText(stroldPZH.Trim) & "' "
            subExcuteSQL(strSQL)
            subEndTransaction()
            MsgBox("会员牌照号更改成功!", MsgBoxStyle.Information, "系统提示")
            WriteSysLog("牌照号更改", "[" + stroldPZH + "] 已成功更改为:[" + strnewPZH + "]!", "牌照号更改")
            TxtOldPzh.Text = PStr_qspzhqz
            TxtNewPzh.Text = PStr_qspzhqz
            sttsm = "[" + stroldPZH + "] 已成功更改为:[" + ":" + strnewPZH + "]!"
            Txtsm.Text = sttsm
        Catch ex As Exception
            MsgBox("会员牌照号更改失败!", MsgBoxStyle.Exclamation, "系统提示")
            sttsm = "[" + stroldPZH + "] 更改为:[" + ":" + strnewPZH + "] 有误!"
            Txtsm.Text = sttsm
        End Try
    End Sub

    ''' <summary>
    ''' Closes the form without touching the database.
    ''' </summary>
    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub
End Class
