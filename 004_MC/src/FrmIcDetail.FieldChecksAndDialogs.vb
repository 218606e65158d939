' Field-level checks and lookup dialogs for the card detail form. Validating handlers pass text
' boxes through QuanJiaoConvert and write the result back. The ID number handler also checks that
' the length is 15 or 18 and that the embedded birth date parses. Button handlers open modal child
' forms. The lookup buttons pass a category code and the box's current text, then copy PWTSH back
' into the box once the dialog closes.
Imports DBUtility
Partial Public Class FrmIcDetail
    Inherits FormBasePage


    ''' <summary>
    ''' Empty input is accepted without any check. The converted text is written back before the
    ''' length test, so the test sees the converted value.
    ''' </summary>
    Private Sub TxtSfzh_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles TxtSfzh.Validating
        Dim strId As String = TxtSfzh.Text.Trim
        If strId.Length = 0 Then Return
        Dim strCsrq As Date
        TxtSfzh.Text = QuanJiaoConvert(TxtSfzh.Text.Trim)
        strId = TxtSfzh.Text
        ' Mid is 1-based. For 15 characters, characters 7–12 such as "900307" become "19" plus
        ' "90-03-07", giving "1990-03-07". For 18 characters, characters 7–14 such as "19900307"
        ' become "1990-03-07". CDate throws on an impossible date such as month 13, which lands in
        ' the Catch.
        If strId.Length = 15 Or strId.Length = 18 Then
            Try
                Dim strTime() As String
                If strId.Length = 15 Then
                    strTime = New String() {"19", Mid(strId, 7, 2), "-", Mid(strId, 9, 2), "-", Mid(strId, 11, 2)}
                    strId = String.Concat(strTime)
                Else
                    strTime = New String() {Mid(strId, 7, 4), "-", Mid(strId, 11, 2), "-", Mid(strId, 13, 2)}
                    strId = String.Concat(strTime)
                End If
                strCsrq = CDate(strId)
            Catch

                MsgBox("身份证号填写不正确!", MsgBoxStyle.Critical, "系统提示")
                ' Focus and selection return to the box so the user can retype, and the entered
                ' text stays in place.
                Me.TxtSfzh.Focus()
                Me.TxtSfzh.SelectAll()
            End Try
        Else
            MsgBox("身份证号填写不正确!", MsgBoxStyle.Critical, "系统提示")
            Me.TxtSfzh.Focus()
            Me.TxtSfzh.SelectAll()
        End If
    End Sub


    Private Sub txtQQ_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtQQ.Validating
        txtQQ.Text = QuanJiaoConvert(txtQQ.Text)
    End Sub

    Private Sub TxtEmail_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TxtEmail.Validating
        TxtEmail.Text = QuanJiaoConvert(TxtEmail.Text)
    End Sub

    Private Sub TxtYb_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TxtYb.Validating
        TxtYb.Text = QuanJiaoConvert(TxtYb.Text)
    End Sub

    Private Sub TxtDhqh_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TxtDhqh.Validating
        TxtDhqh.Text = QuanJiaoConvert(TxtDhqh.Text)
    End Sub

    Private Sub btnMx_Click(sender As Object, e As System.EventArgs) Handles btnMx.Click
        ' Both detail forms are shown modally and disposed explicitly, because a form shown with
        ' ShowDialog is not disposed when it closes.
        Dim ofrm As New frmIcTcls(strIcNo)
        ofrm.ShowDialog()
        ofrm.Dispose()
    End Sub

    Private Sub btnCar_Click(sender As Object, e As System.EventArgs) Handles btnCar.Click
        Dim ofrm As New frmIcMember_Car(Me.TxtIckh.Text.Trim)
        ofrm.ShowDialog()
        ofrm.Dispose()
    End Sub

    Private Sub txtWxh_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtWxh.Validating
        txtWxh.Text = QuanJiaoConvert(txtWxh.Text)
    End Sub

    Private Sub btnLxfs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLxfs.Click
        ' A Nothing text is replaced with two single quotes before it is handed to the lookup as
        ' the current value.
        If txtlxfs.Text is Nothing then txtlxfs.Text = "''"
        Dim ofrm As New frmLookItemNew("QWLXFS", txtlxfs.Text.ToString, "")
        ofrm.ShowDialog()
        ' PWTSH is read after the dialog returns and overwrites the box, so whatever it holds at
        ' that point replaces the earlier text.
        txtlxfs.Text = PWTSH
    End Sub

    Private Sub btnSwxg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSwxg.Click
        ' This follows the same pattern as the previous lookup, with category code SWXG. The
        ' lookups below differ only in their code and target box.
        If txtswxg.Text is Nothing then txtswxg.Text = "''"
        Dim ofrm As New frmLookItemNew("SWXG", txtswxg.Text.ToString, "")
        ofrm.ShowDialog()
        txtswxg.Text = PWTSH
    End Sub

    Private Sub btnCyhd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCyhd.Click
        If txtcyhd.Text is Nothing then txtcyhd.Text = "''"
        Dim ofrm As New frmLookItemNew("CYHD", txtcyhd.Text.ToString, "")
        ofrm.ShowDialog()
        txtcyhd.Text = PWTSH
    End Sub

    Private Sub btnHdsj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHdsj.Click
        If txthdsj.Text is Nothing then txthdsj.Text = "''"
        Dim ofrm As New frmLookItemNew("HDSJ", txthdsj.Text.ToString, "")
        ofrm.ShowDialog()
        txthdsj.Text = PWTSH
    End Sub

    Private Sub btnXsyd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnXsyd.Click
        If txtxsyd.Text is Nothing then txtxsyd.Text = "''"
        Dim ofrm As New frmLookItemNew("XSYD", txtxsyd.Text.ToString, "")
        ofrm.ShowDialog()
        txtxsyd.Text = PWTSH
    End Sub


End Class
