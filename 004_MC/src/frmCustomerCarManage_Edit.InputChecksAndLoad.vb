' Handles input for the customer-and-car edit form, field by field. KeyPress handlers drop any
' typed key that is not a digit or backspace; for the chassis and engine boxes, letters are also
' allowed. Validating handlers write each box's text back through QuanJiaoConvert and then check
' it, mostly only when the box is not read-only. Some checks ask the database, through GetDataset
' and GetScalar, about duplicate plates, the car type's maker and the server date. The load
' handler fills the combos, clears the sections, reads the stored car and customer when mStrPzh is
' set, and then sets sections and buttons according to strtype. The reminder-mileage handler turns
' average daily mileage into a reminder date.
Imports Microsoft.VisualBasic
Imports System
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Data
Imports System.Data.Sql
Imports System.Data.SqlClient

Partial Public Class frmCustomerCarManage_Edit
    Inherits FormBasePage

    ''' <summary>
    ''' Checks the owner ID number: it must be 15 or 18 characters long and its embedded birth date
    ''' must parse. Blank input is accepted silently. On failure a message is shown and the text is
    ''' selected for retyping.
    ''' </summary>
    Private Sub TxtSFZH_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TxtSFZH.Validating
        Dim strCardID As String = TxtSFZH.Text.Trim
        Dim myDate As Date

        If strCardID.Length = 0 Then
            Exit Sub
        End If

        ' The converted text is written back first, so the checks below look at the same value
        ' that stays in the box.
        TxtSFZH.Text = QuanJiaoConvert(TxtSFZH.Text.Trim)
        strCardID = TxtSFZH.Text

        ' Only 15- or 18-character numbers are accepted, and the embedded birth date must parse.
        If strCardID.Length = 15 Or strCardID.Length = 18 Then
            Try
                If strCardID.Length = 15 Then
                    ' In the 15-character form, characters 7 to 12 give a two-digit year, month
                    ' and day, and 19 is put in front of the year. For example, 850312 at those
                    ' positions gives 1985-03-12.
                    strCardID = "19" + Mid(strCardID, 7, 2) + "-" + Mid(strCardID, 9, 2) + "-" + Mid(strCardID, 11, 2)
                Else
                    ' In the 18-character form, characters 7 to 14 give a four-digit year, month
                    ' and day, so 19850312 gives 1985-03-12. Mid counts from 1.
                    strCardID = Mid(strCardID, 7, 4) + "-" + Mid(strCardID, 11, 2) + "-" + Mid(strCardID, 13, 2)
                End If
                ' CDate throws on an impossible date such as month 13, which lands in the Catch.
                ' The parsed date itself is never used.
                myDate = CDate(strCardID)
            Catch
                MsgBox("身份证号填写不正确!", vbCritical + vbOKOnly, "系统提示")
                TxtSFZH.Focus()
                TxtSFZH.SelectAll()
            End Try
        Else
            ' Any length other than 15 or 18 fails at once, without a date check.
            MsgBox("身份证号填写不正确!", vbCritical + vbOKOnly, "系统提示")
            TxtSFZH.Focus()
            TxtSFZH.SelectAll()
        End If
    End Sub


    Private Sub txtsh_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtsh.Validating
        txtsh.Text = QuanJiaoConvert(txtsh.Text.Trim)
    End Sub

    Private Sub txtZh_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtZh.Validating
        txtZh.Text = QuanJiaoConvert(txtZh.Text.Trim)
    End Sub

    ''' <summary>
    ''' Only digits and backspace (ChrW(8)) get through; setting Handled drops every other key,
    ''' including the decimal point, so typed values are whole numbers.
    ''' </summary>
    Private Sub txtwxfljjl_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtwxfljjl.KeyPress
        If Not (Char.IsNumber(e.KeyChar) Or e.KeyChar = ChrW(8)) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' A blank box becomes 0.00 before the numeric test, so it passes. Non-numeric text, such as a
    ''' pasted word, is reset to 0.00 with a message.
    ''' </summary>
    Private Sub txtwxfljjl_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtwxfljjl.Validating
        txtwxfljjl.Text = QuanJiaoConvert(txtwxfljjl.Text.Trim)

        If txtwxfljjl.Text.Trim = "" Then
            txtwxfljjl.Text = "0.00"
        End If

        If Not IsNumeric(txtwxfljjl.Text.Trim) Then
            MsgBox("输入格式错误!", vbExclamation + vbOKOnly, "系统提示")
            txtwxfljjl.Text = "0.00"
            txtwxfljjl.Focus()
        End If
    End Sub


    ''' <summary>
    ''' Same digit filter as txtwxfljjl.
    ''' </summary>
    Private Sub txtRate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRate.KeyPress
        If Not (Char.IsNumber(e.KeyChar) Or e.KeyChar = ChrW(8)) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same blank-to-0.00 rule and numeric reset as txtwxfljjl_Validating.
    ''' </summary>
    Private Sub txtRate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtRate.Validating
        txtRate.Text = QuanJiaoConvert(txtRate.Text.Trim)

        If txtRate.Text.Trim = "" Then
            txtRate.Text = "0.00"
        End If

        If Not IsNumeric(txtRate.Text.Trim) Then
            MsgBox("输入格式错误!", vbExclamation + vbOKOnly, "系统提示")
            txtRate.Text = "0.00"
            txtRate.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Rejects a plate number that already has a row in tb_cl. The check is skipped when the box is
    ''' read-only, which the load handler sets in CL mode.
    ''' </summary>
    Private Sub txtPzh_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtPzh.Validating
        Dim objDataSet As DataSet

        If txtPzh.ReadOnly = True Then
            Exit Sub
        End If

        txtPzh.Text = QuanJiaoConvert(txtPzh.Text.Trim)

        ' Single quotes are doubled so the typed plate stays inside the SQL string literal. Top 1
        ' is enough because only the existence of a row matters.
        strsql = "select top 1 * from tb_cl with(nolock) where fpzh='" & Trim(txtPzh.Text.Trim).Replace("'", "''") & "' "

        objDataSet = GetDataset(strsql)

        ' Any returned row means the plate is taken. The message names the plate and focus
        ' returns, but the text is left as typed.
        If objDataSet.Tables(0).Rows.Count > 0 Then
            MsgBox("牌照号为[" & Trim(txtPzh.Text.Trim) & "]的车辆已经存在!", vbExclamation + vbOKOnly, "系统提示")
            txtPzh.Focus()
        Else

        End If


    End Sub

    ''' <summary>
    ''' Letters, digits and backspace only.
    ''' </summary>
    Private Sub txtVin_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtVin.KeyPress
        If Not (Char.IsNumber(e.KeyChar) Or e.KeyChar = ChrW(8) Or Char.IsLetter(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Checks the chassis number. A blank or read-only box skips the check. Otherwise exactly 17
    ''' characters are required, and for one maker a prefix rule and a tail rule also apply.
    ''' </summary>
    Private Sub txtVin_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtVin.Validating

        Dim strcllx As String = ""
        If txtVin.ReadOnly = True Then
            Exit Sub
        End If

        If txtVin.Text.Trim = "" Then
            Exit Sub
        End If

        txtVin.Text = QuanJiaoConvert(txtVin.Text.Trim)

        ' Returning here on a wrong length also keeps the Substring calls below in range, since
        ' they read up to index 16.
        If txtVin.Text.Length <> 17 Then
            MsgBox("17位底盘号必须全部输入!", vbExclamation + vbOKOnly, "系统提示")
            txtVin.Focus()
            Exit Sub

        End If
        ' cmbCllx text is read as code|description, and the part before the first | is the
        ' car-type code used in the lookup. A blank combo looks up an empty code.
        If cmbCllx.Text.Trim = "" Then
            strcllx = ""
        Else
            strcllx = cmbCllx.Text.Trim.Split("|")(0).Trim

        End If
        ' The maker stored in tb_cllx fcs for that code is compared with one fixed value. Any
        ' other maker, or no matching row, skips the extra rules.
        If GetScalar("select fcs from tb_cllx with(nolock) where fcllx='" & strcllx.Trim.Replace("'", "''") & "' ") = "大众" Then

            ' The first three characters must be one of two fixed prefixes.
            If txtVin.Text.Trim.Substring(0, 3) <> "LSV" And txtVin.Text.Trim.Substring(0, 3) <> "WVW" Then
                MsgBox("底盘号填写不正确,请认真核对!", vbExclamation + vbOKOnly, "系统提示")
                txtVin.Focus()
                Exit Sub

            End If

            ' The last six characters, 0-based indexes 11 to 16, must all be digits. For example,
            ' a number whose twelfth character is a letter fails.
            If Not (Char.IsNumber(txtVin.Text.Trim.Substring(11, 1).ToString.Trim) And Char.IsNumber(txtVin.Text.Trim.Substring(12, 1).ToString.Trim) _
                And Char.IsNumber(txtVin.Text.Trim.Substring(13, 1).ToString.Trim) And Char.IsNumber(txtVin.Text.Trim.Substring(14, 1).ToString.Trim) _
                   And Char.IsNumber(txtVin.Text.Trim.Substring(15, 1).ToString.Trim) And Char.IsNumber(txtVin.Text.Trim.Substring(16, 1).ToString.Trim)) Then

                MsgBox("底盘号填写不正确,请认真核对!", vbExclamation + vbOKOnly, "系统提示")
                txtVin.Focus()

            Else

            End If
        Else


        End If

    End Sub

    ''' <summary>
    ''' Letters, digits and backspace only.
    ''' </summary>
    Private Sub TxtFDJH_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtFDJH.KeyPress
        If Not (Char.IsNumber(e.KeyChar) Or e.KeyChar = ChrW(8) Or Char.IsLetter(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub

    Private Sub TxtFDJH_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TxtFDJH.Validating
        TxtFDJH.Text = QuanJiaoConvert(TxtFDJH.Text.Trim)
    End Sub

    ''' <summary>
    ''' Digits and backspace only.
    ''' </summary>
    Private Sub txtGls_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGls.KeyPress
        If Not (Char.IsNumber(e.KeyChar) Or e.KeyChar = ChrW(8)) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The text is converted before the read-only test, so even a read-only box is rewritten. Only
    ''' an editable box then gets the blank-to-0.00 rule and the numeric check.
    ''' </summary>
    Private Sub txtGls_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtGls.Validating
        txtGls.Text = QuanJiaoConvert(txtGls.Text.Trim)

        If txtGls.ReadOnly = True Then
            Exit Sub
        End If

        If txtGls.Text.Trim = "" Then
            txtGls.Text = "0.00"
        End If

        If Not IsNumeric(txtGls.Text.Trim) Then
            MsgBox("输入格式错误!", vbExclamation + vbOKOnly, "系统提示")
            txtGls.Text = "0.00"
            txtGls.Focus()
        End If
    End Sub

    Private Sub txtHbgls_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtHbgls.KeyPress
        If Not (Char.IsNumber(e.KeyChar) Or e.KeyChar = ChrW(8)) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same order as txtGls_Validating: convert first, then skip the rest when read-only.
    ''' </summary>
    Private Sub txtHbgls_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtHbgls.Validating
        txtHbgls.Text = QuanJiaoConvert(txtHbgls.Text.Trim)

        If txtHbgls.ReadOnly = True Then
            Exit Sub
        End If

        If txtHbgls.Text.Trim = "" Then
            txtHbgls.Text = "0.00"
        End If

        If Not IsNumeric(txtHbgls.Text.Trim) Then
            MsgBox("输入格式错误!", vbExclamation + vbOKOnly, "系统提示")
            txtHbgls.Text = "0.00"
            txtHbgls.Focus()
        End If
    End Sub

    Private Sub txtXslc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtXslc.KeyPress
        If Not (Char.IsNumber(e.KeyChar) Or e.KeyChar = ChrW(8)) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Here a blank box becomes 0.00 before the read-only test, unlike txtGls, so a read-only blank
    ''' box still ends up showing 0.00.
    ''' </summary>
    Private Sub txtXslc_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtXslc.Validating
        txtXslc.Text = QuanJiaoConvert(txtXslc.Text.Trim)

        If txtXslc.Text.Trim = "" Then
            txtXslc.Text = "0.00"
        End If

        If txtXslc.ReadOnly = True Then
            Exit Sub
        End If

        If Not IsNumeric(txtXslc.Text.Trim) Then
            MsgBox("输入格式错误!", vbExclamation + vbOKOnly, "系统提示")
            txtXslc.Text = "0.00"
            txtXslc.Focus()
        End If
    End Sub

    Private Sub txtBxkh_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtBxkh.Validating
        txtBxkh.Text = QuanJiaoConvert(txtBxkh.Text.Trim)
    End Sub

    ''' <summary>
    ''' Derives the reminder date in txt_txbyrq from the reminder mileage typed here. It uses the
    ''' total of txtGls and txtHbgls and the days elapsed since the dtpGcrq date to project average
    ''' daily mileage forward from today's server date.
    ''' </summary>
    Private Sub txt_txbygls_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_txbygls.Validating
        txt_txbygls.Text = QuanJiaoConvert(txt_txbygls.Text.ToString)
        Dim str_yysj As String
        Dim str_now As String

        Dim used_day As Integer
        Dim sj1, sj2 As Double

        If txt_txbygls.ReadOnly = True Then
            Exit Sub
        End If


        ' VB's And binds tighter than Or, so this means: both mileage boxes are blank, or both are
        ' 0.00, or the reminder is blank or 0.00. Any of these resets the reminder to 0.00 and
        ' clears the date.
        If txtGls.Text.ToString.Trim = "" And txtHbgls.Text.ToString.Trim = "" Or txtGls.Text.ToString.Trim = "0.00" And txtHbgls.Text.ToString.Trim = "0.00" Or txt_txbygls.Text.Trim = "" _
            Or txt_txbygls.Text.Trim = "0.00" Then
            txt_txbygls.Text = "0.00"
            txt_txbyrq.Text = ""
            Exit Sub
        End If

        ' Catches a zero total written in other ways, for example 0 and 0, which the text test
        ' above does not match.
        If Convert.ToDouble(txtGls.Text.ToString.Trim) + Convert.ToDouble(txtHbgls.Text.ToString.Trim) = 0 Then
            txt_txbygls.Text = "0.00"
            txt_txbyrq.Text = ""
            Exit Sub
        End If


        Try

            ' sj1 is the reminder mileage and sj2 is the current total of both mileage boxes.
            sj1 = Convert.ToDouble(txt_txbygls.Text.ToString.Trim)
            sj2 = Convert.ToDouble(txtGls.Text.ToString.Trim) + Convert.ToDouble(txtHbgls.Text.ToString.Trim)
            If sj1 = 0 Then
                MsgBox("提醒保养公里数必须 > 0 !", vbExclamation + vbOKOnly, "系统提示")
                txt_txbygls.Focus()
                Exit Sub
            End If

            str_yysj = dtpGcrq.Text.Trim
            ' Today's date comes from the database server as yyyy-mm-dd (style 120, cut to 10
            ' characters), so the day count uses the server's clock.
            str_now = GetScalar("select convert(char(10),getdate(),120) ").ToString.Trim
            If sj1 + sj2 > 0 And sj1 > 0 And sj2 > 0 Then
                ' A target below the mileage already driven would project backwards, so the user
                ' is asked to type the date by hand instead.
                If sj1 < sj2 Then
                    MsgBox("提醒保养公里数小于车辆当前行驶里程,请手动输入提醒保养日期!", vbExclamation + vbOKOnly, "系统提示")
                    txt_txbyrq.Text = ""
                    txt_txbygls.Focus()
                    Exit Sub
                End If
                ' used_day is the number of days from the dtpGcrq date to today, counted by SQL
                ' Server DATEDIFF.
                used_day = Convert.ToInt32(GetScalar("select datediff(day,'" & str_yysj.Replace("'", "''") & "','" & str_now & "')"))

                ' With zero days, when the dtpGcrq date is today, there is no rate to divide by,
                ' so the date box is left unchanged.
                If used_day <> 0 Then
                    ' Days ahead are the remaining distance divided by the distance per day. For
                    ' example, sj1 = 15000, sj2 = 10000 and used_day = 200 give 50 a day, and 5000
                    ' / 50 = 100, so the date is today plus 100 days. Convert.ToInt32 rounds to
                    ' the nearest whole day.
                    txt_txbyrq.Text = Convert.ToDateTime(str_now).Date.AddDays(Convert.ToInt32((sj1 - sj2) / (sj2 / used_day)))
                    ' The resulting date text is compared as a string with a fixed cutoff. On or
                    ' after it, the reminder mileage is rejected and both boxes are reset.
                    If txt_txbyrq.Text.ToString.Trim >= "2079-06-06" Then
                        MsgBox("保养提醒公里数填写有误!", vbExclamation + vbOKOnly, "系统提示")
                        txt_txbygls.Text = "0.00"
                        txt_txbyrq.Text = ""
                        txt_txbygls.Focus()
                        Exit Sub
                    End If

                End If


            Else
                ' Reached only when the mileage total is not positive, since sj1 is already known
                ' to be non-zero; the date is cleared.
                txt_txbyrq.Text = ""

            End If


        Catch ex As Exception
            ' Any conversion or query error inside the Try is shown in full in a message box
            ' instead of being raised.
            MsgBox(ex.ToString, vbExclamation + vbOKOnly, "系统提示")
        End Try

    End Sub

    ''' <summary>
    ''' A typed reminder date is accepted if IsDate can parse it. Blank or read-only boxes are
    ''' skipped.
    ''' </summary>
    Private Sub txt_txbyrq_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_txbyrq.Validating
        If txt_txbyrq.Text.Trim = "" Then
            Exit Sub
        End If


        If txt_txbyrq.ReadOnly = True Then
            Exit Sub
        End If

        txt_txbyrq.Text = QuanJiaoConvert(txt_txbyrq.Text.Trim)

        If Not IsDate(txt_txbyrq.Text) Then
            MsgBox("保养提醒日期格式不对", vbExclamation + vbOKOnly, "系统提示")
            txt_txbyrq.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same 15- or 18-character and birth-date rule as TxtSFZH_Validating, for the car contact's
    ''' box, and a read-only box is also skipped.
    ''' </summary>
    Private Sub txtSfzh_CL_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtSfzh_CL.Validating
        Dim strCardID As String = txtSfzh_CL.Text.Trim
        Dim myDate As Date

        If strCardID.Length = 0 Then
            Exit Sub
        End If

        If txtSfzh_CL.ReadOnly = True Then
            Exit Sub
        End If

        txtSfzh_CL.Text = QuanJiaoConvert(txtSfzh_CL.Text.Trim)
        strCardID = txtSfzh_CL.Text

        If strCardID.Length = 15 Or strCardID.Length = 18 Then
            Try
                If strCardID.Length = 15 Then
                    strCardID = "19" + Mid(strCardID, 7, 2) + "-" + Mid(strCardID, 9, 2) + "-" + Mid(strCardID, 11, 2)
                Else
                    strCardID = Mid(strCardID, 7, 4) + "-" + Mid(strCardID, 11, 2) + "-" + Mid(strCardID, 13, 2)
                End If
                myDate = CDate(strCardID)
            Catch
                MsgBox("身份证号填写不正确!", vbCritical + vbOKOnly, "系统提示")
                txtSfzh_CL.Focus()
                txtSfzh_CL.SelectAll()
            End Try
        Else
            MsgBox("身份证号填写不正确!", vbCritical + vbOKOnly, "系统提示")
            txtSfzh_CL.Focus()
            txtSfzh_CL.SelectAll()
        End If
    End Sub


    ''' <summary>
    ''' The mobile number format is judged by modPublic.IsValidMobilePhoneNumber. A blank or
    ''' read-only box skips the check.
    ''' </summary>
    Private Sub txtMobile_CL_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtMobile_CL.Validating
        If txtMobile_CL.Text.Trim = "" Then
            Exit Sub
        End If

        If txtMobile_CL.ReadOnly = True Then
            Exit Sub
        End If

        txtMobile_CL.Text = QuanJiaoConvert(txtMobile_CL.Text.Trim)

        If Not modPublic.IsValidMobilePhoneNumber(txtMobile_CL.Text) Then
            MsgBox("手机号码格式不对!", vbExclamation + vbOKOnly, "系统提示")
            txtMobile_CL.Focus()
        Else

        End If
    End Sub

    ''' <summary>
    ''' Digits and backspace only.
    ''' </summary>
    Private Sub txtDhqh_cl_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDhqh_cl.KeyPress
        If Not (Char.IsNumber(e.KeyChar) Or e.KeyChar = ChrW(8)) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtDhqh_cl_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtDhqh_cl.Validating
        txtDhqh_cl.Text = QuanJiaoConvert(txtDhqh_cl.Text.Trim)
    End Sub

    Private Sub txtLxdh_Cl_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtLxdh_Cl.Validating
        txtLxdh_Cl.Text = QuanJiaoConvert(txtLxdh_Cl.Text.Trim)
    End Sub

    ''' <summary>
    ''' Digits and backspace only.
    ''' </summary>
    Private Sub txtYb_CL_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtYb_CL.KeyPress
        If Not (Char.IsNumber(e.KeyChar) Or e.KeyChar = ChrW(8)) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Only this validator sets e.Cancel, which keeps focus in the box until six digits or a blank
    ''' are entered.
    ''' </summary>
    Private Sub txtYb_CL_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtYb_CL.Validating
        If txtYb_CL.Text.Trim = "" Then
            Exit Sub
        End If
        If txtYb_CL.ReadOnly = True Then
            Exit Sub
        End If
        txtYb_CL.Text = QuanJiaoConvert(txtYb_CL.Text.Trim)

        ' KeyPress limits typed characters to digits, but pasted text passes it, so the digits
        ' are checked here too.
        If Not System.Text.RegularExpressions.Regex.IsMatch(txtYb_CL.Text.Trim, "^[0-9]{6}$") Then
            MsgBox("邮编格式不对，必须输入6位数字!", vbExclamation + vbOKOnly, "系统提示")
            e.Cancel = True
            txtYb_CL.Focus()
        Else

        End If
    End Sub

    ''' <summary>
    ''' The email format is judged by modPublic.IsValidEmail. A blank or read-only box skips the
    ''' check.
    ''' </summary>
    Private Sub txtEmail_CL_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtEmail_CL.Validating
        If txtEmail_CL.Text.Trim = "" Then
            Exit Sub
        End If
        If txtEmail_CL.ReadOnly = True Then
            Exit Sub
        End If
        txtEmail_CL.Text = QuanJiaoConvert(txtEmail_CL.Text.Trim)

        If Not modPublic.IsValidEmail(txtEmail_CL.Text.Trim) Then
            MsgBox("Email格式不对,请校验!", vbExclamation + vbOKOnly, "系统提示")
            txtEmail_CL.Focus()
        Else

        End If
    End Sub

    ''' <summary>
    ''' Double-clicking a label copies the matching customer value into the car-contact box; here
    ''' txtLxr is copied into txtLxr_CL.
    ''' </summary>
    Private Sub Label28_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label28.DoubleClick
        txtLxr_CL.Text = txtLxr.Text.Trim
    End Sub

    ''' <summary>
    ''' Copies the owner ID number into the car contact's ID box. The copy is not validated until
    ''' that box loses focus.
    ''' </summary>
    Private Sub Label32_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label32.DoubleClick
        txtSfzh_CL.Text = TxtSFZH.Text.Trim
    End Sub


    ''' <summary>
    ''' Copies both the area code and the phone number.
    ''' </summary>
    Private Sub Label34_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label34.DoubleClick
        txtDhqh_cl.Text = txtDhqh.Text.Trim
        txtLxdh_Cl.Text = txtLxdh.Text.Trim
    End Sub

    ''' <summary>
    ''' Province, area and city are copied as plain text, in that order.
    ''' </summary>
    Private Sub Label37_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label37.DoubleClick

        cmbProvince_CL.Text = cmbProvince.Text.Trim
        cmbArea_CL.Text = cmbArea.Text.Trim
        cmbCity_CL.Text = cmbCity.Text.Trim

    End Sub
    Private Sub Label38_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label38.DoubleClick
        txtYb_CL.Text = txtYb.Text.Trim
    End Sub
    Private Sub Label39_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label39.DoubleClick
        txtLxdz_cl.Text = txtDz.Text.Trim

    End Sub

    ''' <summary>
    ''' Loads the car named by mStrPzh and its customer in one batch. Two SELECTs separated by a
    ''' line break return two tables: the car rows first, then the customer whose fkhh matches that
    ''' car's.
    ''' </summary>
    Private Sub GetKhClxx()
        Dim objDataSet As DataSet
        Dim strGetValue As String = ""


        ' A 17-character key is treated as a chassis number and matched on fdph. Any other length
        ' is matched on fpzh as a plate, for example a 7-character plate.
        If mStrPzh.Length = 17 Then
            strGetValue = "select * from tb_cl with(nolock) where fdph='" & mStrPzh.Trim.Replace("'", "''") & "' " & vbCrLf
            strGetValue = strGetValue & "select * from tb_kh with(nolock) where fkhh=(select fkhh from tb_cl with(nolock) where fdph='" & mStrPzh.Trim.Replace("'", "''") & "')"
        Else
            strGetValue = "select * from tb_cl with(nolock) where fpzh='" & mStrPzh.Trim.Replace("'", "''") & "' " & vbCrLf
            strGetValue = strGetValue & "select * from tb_kh with(nolock) where fkhh=(select fkhh from tb_cl with(nolock) where fpzh='" & mStrPzh.Trim.Replace("'", "''") & "')"

        End If

        objDataSet = GetDataset(strGetValue)

        ' Table order follows query order, and the results are kept in the form-level MytableCL
        ' and MytableKh.
        MytableCL = objDataSet.Tables(0)
        MytableKh = objDataSet.Tables(1)
    End Sub
    ''' <summary>
    ''' Sets up the form in a fixed order: fill the combos, clear the three sections, read the
    ''' stored data when mStrPzh is set, and then let strtype choose the True or False passed to
    ''' each ShowOff call, which defaults are loaded and which buttons show.
    ''' </summary>
    Private Sub frmCustomerCarManage_Edit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        GetCmb()

        ClearKh()
        ClearCl()
        ClearClLxr()

        ' GetKhClxx runs before the mode switch, so MytableCL and MytableKh are already set when
        ' any Get...Def call below runs.
        If mStrPzh.Trim <> "" Then
            GetKhClxx()
        End If


        ' An strtype other than KH, CL, NK, NC or MX leaves the sections cleared and the buttons
        ' as designed.
        Select Case strtype
            Case "KH"

                ShowOffKH(False)
                ShowOffCl(True)
                ShowOffClLxr(True)
                GetKHDef()
                txtKhmc.Focus()

                btnNewKh.Visible = False
                btnNewcl.Visible = False
                btnOk.Enabled = True

            Case "CL"

                ShowOffKH(False)
                ShowOffCl(False)
                ShowOffClLxr(False)

                GetKHDef()
                GetClDef()
                GetClLxrDef()
                GetClOtherDef()

                txtVin.Focus()

                ' Making the plate read-only here also turns off the duplicate-plate check in
                ' txtPzh_Validating.
                txtPzh.ReadOnly = True

                btnNewKh.Visible = False
                btnNewcl.Visible = False
                btnOk.Enabled = True

            Case "NK"

                ' NK takes a new customer number from GetMaxDjh before the sections are set up.
                txtKhh.Text = GetMaxDjh("客户号")

                ShowOffKH(False)
                ShowOffCl(True)
                ShowOffClLxr(True)
                GetDefaulValue()
                txtKhmc.Focus()

                btnNewKh.Enabled = False
                btnNewcl.Visible = False

                btnOk.Enabled = True

            Case "NC"

                ShowOffKH(True)
                ShowOffCl(False)
                ShowOffClLxr(False)
                GetDefaulValue()
                GetKHDef()
                txtPzh.Focus()

                btnNewKh.Enabled = True
                btnNewcl.Enabled = False
                btnOk.Enabled = True

            ' MX passes True to every ShowOff call and hides btnOk, so this mode offers no save
            ' button.
            Case "MX"

                ShowOffKH(True)
                ShowOffCl(True)
                ShowOffClLxr(True)

                GetKHDef()
                GetClDef()
                GetClLxrDef()
                GetClOtherDef()

                txtVin.Focus()

                btnNewKh.Visible = False
                btnNewcl.Visible = False
                btnOk.Visible = False


        End Select
    End Sub

    ''' <summary>
    ''' SelectedIndex is -1 when nothing is chosen, so GetCllx runs only for an actual selection.
    ''' </summary>
    Private Sub cmbCx_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCx.SelectedIndexChanged
        If cmbCx.SelectedIndex >= 0 Then
            GetCllx()
        End If
    End Sub

    ''' <summary>
    ''' Sets cmbCx from the fcrmcxdl column of tb_cllx for the code before the first |. A blank car
    ''' type clears cmbCx.
    ''' </summary>
    Private Sub cmbCllx_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCllx.SelectedIndexChanged
        If cmbCllx.Text.Trim <> "" Then
            cmbCx.Text = GetScalar("select fcrmcxdl from tb_cllx with(nolock) where fcllx='" & cmbCllx.Text.Trim.Split("|")(0).Trim.Replace("'", "''") & "'").ToString.Trim

        Else
            cmbCx.Text = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Starts a new customer: it takes a fresh number from GetMaxDjh, passes False to all three
    ''' ShowOff calls and loads the defaults. btnNewKh is disabled once used.
    ''' </summary>
    Private Sub btnNewKh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewKh.Click
        txtKhh.Text = GetMaxDjh("客户号")

        ShowOffKH(False)
        ShowOffCl(False)
        ShowOffClLxr(False)
        GetDefaulValue()
        txtKhmc.Focus()

        btnNewKh.Enabled = False

        btnOk.Enabled = True
    End Sub

    ''' <summary>
    ''' Passes False to the car and car-contact ShowOff calls, leaving the customer section as it
    ''' was, and disables btnNewcl.
    ''' </summary>
    Private Sub btnNewcl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewcl.Click
        ShowOffCl(False)
        ShowOffClLxr(False)

        btnNewcl.Enabled = False
        btnOk.Enabled = True
        txtPzh.Focus()
    End Sub

    ''' <summary>
    ''' Closes the form; nothing in this handler writes to the database.
    ''' </summary>
    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Me.Close()
    End Sub

End Class
