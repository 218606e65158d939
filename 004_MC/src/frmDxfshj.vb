' Loads and saves the on/off settings for each SMS sending step, stored as rows of tb_ywcs in the
' database named by gPara.gstrSvwName and keyed by the fcsmc column. init runs one query per key
' and copies each stored fcsvalue into a checkbox, a mode combo and, for most keys, two numeric
' boxes. Save reads the same controls back, rebuilds each fcsvalue string and issues one UPDATE
' per key, all between subBeginTransaction and subEndTransaction. The load event and the cancel
' button call init, and the confirm button calls Save inside a Try that reports the result. The
' CheckedChanged handlers only switch which controls are enabled; they never read or write the
' database.
Imports System.Data
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic
Imports DBUtility
''' <summary>
''' Eleven keys are handled. Three store only a T/F flag. The other eight store a composite
''' "flag:mode:B:E" string, and each of those eight has its own enable handler below.
''' </summary>
Public Class frmDxfshj

    ''' <summary>
    ''' Fills every control from the stored settings before the user sees the form, so the first
    ''' Save writes back unchanged values for anything the user does not touch.
    ''' </summary>
    Private Sub frmDxffhj_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        init()
    End Sub

    ''' <summary>
    ''' Any exception thrown while Save builds or runs its statements lands in the Catch, which
    ''' shows only the failure message. The success message appears only after all eleven updates
    ''' have returned.
    ''' </summary>
    Private Sub cmdDone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDone.Click
        Try
            Save()
            MsgBox("短信发送环节设置成功！", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "系统提示")
        Catch ex As Exception
            MsgBox("短信发送环节设置失败！", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "系统提示")
        End Try
    End Sub

    ''' <summary>
    ''' Re-reads the stored values through init, which overwrites unsaved edits in the controls.
    ''' Nothing is written.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        init()
    End Sub
    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Runs eleven UPDATE statements in a fixed order between the begin and end transaction calls.
    ''' Each statement matches rows by fcsmc, so a key with no existing row is not created and its
    ''' control values are not stored.
    ''' </summary>
    Public Sub Save()
        Dim strSql As String = ""
        subBeginTransaction()
        Dim fcsvalue As String = ""
        ' For the three simple keys only the checkbox is stored, as a single "T" or "F". Their
        ' combos, which init sets, are not read here.
        If Me.cbZhtx.Checked = True Then
            fcsvalue = "T"
        Else
            fcsvalue = "F"
        End If
        strSql = "update " + gPara.gstrSvwName.Trim + ".dbo.tb_ywcs set fcsvalue='" + fcsvalue + "' where fcsmc='综合提醒'" + vbCrLf
        subExcuteSQL(strSql)

        fcsvalue = ""
        If Me.cbHyxrh.Checked = True Then
            fcsvalue = "T"
        Else
            fcsvalue = "F"
        End If
        strSql = "update " + gPara.gstrSvwName.Trim + ".dbo.tb_ywcs set fcsvalue='" + fcsvalue + "' where fcsmc='会员新入会'" + vbCrLf
        subExcuteSQL(strSql)

        fcsvalue = ""
        If Me.cbHyjs.Checked = True Then
            fcsvalue = "T"
        Else
            fcsvalue = "F"
        End If
        strSql = "update " + gPara.gstrSvwName.Trim + ".dbo.tb_ywcs set fcsvalue='" + fcsvalue + "' where fcsmc='会员结算'" + vbCrLf
        subExcuteSQL(strSql)

        fcsvalue = ""
        If Me.cbJfdq.Checked = True Then
            fcsvalue = "T"
        Else
            fcsvalue = "F"
        End If
        ' Mode codes come from an exact match on the trimmed combo text: "手动" (manual) gives 1 and
        ' "自动" (automatic) gives 2. Anything else, including "手动+自动" or an empty text, gives 3.
        If Me.cboJfdq.Text.Trim = "手动" Then
            fcsvalue = fcsvalue + ":1"
        ElseIf Me.cboJfdq.Text.Trim = "自动" Then
            fcsvalue = fcsvalue + ":2"
        Else
            fcsvalue = fcsvalue + ":3"
        End If
        ' Both numbers are appended even when their boxes are disabled, so the last values entered
        ' survive a switch to manual mode. Example: checked, "自动", 3 and 7 give "T:2:3:7".
        ' Unchecked, "手动+自动", 0 and 0 give "F:3:0:0".
        fcsvalue = fcsvalue + ":" + Me.nudJfdqB.Value.ToString.Trim
        fcsvalue = fcsvalue + ":" + Me.nudJfdqE.Value.ToString.Trim
        strSql = "update " + gPara.gstrSvwName.Trim + ".dbo.tb_ywcs set fcsvalue='" + fcsvalue + "' where fcsmc='积分到期'" + vbCrLf
        subExcuteSQL(strSql)

        fcsvalue = ""
        If Me.cbGsqdq.Checked = True Then
            fcsvalue = "T"
        Else
            fcsvalue = "F"
        End If
        ' Same flag, mode and two-number layout as the points key above, built from this key's own
        ' controls.
        If Me.cboGsqdq.Text.Trim = "手动" Then
            fcsvalue = fcsvalue + ":1"
        ElseIf Me.cboGsqdq.Text.Trim = "自动" Then
            fcsvalue = fcsvalue + ":2"
        Else
            fcsvalue = fcsvalue + ":3"
        End If
        fcsvalue = fcsvalue + ":" + Me.nudGsqdqB.Value.ToString.Trim
        fcsvalue = fcsvalue + ":" + Me.nudGsqdqE.Value.ToString.Trim
        strSql = "update " + gPara.gstrSvwName.Trim + ".dbo.tb_ywcs set fcsvalue='" + fcsvalue + "' where fcsmc='工时券到期'" + vbCrLf
        subExcuteSQL(strSql)

        fcsvalue = ""
        If Me.cbDjqdq.Checked = True Then
            fcsvalue = "T"
        Else
            fcsvalue = "F"
        End If
        If Me.cboDjqdq.Text.Trim = "手动" Then
            fcsvalue = fcsvalue + ":1"
        ElseIf Me.cboDjqdq.Text.Trim = "自动" Then
            fcsvalue = fcsvalue + ":2"
        Else
            fcsvalue = fcsvalue + ":3"
        End If
        fcsvalue = fcsvalue + ":" + Me.nudDjqdqB.Value.ToString.Trim
        fcsvalue = fcsvalue + ":" + Me.nudDjqdqE.Value.ToString.Trim
        strSql = "update " + gPara.gstrSvwName.Trim + ".dbo.tb_ywcs set fcsvalue='" + fcsvalue + "' where fcsmc='代金券到期'" + vbCrLf
        subExcuteSQL(strSql)

        fcsvalue = ""
        If Me.cbSrzf.Checked = True Then
            fcsvalue = "T"
        Else
            fcsvalue = "F"
        End If
        If Me.cboSrzf.Text.Trim = "手动" Then
            fcsvalue = fcsvalue + ":1"
        ElseIf Me.cboSrzf.Text.Trim = "自动" Then
            fcsvalue = fcsvalue + ":2"
        Else
            fcsvalue = fcsvalue + ":3"
        End If
        fcsvalue = fcsvalue + ":" + Me.nudSrzfB.Value.ToString.Trim
        fcsvalue = fcsvalue + ":" + Me.nudSrzfE.Value.ToString.Trim
        strSql = "update " + gPara.gstrSvwName.Trim + ".dbo.tb_ywcs set fcsvalue='" + fcsvalue + "' where fcsmc='生日祝福'" + vbCrLf
        subExcuteSQL(strSql)

        fcsvalue = ""
        If Me.cbDbns.Checked = True Then
            fcsvalue = "T"
        Else
            fcsvalue = "F"
        End If
        ' Every composite key must keep the same four-part order, because init reads the parts
        ' back by position.
        If Me.cboDbns.Text.Trim = "手动" Then
            fcsvalue = fcsvalue + ":1"
        ElseIf Me.cboDbns.Text.Trim = "自动" Then
            fcsvalue = fcsvalue + ":2"
        Else
            fcsvalue = fcsvalue + ":3"
        End If
        fcsvalue = fcsvalue + ":" + Me.nudDbnsB.Value.ToString.Trim
        fcsvalue = fcsvalue + ":" + Me.nudDbnsE.Value.ToString.Trim
        strSql = "update " + gPara.gstrSvwName.Trim + ".dbo.tb_ywcs set fcsvalue='" + fcsvalue + "' where fcsmc='代办年审'" + vbCrLf
        subExcuteSQL(strSql)


        fcsvalue = ""
        If Me.cbHysj.Checked = True Then
            fcsvalue = "T"
        Else
            fcsvalue = "F"
        End If
        If Me.cboHysj.Text.Trim = "手动" Then
            fcsvalue = fcsvalue + ":1"
        ElseIf Me.cboHysj.Text.Trim = "自动" Then
            fcsvalue = fcsvalue + ":2"
        Else
            fcsvalue = fcsvalue + ":3"
        End If
        fcsvalue = fcsvalue + ":" + Me.nudHysjB.Value.ToString.Trim
        fcsvalue = fcsvalue + ":" + Me.nudHysjE.Value.ToString.Trim
        strSql = "update " + gPara.gstrSvwName.Trim + ".dbo.tb_ywcs set fcsvalue='" + fcsvalue + "' where fcsmc='会员升级'" + vbCrLf
        subExcuteSQL(strSql)

        fcsvalue = ""
        If Me.cbBxdq.Checked = True Then
            fcsvalue = "T"
        Else
            fcsvalue = "F"
        End If
        If Me.cboBxdq.Text.Trim = "手动" Then
            fcsvalue = fcsvalue + ":1"
        ElseIf Me.cboBxdq.Text.Trim = "自动" Then
            fcsvalue = fcsvalue + ":2"
        Else
            fcsvalue = fcsvalue + ":3"
        End If
        fcsvalue = fcsvalue + ":" + Me.nudBxdqB.Value.ToString.Trim
        fcsvalue = fcsvalue + ":" + Me.nudBxdqE.Value.ToString.Trim
        strSql = "update " + gPara.gstrSvwName.Trim + ".dbo.tb_ywcs set fcsvalue='" + fcsvalue + "' where fcsmc='保险到期'" + vbCrLf
        subExcuteSQL(strSql)

        fcsvalue = ""
        If Me.cbZbdq.Checked = True Then
            fcsvalue = "T"
        Else
            fcsvalue = "F"
        End If
        If Me.cboZbdq.Text.Trim = "手动" Then
            fcsvalue = fcsvalue + ":1"
        ElseIf Me.cboZbdq.Text.Trim = "自动" Then
            fcsvalue = fcsvalue + ":2"
        Else
            fcsvalue = fcsvalue + ":3"
        End If
        fcsvalue = fcsvalue + ":" + Me.nudZbdqB.Value.ToString.Trim
        fcsvalue = fcsvalue + ":" + Me.nudZbdqE.Value.ToString.Trim
        strSql = "update " + gPara.gstrSvwName.Trim + ".dbo.tb_ywcs set fcsvalue='" + fcsvalue + "' where fcsmc='质保到期'" + vbCrLf
        subExcuteSQL(strSql)

        ' Reached only when every preceding update has returned without throwing.
        subEndTransaction()


    End Sub
    ''' <summary>
    ''' Reads each key with a separate nolock query. When a key has no row, its controls keep
    ''' whatever they already showed: designer defaults on first load, or the user's edits when
    ''' called from Cancel.
    ''' </summary>
    Public Sub init()
        Dim fcsvalue As String = ""
        Dim ds As DataSet
        Dim strSql As String = "select * from " + gPara.gstrSvwName.Trim + ".dbo.tb_ywcs with(nolock) where fcsmc='综合提醒'"
        ds = GetDataset(strSql)
        ' Only the first row is read, so if several rows share an fcsmc value, the rest are
        ' ignored.
        If ds.Tables(0).Rows.Count > 0 Then
            fcsvalue = ds.Tables(0).Rows(0).Item("fcsvalue").ToString.Trim
            ' Only a trimmed value of exactly "T" checks the box. "F", an empty string or any
            ' other text unchecks it.
            If fcsvalue = "T" Then
                Me.cbZhtx.Checked = True
            Else
                Me.cbZhtx.Checked = False
            End If
            ' For the simple keys the combo is always set to manual, whatever is stored, since the
            ' stored value holds no mode.
            Me.cboZhtx.Text = "手动"
        End If
        strSql = "select * from " + gPara.gstrSvwName.Trim + ".dbo.tb_ywcs with(nolock) where fcsmc='会员新入会'"
        ds = GetDataset(strSql)
        If ds.Tables(0).Rows.Count > 0 Then
            fcsvalue = ds.Tables(0).Rows(0).Item("fcsvalue").ToString.Trim
            If fcsvalue = "T" Then
                Me.cbHyxrh.Checked = True
            Else
                Me.cbHyxrh.Checked = False
            End If
            Me.cboHyxrh.Text = "手动"
        End If
        strSql = "select * from " + gPara.gstrSvwName.Trim + ".dbo.tb_ywcs with(nolock) where fcsmc='会员结算'"
        ds = GetDataset(strSql)
        If ds.Tables(0).Rows.Count > 0 Then
            fcsvalue = ds.Tables(0).Rows(0).Item("fcsvalue").ToString.Trim
            If fcsvalue = "T" Then
                Me.cbHyjs.Checked = True
            Else
                Me.cbHyjs.Checked = False
            End If
            Me.cboHyjs.Text = "手动"
        End If
        strSql = "select * from " + gPara.gstrSvwName.Trim + ".dbo.tb_ywcs with(nolock) where fcsmc='积分到期'"
        ds = GetDataset(strSql)
        If ds.Tables(0).Rows.Count > 0 Then
            fcsvalue = ds.Tables(0).Rows(0).Item("fcsvalue").ToString.Trim
            ' The value is expected to split on ':' into at least four parts: flag, mode code, B
            ' and E. Example: "T:3:5:10" gives a checked box, "手动+自动", 5 and 10.
            Dim str() As String = fcsvalue.Split(":"c)
            If str(0).Trim = "T" Then
                Me.cbJfdq.Checked = True
            Else
                Me.cbJfdq.Checked = False
            End If
            ' Mode codes 1, 2 and 3 mirror the mapping in Save. Any other code leaves the combo
            ' text unchanged.
            If str(1).Trim = "1" Then
                Me.cboJfdq.Text = "手动"
            ElseIf str(1).Trim = "2" Then
                Me.cboJfdq.Text = "自动"
            ElseIf str(1).Trim = "3" Then
                Me.cboJfdq.Text = "手动+自动"
            End If
            ' CDec needs numeric text. NumericUpDown.Value throws ArgumentOutOfRangeException for
            ' a number outside the control's Minimum and Maximum, so the stored numbers must fit
            ' the designer ranges.
            Me.nudJfdqB.Value = CDec(str(2))
            Me.nudJfdqE.Value = CDec(str(3))

        End If
        ' Decoded exactly like the points key, by position.
        strSql = "select * from " + gPara.gstrSvwName.Trim + ".dbo.tb_ywcs with(nolock) where fcsmc='工时券到期'"
        ds = GetDataset(strSql)
        If ds.Tables(0).Rows.Count > 0 Then
            fcsvalue = ds.Tables(0).Rows(0).Item("fcsvalue").ToString.Trim
            Dim str() As String = fcsvalue.Split(":"c)
            If str(0).Trim = "T" Then
                Me.cbGsqdq.Checked = True
            Else
                Me.cbGsqdq.Checked = False
            End If
            If str(1).Trim = "1" Then
                Me.cboGsqdq.Text = "手动"
            ElseIf str(1).Trim = "2" Then
                Me.cboGsqdq.Text = "自动"
            ElseIf str(1).Trim = "3" Then
                Me.cboGsqdq.Text = "手动+自动"
            End If
            Me.nudGsqdqB.Value = CDec(str(2))
            Me.nudGsqdqE.Value = CDec(str(3))

        End If
        strSql = "select * from " + gPara.gstrSvwName.Trim + ".dbo.tb_ywcs with(nolock) where fcsmc='代金券到期'"
        ds = GetDataset(strSql)
        If ds.Tables(0).Rows.Count > 0 Then
            fcsvalue = ds.Tables(0).Rows(0).Item("fcsvalue").ToString.Trim
            Dim str() As String = fcsvalue.Split(":"c)
            If str(0).Trim = "T" Then
                Me.cbDjqdq.Checked = True
            Else
                Me.cbDjqdq.Checked = False
            End If
            If str(1).Trim = "1" Then
                Me.cboDjqdq.Text = "手动"
            ElseIf str(1).Trim = "2" Then
                Me.cboDjqdq.Text = "自动"
            ElseIf str(1).Trim = "3" Then
                Me.cboDjqdq.Text = "手动+自动"
            End If
            Me.nudDjqdqB.Value = CDec(str(2))
            Me.nudDjqdqE.Value = CDec(str(3))

        End If
        strSql = "select * from " + gPara.gstrSvwName.Trim + ".dbo.tb_ywcs with(nolock) where fcsmc='生日祝福'"
        ds = GetDataset(strSql)
        If ds.Tables(0).Rows.Count > 0 Then
            fcsvalue = ds.Tables(0).Rows(0).Item("fcsvalue").ToString.Trim
            Dim str() As String = fcsvalue.Split(":"c)
            If str(0).Trim = "T" Then
                Me.cbSrzf.Checked = True
            Else
                Me.cbSrzf.Checked = False
            End If
            If str(1).Trim = "1" Then
                Me.cboSrzf.Text = "手动"
            ElseIf str(1).Trim = "2" Then
                Me.cboSrzf.Text = "自动"
            ElseIf str(1).Trim = "3" Then
                Me.cboSrzf.Text = "手动+自动"
            End If
            Me.nudSrzfB.Value = CDec(str(2))
            Me.nudSrzfE.Value = CDec(str(3))

        End If
        ' Same positional decode. The numbers are assigned even when the box is unchecked, so they
        ' appear again once it is checked.
        strSql = "select * from " + gPara.gstrSvwName.Trim + ".dbo.tb_ywcs with(nolock) where fcsmc='代办年审'"
        ds = GetDataset(strSql)
        If ds.Tables(0).Rows.Count > 0 Then
            fcsvalue = ds.Tables(0).Rows(0).Item("fcsvalue").ToString.Trim
            Dim str() As String = fcsvalue.Split(":"c)
            If str(0).Trim = "T" Then
                Me.cbDbns.Checked = True
            Else
                Me.cbDbns.Checked = False
            End If
            If str(1).Trim = "1" Then
                Me.cboDbns.Text = "手动"
            ElseIf str(1).Trim = "2" Then
                Me.cboDbns.Text = "自动"
            ElseIf str(1).Trim = "3" Then
                Me.cboDbns.Text = "手动+自动"
            End If
            Me.nudDbnsB.Value = CDec(str(2))
            Me.nudDbnsE.Value = CDec(str(3))
        End If
        strSql = "select * from " + gPara.gstrSvwName.Trim + ".dbo.tb_ywcs with(nolock) where fcsmc='会员升级'"
        ds = GetDataset(strSql)
        If ds.Tables(0).Rows.Count > 0 Then
            fcsvalue = ds.Tables(0).Rows(0).Item("fcsvalue").ToString.Trim
            Dim str() As String = fcsvalue.Split(":"c)
            If str(0).Trim = "T" Then
                Me.cbHysj.Checked = True
            Else
                Me.cbHysj.Checked = False
            End If
            If str(1).Trim = "1" Then
                Me.cboHysj.Text = "手动"
            ElseIf str(1).Trim = "2" Then
                Me.cboHysj.Text = "自动"
            ElseIf str(1).Trim = "3" Then
                Me.cboHysj.Text = "手动+自动"
            End If
            Me.nudHysjB.Value = CDec(str(2))
            Me.nudHysjE.Value = CDec(str(3))
        End If
        strSql = "select * from " + gPara.gstrSvwName.Trim + ".dbo.tb_ywcs with(nolock) where fcsmc='保险到期'"
        ds = GetDataset(strSql)
        If ds.Tables(0).Rows.Count > 0 Then
            fcsvalue = ds.Tables(0).Rows(0).Item("fcsvalue").ToString.Trim
            Dim str() As String = fcsvalue.Split(":"c)
            If str(0).Trim = "T" Then
                Me.cbBxdq.Checked = True
            Else
                Me.cbBxdq.Checked = False
            End If
            If str(1).Trim = "1" Then
                Me.cboBxdq.Text = "手动"
            ElseIf str(1).Trim = "2" Then
                Me.cboBxdq.Text = "自动"
            ElseIf str(1).Trim = "3" Then
                Me.cboBxdq.Text = "手动+自动"
            End If
            Me.nudBxdqB.Value = CDec(str(2))
            Me.nudBxdqE.Value = CDec(str(3))
        End If
        ' Last key read. Its layout matches what Save writes for the same key.
        strSql = "select * from " + gPara.gstrSvwName.Trim + ".dbo.tb_ywcs with(nolock) where fcsmc='质保到期'"
        ds = GetDataset(strSql)
        If ds.Tables(0).Rows.Count > 0 Then
            fcsvalue = ds.Tables(0).Rows(0).Item("fcsvalue").ToString.Trim
            Dim str() As String = fcsvalue.Split(":"c)
            If str(0).Trim = "T" Then
                Me.cbZbdq.Checked = True
            Else
                Me.cbZbdq.Checked = False
            End If
            If str(1).Trim = "1" Then
                Me.cboZbdq.Text = "手动"
            ElseIf str(1).Trim = "2" Then
                Me.cboZbdq.Text = "自动"
            ElseIf str(1).Trim = "3" Then
                Me.cboZbdq.Text = "手动+自动"
            End If
            Me.nudZbdqB.Value = CDec(str(2))
            Me.nudZbdqE.Value = CDec(str(3))
        End If

    End Sub
    ''' <summary>
    ''' Wired to both the checkbox and the combo, so changing either one re-evaluates the enabled
    ''' state. The number boxes are enabled only when the row is checked and the combo text contains
    ''' "自动", which matches both "自动" and "手动+自动" but not "手动". Unchecking disables all three
    ''' controls but keeps their values, and Save still stores them.
    ''' </summary>
    Private Sub cbJfdq_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbJfdq.CheckedChanged, cboJfdq.SelectedIndexChanged
        If Me.cbJfdq.Checked = True Then
            Me.cboJfdq.Enabled = True
            If Me.cboJfdq.Text.Trim.Contains("自动") Then
                Me.nudJfdqB.Enabled = True
                Me.nudJfdqE.Enabled = True
            Else
                Me.nudJfdqB.Enabled = False
                Me.nudJfdqE.Enabled = False
            End If

        Else
            Me.cboJfdq.Enabled = False
            Me.nudJfdqB.Enabled = False
            Me.nudJfdqE.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Same enable rule as the points handler, applied to this key's checkbox, combo and two number
    ''' boxes.
    ''' </summary>
    Private Sub cbGsqdq_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbGsqdq.CheckedChanged, cboGsqdq.SelectedIndexChanged
        If Me.cbGsqdq.Checked = True Then
            Me.cboGsqdq.Enabled = True
            If Me.cboGsqdq.Text.Trim.Contains("自动") Then
                Me.nudGsqdqB.Enabled = True
                Me.nudGsqdqE.Enabled = True
            Else
                Me.nudGsqdqB.Enabled = False
                Me.nudGsqdqE.Enabled = False
            End If

        Else
            Me.cboGsqdq.Enabled = False
            Me.nudGsqdqB.Enabled = False
            Me.nudGsqdqE.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Same enable rule, for this key's controls.
    ''' </summary>
    Private Sub cbDjqdq_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbDjqdq.CheckedChanged, cboDjqdq.SelectedIndexChanged
        If Me.cbDjqdq.Checked = True Then
            Me.cboDjqdq.Enabled = True
            If Me.cboDjqdq.Text.Trim.Contains("自动") Then
                Me.nudDjqdqB.Enabled = True
                Me.nudDjqdqE.Enabled = True
            Else
                Me.nudDjqdqB.Enabled = False
                Me.nudDjqdqE.Enabled = False
            End If

        Else
            Me.cboDjqdq.Enabled = False
            Me.nudDjqdqB.Enabled = False
            Me.nudDjqdqE.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Same enable rule. With "手动" selected, the two numbers stay disabled but are still saved.
    ''' </summary>
    Private Sub cbSrzf_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbSrzf.CheckedChanged, cboSrzf.SelectedIndexChanged
        If Me.cbSrzf.Checked = True Then
            Me.cboSrzf.Enabled = True
            If Me.cboSrzf.Text.Trim.Contains("自动") Then
                Me.nudSrzfB.Enabled = True
                Me.nudSrzfE.Enabled = True
            Else
                Me.nudSrzfB.Enabled = False
                Me.nudSrzfE.Enabled = False
            End If

        Else
            Me.cboSrzf.Enabled = False
            Me.nudSrzfB.Enabled = False
            Me.nudSrzfE.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Same enable rule, for this key's controls.
    ''' </summary>
    Private Sub cbDbns_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbDbns.CheckedChanged, cboDbns.SelectedIndexChanged
        If Me.cbDbns.Checked = True Then
            Me.cboDbns.Enabled = True
            If Me.cboDbns.Text.Trim.Contains("自动") Then
                Me.nudDbnsB.Enabled = True
                Me.nudDbnsE.Enabled = True
            Else
                Me.nudDbnsB.Enabled = False
                Me.nudDbnsE.Enabled = False
            End If

        Else
            Me.cboDbns.Enabled = False
            Me.nudDbnsB.Enabled = False
            Me.nudDbnsE.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Same enable rule, for this key's controls.
    ''' </summary>
    Private Sub cbHysj_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbHysj.CheckedChanged, cboHysj.SelectedIndexChanged
        If Me.cbHysj.Checked = True Then
            Me.cboHysj.Enabled = True
            If Me.cboHysj.Text.Trim.Contains("自动") Then
                Me.nudHysjB.Enabled = True
                Me.nudHysjE.Enabled = True
            Else
                Me.nudHysjB.Enabled = False
                Me.nudHysjE.Enabled = False
            End If

        Else
            Me.cboHysj.Enabled = False
            Me.nudHysjB.Enabled = False
            Me.nudHysjE.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Same enable rule, for this key's controls.
    ''' </summary>
    Private Sub cbBxdq_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbBxdq.CheckedChanged, cboBxdq.SelectedIndexChanged
        If Me.cbBxdq.Checked = True Then
            Me.cboBxdq.Enabled = True
            If Me.cboBxdq.Text.Trim.Contains("自动") Then
                Me.nudBxdqB.Enabled = True
                Me.nudBxdqE.Enabled = True
            Else
                Me.nudBxdqB.Enabled = False
                Me.nudBxdqE.Enabled = False
            End If

        Else
            Me.cboBxdq.Enabled = False
            Me.nudBxdqB.Enabled = False
            Me.nudBxdqE.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Same enable rule. This handler and the seven above it run when init changes a checkbox state
    ''' or combo selection, as well as on user input.
    ''' </summary>
    Private Sub cbZbdq_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbZbdq.CheckedChanged, cboZbdq.SelectedIndexChanged
        If Me.cbZbdq.Checked = True Then
            Me.cboZbdq.Enabled = True
            If Me.cboZbdq.Text.Trim.Contains("自动") Then
                Me.nudZbdqB.Enabled = True
                Me.nudZbdqE.Enabled = True
            Else
                Me.nudZbdqB.Enabled = False
                Me.nudZbdqE.Enabled = False
            End If

        Else
            Me.cboZbdq.Enabled = False
            Me.nudZbdqB.Enabled = False
            Me.nudZbdqE.Enabled = False
        End If
    End Sub

    Private Sub Label26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label26.Click

    End Sub
End Class
