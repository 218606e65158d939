' Keeps the numeric boxes of frmIcPackageEdit holding usable numbers. KeyPress handlers drop any
' key other than digits and backspace, and some boxes also allow a point or a minus sign.
' Validating handlers pass the text through QuanJiaoConvert, fill an empty box with a default, and
' reset non-numeric text with a message before reformatting it or comparing it with its paired
' box. The price, quantity, rate and discount-amount boxes all end in Caculate_je, so editing any
' one of them recomputes the discount and the total. Paired limit boxes are checked against each
' other, and on a conflict focus goes back to the box just left.
Imports ICBS.IcBase
Imports System.Windows.Forms
Imports ICBS.BLL
Partial Public Class frmIcPackageEdit
	Inherits FormBasePage

	''' <summary>
	''' Only digits and backspace (Chr(8)) get through, so this box takes no decimal point or sign;
	''' setting e.Handled drops the key.
	''' </summary>
	Private Sub txtmin_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtmin.KeyPress
		If Not (Char.IsNumber(e.KeyChar) Or e.KeyChar = Chr(8)) Then
			e.Handled = True
		End If
	End Sub

	''' <summary>
	''' Digits, point and backspace pass; txtcyje_Validating still checks the whole text with
	''' IsNumeric.
	''' </summary>
	Private Sub txtcyje_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtcyje.KeyPress
		If Not (Char.IsNumber(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = Chr(8)) Then
			e.Handled = True
		End If
	End Sub

	''' <summary>
	''' This filter alone also lets a minus sign through, because txtdcsl_Validating accepts
	''' negatives when txtxmlb reads 积分.
	''' </summary>
	Private Sub txtdcsl_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtdcsl.KeyPress
		If Not (Char.IsNumber(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Or e.KeyChar = Chr(8)) Then
			e.Handled = True
		End If
	End Sub

	Private Sub txtJesx_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtJesx.KeyPress
		If Not (Char.IsNumber(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = Chr(8)) Then
			e.Handled = True
		End If
	End Sub

	Private Sub txtjexx_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtjexx.KeyPress
		If Not (Char.IsNumber(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = Chr(8)) Then
			e.Handled = True
		End If

	End Sub

	''' <summary>
	''' Empty text becomes 0.00. Non-numeric text is reset to 0.00 with a message and focus is
	''' returned. Either way the amounts are recomputed, and typed text is reformatted to two
	''' places, e.g. "3" becomes "3.00".
	''' </summary>
	Private Sub txtdj_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtdj.Validating
		txtdj.Text = QuanJiaoConvert(txtdj.Text.Trim())
		If txtdj.Text.Trim() = "" Then
			txtdj.Text = "0.00"
			Caculate_je()
		Else
			If Not IsNumeric(txtdj.Text.Trim()) Then
				MsgBox("输入格式错误!", MsgBoxStyle.Exclamation, "系统提示")
				txtdj.Text = "0.00"
				txtdj.Focus()
			End If
			txtdj.Text = CDbl(txtdj.Text.Trim()).ToString("##0.00")
			Caculate_je()
		End If

	End Sub

	Private Sub Caculate_je()
		' Discount is price times txtsl times rate over 100, e.g. 12.50 × 4 × 10 / 100 = 5.00.
		' Every box read here must already hold a number, or CDbl throws.
		txtyhje.Text = (CDbl(txtdj.Text.Trim()) * CDbl(txtsl.Text.Trim()) * CDbl(txtyhbl.Text.Trim()) / 100).ToString("##0.00").Trim()
		' Reads back the already rounded discount text, so the total is price × quantity minus a
		' two-place discount: 12.50 × 4 − 5.00 = 45.00.
		txtzhje.Text = (CDbl(txtdj.Text.Trim()) * CDbl(txtsl.Text.Trim()) - CDbl(txtyhje.Text.Trim())).ToString("##0.00").Trim()
	End Sub

	''' <summary>
	''' Same flow as txtdj_Validating, but an empty or bad quantity defaults to 1.00 rather than
	''' 0.00, so price × quantity equals the price instead of zero.
	''' </summary>
	Private Sub txtsl_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtsl.Validating
		txtsl.Text = QuanJiaoConvert(txtsl.Text.Trim())
		If txtsl.Text.Trim() = "" Then
			txtsl.Text = "1.00"
			Caculate_je()
		Else
			If Not IsNumeric(txtsl.Text.Trim()) Then
				MsgBox("输入格式错误!", MsgBoxStyle.Exclamation, "系统提示")
				txtsl.Text = "1.00"
				txtsl.Focus()
			End If
			txtsl.Text = CDbl(txtsl.Text.Trim()).ToString("##0.00")
			Caculate_je()
		End If
	End Sub

	Private Sub txtyhbl_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtyhbl.Validating
		txtyhbl.Text = QuanJiaoConvert(txtyhbl.Text.Trim())
		If txtyhbl.Text.Trim() = "" Then
			txtyhbl.Text = "0.00"
			Caculate_je()
		Else
			If Not IsNumeric(txtyhbl.Text.Trim()) Then
				MsgBox("输入格式错误!", MsgBoxStyle.Exclamation, "系统提示")
				txtyhbl.Text = "0.00"
				txtyhbl.Focus()
			End If

			' A rate above 100 is reset to zero, and the amounts are recalculated from that
			' rate.
			If CDbl(txtyhbl.Text.Trim()) > 100 Then

				MsgBox("优惠比率不能大于100!", MsgBoxStyle.Exclamation, "系统提示")
				txtyhbl.Text = "0.00"
				Caculate_je()
				txtyhbl.Focus()

			Else
				txtyhbl.Text = CDbl(txtyhbl.Text.Trim()).ToString("##0.00")
				Caculate_je()
			End If
		End If
	End Sub

	Private Sub txtyhje_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtyhje.Validating
		txtyhje.Text = QuanJiaoConvert(txtyhje.Text.Trim())
		If txtyhje.Text.Trim() = "" Then
			txtyhje.Text = "0.00"
			Caculate_je()
		Else
			If Not IsNumeric(txtyhje.Text.Trim()) Then
				MsgBox("输入格式错误!", MsgBoxStyle.Exclamation, "系统提示")
				txtyhje.Text = "0.00"
				txtyhje.Focus()
			End If
			txtyhje.Text = CDbl(txtyhje.Text.Trim()).ToString("##0.00")
			' Works backwards from the typed amount: rate = amount × 100 / (txtsl × txtdj), e.g.
			' 5.00 × 100 / (4 × 12.50) = 10.00. A zero product sets the rate to 0.00 instead of
			' dividing by zero.
			If CDbl(txtsl.Text.Trim()) * CDbl(txtdj.Text.Trim()) = 0 Then
				txtyhbl.Text = "0.00"
			Else
				' The rate is rounded to two places before Caculate_je rebuilds the amount, so
				' 1.00 on a base of 3.00 gives a rate of 33.33, then 0.9999, shown as 1.00.
				txtyhbl.Text = (CDbl(txtyhje.Text.Trim()) * 100 / (CDbl(txtsl.Text.Trim()) * CDbl(txtdj.Text.Trim()))).ToString("##0.00").Trim()
			End If
			' Caculate_je then rewrites txtyhje from the derived rate and txtsl.
			Caculate_je()
		End If
	End Sub

	''' <summary>
	''' These limit boxes default to 0 rather than 0.00 and are never reformatted.
	''' </summary>
	Private Sub txtmax_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtmax.Validating
		txtmax.Text = QuanJiaoConvert(txtmax.Text.Trim())
		If txtmax.Text.Trim() = "" Then
			txtmax.Text = "0"
		Else
			If Not IsNumeric(txtmax.Text.Trim()) Then
				MsgBox("输入格式错误!", MsgBoxStyle.Exclamation, "系统提示")
				txtmax.Text = "0"
				txtmax.Focus()
			End If
			' CDbl reads txtmin directly, so it must already hold a number. A conflict only shows
			' a message and returns focus; the entered text is kept.
			If CDbl(txtmax.Text.Trim()) < CDbl(txtmin.Text.Trim()) Then
				MsgBox("参与金额下限高于参与金额上限!", MsgBoxStyle.Exclamation, "系统提示")
				txtmax.Focus()
			Else

			End If
		End If
	End Sub

	Private Sub txtmin_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtmin.Validating
		txtmin.Text = QuanJiaoConvert(txtmin.Text.Trim())
		If txtmin.Text.Trim() = "" Then
			txtmin.Text = "0"
		Else
			If Not IsNumeric(txtmin.Text.Trim()) Then
				MsgBox("输入格式错误!", MsgBoxStyle.Exclamation, "系统提示")
				txtmin.Text = "0"
				txtmin.Focus()
			End If
			' Unlike txtmax_Validating, this test is skipped when txtmax is 0, so leaving txtmin
			' raises no message while the upper limit is 0.
			If CDbl(txtmax.Text.Trim()) < CDbl(txtmin.Text.Trim()) And CDbl(txtmax.Text.Trim()) <> 0 Then
				MsgBox("参与金额下限高于参与金额上限!", MsgBoxStyle.Exclamation, "系统提示")
				txtmin.Focus()
			Else

			End If

		End If
	End Sub

	Private Sub txtJesx_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtJesx.Validating
		txtJesx.Text = QuanJiaoConvert(txtJesx.Text.Trim())
		If txtJesx.Text.Trim() = "" Then
			txtJesx.Text = "0"
		Else
			If Not IsNumeric(txtJesx.Text.Trim()) Then
				MsgBox("输入格式错误!", MsgBoxStyle.Exclamation, "系统提示")
				txtJesx.Text = "0"
				txtJesx.Focus()
			End If
			' The limits are compared as entered, decimals included.
			If CDbl(txtJesx.Text.Trim()) < CDbl(txtjexx.Text.Trim()) Then
				MsgBox("金额下限高于金额上限!", MsgBoxStyle.Exclamation, "系统提示")
				txtJesx.Focus()
			Else

			End If
		End If
	End Sub

	Private Sub txtjexx_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtjexx.Validating
		txtjexx.Text = QuanJiaoConvert(txtjexx.Text.Trim())
		If txtjexx.Text.Trim() = "" Then
			txtjexx.Text = "0"
		Else
			If Not IsNumeric(txtjexx.Text.Trim()) Then
				MsgBox("输入格式错误!", MsgBoxStyle.Exclamation, "系统提示")
				txtjexx.Text = "0"
				txtjexx.Focus()
			End If
			' Same test as in txtJesx_Validating, but focus returns to txtjexx, the box just left.
			If CDbl(txtJesx.Text.Trim()) < CDbl(txtjexx.Text.Trim()) Then
				MsgBox("金额下限高于金额上限!", MsgBoxStyle.Exclamation, "系统提示")
				txtjexx.Focus()
			Else

			End If
		End If
	End Sub

	Private Sub txtcyje_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtcyje.Validating
		txtcyje.Text = QuanJiaoConvert(txtcyje.Text.Trim())
		If txtcyje.Text.Trim() = "" Then
			txtcyje.Text = "0.00"
		Else
			If Not IsNumeric(txtcyje.Text.Trim()) Then
				MsgBox("输入格式错误!", MsgBoxStyle.Exclamation, "系统提示")
				txtcyje.Text = "0.00"
				txtcyje.Focus()
			End If
			' The text is copied to txtCyjeNo as entered, without reformatting, and only on this
			' branch; emptying the box sets 0.00 without copying.
			txtCyjeNo.Text = txtcyje.Text
		End If
	End Sub

	Private Sub txtdcsl_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtdcsl.Validating
		txtdcsl.Text = QuanJiaoConvert(txtdcsl.Text.Trim())
		If txtdcsl.Text.Trim() = "" Then
			txtdcsl.Text = "0.00"
		Else
			If Not IsNumeric(txtdcsl.Text.Trim()) Then
				MsgBox("输入格式错误!", MsgBoxStyle.Exclamation, "系统提示")
				txtdcsl.Text = "0.00"
				txtdcsl.Focus()
			End If
			' A negative value is reported unless txtxmlb reads exactly 积分, and the value stays in
			' the box either way.
			If CDbl(txtdcsl.Text.Trim()) < 0 And txtxmlb.Text <> "积分" Then
				MsgBox("积分值小于零!", MsgBoxStyle.Exclamation, "系统提示")
				txtdcsl.Focus()
			Else

			End If
		End If
	End Sub


End Class
