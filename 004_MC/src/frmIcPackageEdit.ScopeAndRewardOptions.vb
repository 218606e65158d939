' Edits the calculation rules, validity limits and usage scope of one item in a package. Lookup
' buttons open a modal frmIcLook and copy the shared PWTSH result into a text box. Double-clicking
' a grid row loads that row into the editor controls. Four radio buttons choose a calculation
' mode: that mode's fields are unlocked and the other modes' fields are locked and zeroed.
' Checkboxes and a mode combo switch the validity limit between a day count and a fixed date.
' Control events fire while values are assigned, so the loader sets radios and modes before it
' writes the row's values.
Option Strict Off
Option Explicit On


Partial Public Class frmIcPackageEdit
    Inherits FormBasePage


    ''' <summary>
    ''' Puts the form into a view-only state. It locks every pricing, calculation-mode, validity and
    ''' scope control and disables OK and the btnZhIn and btnZhDel buttons. A caller that still
    ''' wants rows to be browsable must enable the grid again afterwards, as the double-click
    ''' handler does.
    ''' </summary>
    Private Sub InitEnable()
        txtdj.ReadOnly = True
        txtsl.ReadOnly = True
        txtyhje.ReadOnly = True
        txtyhbl.ReadOnly = True
        txtzhje.ReadOnly = True

        DGViewQuery.Enabled = False

        txtxmbh.ReadOnly = True
        txtxmmc.ReadOnly = True

        BtnOk.Enabled = False

        txttcmc.ReadOnly = True
        dtpzdrq.Enabled = False
        cmbzdr.Enabled = False

        txtmax.ReadOnly = True
        txtmin.ReadOnly = True
        txtJesx.ReadOnly = True
        txtjexx.ReadOnly = True
        txtJesx.ReadOnly = True
        txtjexx.ReadOnly = True

        txtminBl.ReadOnly = True
        txtMaxBl.ReadOnly = True
        txtdcslbl.ReadOnly = True
        txtdcslFw.ReadOnly = True
        txtDcslJe.ReadOnly = True

        ckbxmyxqxz.Enabled = False
        NumericUpDown1.ReadOnly = True
        cmbxzfs.Enabled = False
        dtpjzrq.Enabled = False
        rbtC.Enabled = False
        rbtBl.Enabled = False
        rbtFw.Enabled = False
        rbtJe.Enabled = False

        txtdcsl.ReadOnly = True
        txtcyje.ReadOnly = True
        txtRemark.ReadOnly = True


        btnZhIn.Enabled = False
        btnZhDel.Enabled = False
        ckbtcyxqxz.Enabled = False
        dtpB.Enabled = False
        dtpE.Enabled = False
        chkTcsel.Enabled = False
    End Sub


    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Close()
    End Sub



    ''' <summary>
    ''' Every lookup button here follows one pattern. The box's current text goes to a modal
    ''' frmIcLook with a lookup code, here "SYRY". After the dialog is disposed, PWTSH is read. A
    ''' trimmed result under two characters clears the box. Otherwise quotes are removed and commas
    ''' become pipes, so "'A','B'" is stored as "A|B".
    ''' </summary>
    Private Sub btnyyry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnyyry.Click
        Dim frm As frmIcLook
        Dim FindText As String = ""
        Dim Sp As String = ""


        If Me.txtsyry.Text Is Nothing Then
            Me.txtsyry.Text = "''"
        End If

        frm = New frmIcLook("SYRY", Me.txtsyry.Text.ToString.Trim, "")
        frm.ShowDialog()
        frm.Dispose()
        ' The length test runs before the quotes are removed, so a value of exactly two quote
        ' characters passes it and then becomes an empty box after the replacements.
        If (PWTSH.Trim.Length < 2) Then
            Me.txtsyry.Text = ""
        Else
            Me.txtsyry.Text = PWTSH.Replace("'", "").Replace(",", "|").Trim
        End If
    End Sub

    ''' <summary>
    ''' Same lookup pattern as btnyyry, using code "HYJB" for txthyjb.
    ''' </summary>
    Private Sub btnHyjb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHyjb.Click
        Dim frm As frmIcLook
        Dim FindText As String = ""
        Dim Sp As String = ""


        If Me.txthyjb.Text Is Nothing Then
            Me.txthyjb.Text = "''"
        End If

        frm = New frmIcLook("HYJB", Me.txthyjb.Text.ToString.Trim, "")
        frm.ShowDialog()
        frm.Dispose()
        If (PWTSH.Trim.Length < 2) Then
            Me.txthyjb.Text = ""
        Else
            Me.txthyjb.Text = PWTSH.Replace("'", "").Replace(",", "|").Trim
        End If
    End Sub

    ''' <summary>
    ''' Same lookup pattern, using code "CXDL" for txtcxdl.
    ''' </summary>
    Private Sub btncxdl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btncxdl.Click
        Dim frm As frmIcLook
        Dim FindText As String = ""
        Dim Sp As String = ""


        If Me.txtcxdl.Text Is Nothing Then
            Me.txtcxdl.Text = "''"
        End If

        frm = New frmIcLook("CXDL", Me.txtcxdl.Text.ToString.Trim, "")
        frm.ShowDialog()
        frm.Dispose()
        If (PWTSH.Trim.Length < 2) Then
            Me.txtcxdl.Text = ""
        Else
            Me.txtcxdl.Text = PWTSH.Replace("'", "").Replace(",", "|").Trim
        End If
    End Sub

    ''' <summary>
    ''' Same lookup pattern, using code "SYYW" for txtsyyw.
    ''' </summary>
    Private Sub btnSyyw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSyyw.Click
        Dim frm As frmIcLook
        Dim FindText As String = ""
        Dim Sp As String = ""


        If Me.txtsyyw.Text Is Nothing Then
            Me.txtsyyw.Text = "''"
        End If

        frm = New frmIcLook("SYYW", Me.txtsyyw.Text.ToString.Trim, "")
        frm.ShowDialog()
        frm.Dispose()
        If (PWTSH.Trim.Length < 2) Then
            Me.txtsyyw.Text = ""
        Else
            Me.txtsyyw.Text = PWTSH.Replace("'", "").Replace(",", "|").Trim
        End If
    End Sub

    ''' <summary>
    ''' Reuses lookup code "SYYW", but the result goes to the item-level box txtxmsyyw.
    ''' </summary>
    Private Sub btnxmsyyw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnxmsyyw.Click
        Dim frm As frmIcLook
        Dim FindText As String = ""
        Dim Sp As String = ""


        If Me.txtxmsyyw.Text Is Nothing Then
            Me.txtxmsyyw.Text = "''"
        End If

        frm = New frmIcLook("SYYW", Me.txtxmsyyw.Text.ToString.Trim, "")
        frm.ShowDialog()
        frm.Dispose()
        If (PWTSH.Trim.Length < 2) Then
            Me.txtxmsyyw.Text = ""
        Else
            Me.txtxmsyyw.Text = PWTSH.Replace("'", "").Replace(",", "|").Trim
        End If
    End Sub

    ''' <summary>
    ''' Same lookup pattern, using code "XLLX" for txtxllx.
    ''' </summary>
    Private Sub btnxllx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnxllx.Click
        Dim frm As frmIcLook
        Dim FindText As String = ""
        Dim Sp As String = ""


        If Me.txtxllx.Text Is Nothing Then
            Me.txtxllx.Text = "''"
        End If

        frm = New frmIcLook("XLLX", Me.txtxllx.Text.ToString.Trim, "")
        frm.ShowDialog()
        frm.Dispose()
        If (PWTSH.Trim.Length < 2) Then
            Me.txtxllx.Text = ""
        Else
            Me.txtxllx.Text = PWTSH.Replace("'", "").Replace(",", "|").Trim
        End If
    End Sub

    ''' <summary>
    ''' Reuses lookup code "HYJB" for the item-level box txtxmhyjb.
    ''' </summary>
    Private Sub btnxmhyjb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnxmhyjb.Click
        Dim frm As frmIcLook
        Dim FindText As String = ""
        Dim Sp As String = ""


        If Me.txtxmhyjb.Text Is Nothing Then
            Me.txtxmhyjb.Text = "''"
        End If

        frm = New frmIcLook("HYJB", Me.txtxmhyjb.Text.ToString.Trim, "")
        frm.ShowDialog()
        frm.Dispose()
        If (PWTSH.Trim.Length < 2) Then
            Me.txtxmhyjb.Text = ""
        Else
            Me.txtxmhyjb.Text = PWTSH.Replace("'", "").Replace(",", "|").Trim
        End If
    End Sub

    ''' <summary>
    ''' Copies the selected grid row into the item editor. It does nothing when the grid is empty or
    ''' no row is selected. Every value is read by column name, so renaming a grid column breaks
    ''' this load.
    ''' </summary>
    Private Sub DGViewQuery_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGViewQuery.CellDoubleClick
        Dim sCalcType As String = ""
        If DGViewQuery.RowCount = 0 Or DGViewQuery.SelectedRows.Count = 0 Then Exit Sub
        txtxmbh.Text = DGViewQuery.SelectedRows(0).Cells("colitemno").Value.ToString.Trim
        txtxmmc.Text = DGViewQuery.SelectedRows(0).Cells("colitemname").Value.ToString.Trim
        txtdj.Text = DGViewQuery.SelectedRows(0).Cells("colprice").Value.ToString.Trim
        txtsl.Text = DGViewQuery.SelectedRows(0).Cells("colqty").Value.ToString.Trim
        txtyhbl.Text = DGViewQuery.SelectedRows(0).Cells("coldiscrate").Value.ToString.Trim
        txtyhje.Text = DGViewQuery.SelectedRows(0).Cells("coldiscmoney").Value.ToString.Trim
        txtzhje.Text = DGViewQuery.SelectedRows(0).Cells("colamoney").Value.ToString.Trim
        txtxmlb.Text = DGViewQuery.SelectedRows(0).Cells("colitemtype").Value.ToString.Trim


        ' The calculation-type text selects one of four branches. Any other text leaves the mode
        ' radios and their fields as they were.
        sCalcType = DGViewQuery.SelectedRows(0).Cells("colcalctype").Value.ToString.Trim

        ' The radio is set first so its CheckedChanged handlers can unlock this group and zero the
        ' others before the row's rate is written. The explicit InitValue calls zero the other
        ' groups again in case the radio was already checked and no event fired.
        If sCalcType = "按次" Then
            rbtC.Checked = True
            txtdcsl.Text = DGViewQuery.SelectedRows(0).Cells("colcalcrate").Value.ToString.Trim
            InitValueBl()
            InitValueFw()
            InitValueJe()
        End If

        ' Range mode loads the rate together with the minimum and maximum amounts into the Fw
        ' boxes.
        If sCalcType = "范围" Then
            rbtFw.Checked = True
            txtdcslFw.Text = DGViewQuery.SelectedRows(0).Cells("colcalcrate").Value.ToString.Trim
            txtmin.Text = DGViewQuery.SelectedRows(0).Cells("colminmoney").Value.ToString.Trim
            txtmax.Text = DGViewQuery.SelectedRows(0).Cells("colmaxmoney").Value.ToString.Trim
            InitValueBl()
            InitValueC()
            InitValueJe()
        End If

        ' Ratio mode fills the Bl boxes the same way from the rate and amount-limit columns.
        If sCalcType = "比率" Then
            rbtBl.Checked = True
            txtdcslbl.Text = DGViewQuery.SelectedRows(0).Cells("colcalcrate").Value.ToString.Trim
            txtminBl.Text = DGViewQuery.SelectedRows(0).Cells("colminmoney").Value.ToString.Trim
            txtMaxBl.Text = DGViewQuery.SelectedRows(0).Cells("colmaxmoney").Value.ToString.Trim
            InitValueC()
            InitValueFw()
            InitValueJe()
        End If

        ' Unlike the other branches, no explicit InitValue calls follow here, so the other groups
        ' are zeroed only through the radio events.
        If sCalcType = "金额" Then
            rbtJe.Checked = True
            txtDcslJe.Text = DGViewQuery.SelectedRows(0).Cells("colcalcrate").Value.ToString.Trim
            txtcyje.Text = DGViewQuery.SelectedRows(0).Cells("colcalcmoney").Value.ToString.Trim
        End If


        ' "是" in colvalidlimit turns the validity limit on. The direct call to
        ' cmbxzfs_SelectedIndexChanged applies the current mode's layout even when ticking the box
        ' raised no event.
        If DGViewQuery.SelectedRows(0).Cells("colvalidlimit").Value.ToString.Trim = "是" Then
            ckbxmyxqxz.Checked = True
            cmbxzfs.Enabled = True
            cmbxzfs_SelectedIndexChanged(Nothing, Nothing)
        Else
            ckbxmyxqxz.Checked = False
            cmbxzfs.Enabled = False
            NumericUpDown1.ReadOnly = True
            dtpjzrq.Enabled = False
        End If

        ' The mode is assigned before the day count and date. Any defaults the mode handler may
        ' write, 365 days or a date one year ahead, are then replaced by the row's own values.
        cmbxzfs.Text = DGViewQuery.SelectedRows(0).Cells("collimittype").Value.ToString.Trim
        ' Because Option Strict is Off, the trimmed string is converted to a number implicitly. A
        ' non-numeric cell, or a count outside the control's Minimum and Maximum, throws.
        NumericUpDown1.Value = DGViewQuery.SelectedRows(0).Cells("colvaliddays").Value.ToString.Trim
        dtpjzrq.Value = DateOrToday(DGViewQuery.SelectedRows(0).Cells("collimitdate").Value)
        txtxmsyyw.Text = DGViewQuery.SelectedRows(0).Cells("colopername").Value.ToString.Trim

        txtxllx.Text = DGViewQuery.SelectedRows(0).Cells("colxllx").Value.ToString.Trim
        txtxmhyjb.Text = DGViewQuery.SelectedRows(0).Cells("colclsno").Value.ToString.Trim


        txtJesx.Text = DGViewQuery.SelectedRows(0).Cells("coljesx").Value.ToString.Trim
        txtjexx.Text = DGViewQuery.SelectedRows(0).Cells("coljexx").Value.ToString.Trim

        ' mItemtype keeps the item type for use elsewhere in the class, next to the copy shown in
        ' txtxmlb.
        mItemtype = DGViewQuery.SelectedRows(0).Cells("colitemtype").Value.ToString.Trim

        ' IIf returns an Object, which is converted to Boolean here under Option Strict Off.
        chkCylj.Checked = IIf(DGViewQuery.SelectedRows(0).Cells("colCyjflj").Value.ToString.Trim = "是", True, False)

        ' Only item number "JF000001" shows chkCylj. For other items the box is hidden, but its
        ' checked state still comes from the row.
        If txtxmbh.Text = "JF000001" Then
            chkCylj.Visible = True
            chkCylj.Enabled = True
        Else
            chkCylj.Visible = False
        End If

        ' Editing is enabled for the loaded row, and mstrMod = "Mod" marks that the editor now
        ' holds an existing row.
        btnZhIn.Enabled = True
        btnZhDel.Enabled = True
        ckbxmyxqxz.Enabled = True

        txtJesx.ReadOnly = False
        txtjexx.ReadOnly = False
        mstrMod = "Mod"

        ' A non-empty mstrFlag locks the form through InitEnable. This runs after the enabling
        ' above, so it overrides it. Only the grid is enabled again, so other rows can still be
        ' opened.
        If mstrFlag <> "" Then
            InitEnable()
            DGViewQuery.Enabled = True
        End If

        ' Item type "现金" always ends with mode "指定日期", the fixed date in the code, and both
        ' controls locked. Because this runs last, it overrides the mode and date loaded from the
        ' row.
        If txtxmlb.Text.Trim = "现金" Then
            cmbxzfs.Text = "指定日期"
            cmbxzfs.Enabled = False
            dtpjzrq.Value = #12/31/2050#
            dtpjzrq.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Switches the validity layout. "可变日期" shows the day spinner with a default of 365 and hides
    ''' the date. "指定日期" shows the date, defaulting to one year after modPublic.GetDateTime, and
    ''' zeroes the hidden spinner. Any other text changes nothing.
    ''' </summary>
    Private Sub cmbxzfs_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbxzfs.SelectedIndexChanged
        If Me.cmbxzfs.Text.Trim = "可变日期" Then
            NumericUpDown1.ReadOnly = False
            dtpjzrq.Enabled = False
            ' The date is reset to the current time even though it is hidden, so a date left over
            ' from the other mode does not remain.
            dtpjzrq.Value = modPublic.GetDateTime
            Label8.Visible = False
            dtpjzrq.Visible = False
            Label7.Visible = True
            NumericUpDown1.Visible = True
            NumericUpDown1.Value = 365
            Label21.Visible = True
        End If

        If Me.cmbxzfs.Text.Trim = "指定日期" Then
            NumericUpDown1.ReadOnly = True
            NumericUpDown1.Value = 0
            dtpjzrq.Value = modPublic.GetDateTime.AddYears(1)
            dtpjzrq.Enabled = True
            Label8.Visible = True
            dtpjzrq.Visible = True
            Label7.Visible = False
            NumericUpDown1.Visible = False
            Label21.Visible = False
        End If


    End Sub

    ''' <summary>
    ''' Both branches reset the mode to "可变日期" and the day count to 0. They differ only in whether
    ''' the combo and spinner can be edited. Setting the mode text may raise the combo handler,
    ''' which writes 365, so the 0 written afterwards is what remains.
    ''' </summary>
    Private Sub ckbxmyxqxz_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbxmyxqxz.CheckedChanged
        If ckbxmyxqxz.Checked Then
            cmbxzfs.Enabled = True
            cmbxzfs.Text = "可变日期"
            NumericUpDown1.ReadOnly = False
            NumericUpDown1.Value = 0
        Else
            cmbxzfs.Enabled = False
            cmbxzfs.Text = "可变日期"
            NumericUpDown1.ReadOnly = True
            NumericUpDown1.Value = 0
        End If
    End Sub

    ''' <summary>
    ''' Package-level validity: ticking enables the start and end pickers, and unticking locks both
    ''' and resets them to the current time.
    ''' </summary>
    Private Sub ckbtcyxqxz_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbtcyxqxz.CheckedChanged
        If ckbtcyxqxz.Checked Then
            dtpB.Enabled = True
            dtpE.Enabled = True
        Else
            dtpB.Enabled = False
            dtpE.Enabled = False
            dtpB.Value = modPublic.GetDateTime
            dtpE.Value = modPublic.GetDateTime
        End If
    End Sub


    Private Sub NumericUpDown1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown1.ValueChanged
    End Sub


    ''' <summary>
    ''' Each InitValue helper writes "0.00" into every box of one calculation-mode group.
    ''' </summary>
    Private Sub InitValueC()
        txtdcsl.Text = "0.00"
    End Sub
    Private Sub InitValueFw()
        txtmax.Text = "0.00"
        txtmin.Text = "0.00"
        txtdcslFw.Text = "0.00"
    End Sub
    Private Sub InitValueBl()
        txtminBl.Text = "0.00"
        txtMaxBl.Text = "0.00"
        txtdcslbl.Text = "0.00"
    End Sub
    Private Sub InitValueJe()
        txtcyje.Text = "0.00"
        txtDcslJe.Text = "0.00"
    End Sub


    ''' <summary>
    ''' Each Enable helper unlocks its group's boxes for the flag "T" and locks them for any other
    ''' flag.
    ''' </summary>
    Private Sub EnableC(ByVal strFlag As String)
        If strFlag = "T" Then
            txtdcsl.ReadOnly = False
        Else
            txtdcsl.ReadOnly = True
        End If
    End Sub

    Private Sub EnableFw(ByVal strFlag As String)
        If strFlag = "T" Then
            txtmax.ReadOnly = False
            txtmin.ReadOnly = False
            txtdcslFw.ReadOnly = False
        Else
            txtmax.ReadOnly = True
            txtmin.ReadOnly = True
            txtdcslFw.ReadOnly = True
        End If
    End Sub

    Private Sub EnableBl(ByVal strFlag As String)
        If strFlag = "T" Then
            txtminBl.ReadOnly = False
            txtMaxBl.ReadOnly = False
            txtdcslbl.ReadOnly = False
        Else
            txtminBl.ReadOnly = True
            txtMaxBl.ReadOnly = True
            txtdcslbl.ReadOnly = True
        End If
    End Sub

    Private Sub EnableJe(ByVal strFlag As String)
        If strFlag = "T" Then
            txtcyje.ReadOnly = False
            txtDcslJe.ReadOnly = False
        Else
            txtcyje.ReadOnly = True
            txtDcslJe.ReadOnly = True
        End If
    End Sub

    ''' <summary>
    ''' A change within the radio group raises two handlers: one for the radio that lost its check,
    ''' which locks and zeroes its own group, and one for the radio that gained it. For example,
    ''' moving from rbtFw to rbtBl runs rbtFw's Else branch and then rbtBl's checked branch.
    ''' </summary>
    Private Sub rbtC_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtC.CheckedChanged
        If rbtC.Checked Then
            EnableC("T")
            EnableFw("F")
            EnableBl("F")
            EnableJe("F")
            InitValueFw()
            InitValueBl()
            InitValueJe()
            txtdcsl.Focus()
        Else
            EnableC("F")
            InitValueC()
        End If
    End Sub

    Private Sub rbtFw_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtFw.CheckedChanged
        If rbtFw.Checked Then
            EnableC("F")
            EnableFw("T")
            EnableBl("F")
            EnableJe("F")
            InitValueC()
            InitValueBl()
            InitValueJe()
            txtmin.Focus()
        Else
            EnableFw("F")
            InitValueFw()
        End If
    End Sub

    Private Sub rbtBl_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtBl.CheckedChanged
        If rbtBl.Checked Then
            EnableC("F")
            EnableFw("F")
            EnableBl("T")
            EnableJe("F")
            InitValueC()
            InitValueFw()
            InitValueJe()
            txtminBl.Focus()
        Else
            EnableBl("F")
            InitValueBl()
        End If
    End Sub

    Private Sub rbtJe_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtJe.CheckedChanged
        If rbtJe.Checked Then
            EnableC("F")
            EnableFw("F")
            EnableBl("F")
            EnableJe("T")
            InitValueC()
            InitValueBl()
            InitValueFw()
            txtcyje.Focus()
        Else
            EnableJe("F")
            InitValueJe()
        End If
    End Sub


    ''' <summary>
    ''' Filters single keystrokes. It accepts characters that Char.IsNumber treats as numeric, '.',
    ''' '-' and Backspace, and swallows the rest. Each key is judged alone, so text such as "1..2"
    ''' can still be typed.
    ''' </summary>
    Private Sub txtdcslFw_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtdcslFw.KeyPress
        If Not (Char.IsNumber(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Or e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Back)) Then '输入的是小点(.)或退格键时
            e.Handled = True '设置KeyPress事件已处理，不再处理Windows消息.
        End If
    End Sub

    Private Sub txtdcslbl_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtdcslbl.KeyPress
        If Not (Char.IsNumber(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Or e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Back)) Then '输入的是小点(.)或退格键时
            e.Handled = True '设置KeyPress事件已处理，不再处理Windows消息.
        End If
    End Sub

    Private Sub txtDcslJe_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDcslJe.KeyPress
        If Not (Char.IsNumber(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Or e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Back)) Then '输入的是小点(.)或退格键时
            e.Handled = True '设置KeyPress事件已处理，不再处理Windows消息.
        End If
    End Sub

    ''' <summary>
    ''' The ratio limit boxes accept only numeric characters and Backspace, so neither a decimal
    ''' point nor a sign can be typed.
    ''' </summary>
    Private Sub txtminBl_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtminBl.KeyPress
        If Not (Char.IsNumber(e.KeyChar) Or e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Back)) Then
            e.Handled = True '设置KeyPress事件已处理，不再处理Windows消息.
        End If
    End Sub

    Private Sub txtMaxBl_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMaxBl.KeyPress
        If Not (Char.IsNumber(e.KeyChar) Or e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Back)) Then
            e.Handled = True '设置KeyPress事件已处理，不再处理Windows消息.
        End If
    End Sub

    ''' <summary>
    ''' The text goes through QuanJiaoConvert first. An empty box becomes "0" and the method returns
    ''' without comparing. Non-numeric text shows a message, resets to "0" and still goes on to the
    ''' comparison. A minimum of 500 against a maximum of 300 warns, but against a maximum of 0 it
    ''' does not. e.Cancel is never set, so focus can still leave after a warning.
    ''' </summary>
    Private Sub txtminBl_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtminBl.Validating
        txtminBl.Text = QuanJiaoConvert(txtminBl.Text.Trim)

        If txtminBl.Text.Trim = "" Then txtminBl.Text = "0" : Exit Sub

        If Not IsNumeric(txtminBl.Text.Trim) Then MsgBox("输入格式错误!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "系统提示") : txtminBl.Text = "0" : txtminBl.Focus()

        If CDbl(txtMaxBl.Text.Trim) < CDbl(txtminBl.Text.Trim) And CDbl(txtMaxBl.Text.Trim) <> 0 Then MsgBox("参与金额下限高于参与金额上限!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "系统提示") : txtminBl.Focus() : Exit Sub

    End Sub

    ''' <summary>
    ''' An empty box becomes "0" and returns without comparing, but a typed 0 is compared. A maximum
    ''' of 0 against a minimum of 100 therefore warns here, unlike the check on the minimum side.
    ''' </summary>
    Private Sub txtMaxBl_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtMaxBl.Validating
        txtMaxBl.Text = QuanJiaoConvert(txtMaxBl.Text.Trim)

        If txtMaxBl.Text.Trim = "" Then txtMaxBl.Text = "0" : Exit Sub
        If Not IsNumeric(txtMaxBl.Text.Trim) Then MsgBox("输入格式错误!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "系统提示") : txtMaxBl.Text = "0" : txtMaxBl.Focus()
        If CDbl(txtMaxBl.Text.Trim) < CDbl(txtminBl.Text.Trim) Then MsgBox("参与金额下限高于参与金额上限!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "系统提示") : txtMaxBl.Focus() : Exit Sub

    End Sub


    ''' <summary>
    ''' Same lookup pattern with code "XLLX", but the result goes to the package-level box
    ''' txtXllxTC.
    ''' </summary>
    Private Sub btnXllxTC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnXllxTC.Click
        Dim frm As frmIcLook
        Dim FindText As String = ""
        Dim Sp As String = ""


        If Me.txtXllxTC.Text Is Nothing Then
            Me.txtXllxTC.Text = "''"
        End If

        frm = New frmIcLook("XLLX", Me.txtXllxTC.Text.ToString.Trim, "")
        frm.ShowDialog()
        frm.Dispose()
        If (PWTSH.Trim.Length < 2) Then
            Me.txtXllxTC.Text = ""
        Else
            Me.txtXllxTC.Text = PWTSH.Replace("'", "").Replace(",", "|").Trim
        End If
    End Sub
End Class
