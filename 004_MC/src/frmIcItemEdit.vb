' Adds or edits one row of tb_card_item for the current company code. An empty item number in the
' constructor puts the form in add mode; any other number loads that stored row, with number and
' category locked. Choosing a category generates the next item number from the highest one stored
' for it and fills in the name, and each name change refreshes the pinyin code field. The OK
' handler checks the fields and writes through ExecuteSQLCommand, then locks the form until Cancel
' clears it and re-enables New.
Imports System.Windows.Forms

Public Class frmIcItemEdit
    Inherits FormBasePage

    Dim mflag As String
    Sub New(ByVal xtbh As String)

        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        mstr = xtbh
    End Sub

    ''' <summary>
    ''' Enter moves focus to the next control in tab order, ignoring the tab-stop flag and not
    ''' wrapping at the end. In the remark box the handler returns at once, so Enter does not move
    ''' focus there.
    ''' </summary>
    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = ChrW(Keys.Enter) Then
            If Me.ActiveControl Is Me.txtRemark Then
                Return
            Else
                Me.SelectNextControl(Me.ActiveControl, True, False, True, False)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Item number from the constructor. An empty value selects add mode, and any other value
    ''' selects edit mode, both in Load and in the OK handler.
    ''' </summary>
    Dim mstr As String

    ''' <summary>
    ''' Doubles single quotes so the text can sit inside a quoted SQL literal, so a'b becomes a''b.
    ''' Nothing is returned unchanged.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return value
        Return value.Replace("'", "''")
    End Function

    Private Sub BtnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOk.Click
        Dim ds As DataSet
        Dim strsql As String = ""
        If Me.ckbItemType.Text = "" Then
            MsgBox("项目类别不能为空!", MsgBoxStyle.Exclamation, "系统提示")
            Me.ckbItemType.Focus()
            Exit Sub
        End If
        If Me.txtItemName.Text.Trim = "" Then
            MsgBox("项目名称不能为空!", MsgBoxStyle.Exclamation, "系统提示")
            Me.txtItemName.Focus()
            Exit Sub
        End If
        ' This runs before the prefix check, so an empty item number gets its own message.
        If Me.txtItemNo.Text.Trim = "" Then
            MsgBox("项目编号不能为空!", MsgBoxStyle.Exclamation, "系统提示")
            Me.txtItemNo.Focus()
            Exit Sub
        End If
        '判断项目编号是否以项目类别的拼音代码开始,否则给用户提示
        If Me.txtItemNo.Text.Trim.Length < Me.ckbItemType.Text.Trim.Length OrElse fun_getPY(Me.ckbItemType.Text.Trim).Trim <> Me.txtItemNo.Text.Trim.Substring(0, Me.ckbItemType.Text.Trim.Length) Then
            MsgBox("类别为【" & Me.ckbItemType.Text.Trim & "】的项目编号必须以【" & fun_getPY(Me.ckbItemType.Text.Trim).Trim & "】开始!", MsgBoxStyle.Exclamation, "系统提示")
            Me.txtItemNo.Focus()
            Exit Sub
        End If
        ' Edit mode updates the row found by company code and item number, so the number itself
        ' never changes.
        If mstr <> "" Then
            Me.BtnCancel.Enabled = False
            strsql = "update tb_card_item set fitemname='" + SqlText(txtItemName.Text.Trim) + "',fitemtype='" + SqlText(ckbItemType.Text.Trim) + "',"
            strsql = strsql + vbCrLf + "fgwh='" + SqlText(Me.txtdygw.Text.Trim) + "',fpjdm='" + SqlText(Me.txtDypj.Text) + "',fremark='" + SqlText(txtRemark.Text.Trim) + "',fitempydm='" + SqlText(Me.txtpydm.Text.Trim) + "' "
            strsql = strsql + vbCrLf + "where fcmpno='" + SqlText(gPara.gstrSSTCODE.Trim) + "' and fitemno='" + SqlText(Me.txtItemNo.Text.Trim) + "'" + vbCrLf
            If ExecuteSQLCommand(strsql) = False Then
                MsgBox("更新项目信息失败 ！", MsgBoxStyle.Exclamation, "系统提示")
            End If
            ' The form closes whether or not the update succeeded, so the locking steps below take
            ' effect only after an insert.
            Me.Close()
        Else
            '同一个分店的项目类别+项目名称必须是唯一的
            strsql = "select fitemno from tb_card_item with(nolock) where fcmpno='" + SqlText(gPara.gstrSSTCODE.Trim) + "' and fitemtype='" + SqlText(Me.ckbItemType.Text) + "' and fitemname='" + SqlText(Me.txtItemName.Text.Trim) + "'"
            ds = GetDataset(strsql)
            ' Any existing row with the same category and name stops the insert before anything is
            ' written.
            If ds.Tables(0).Rows.Count > 0 Then
                MsgBox("系统已存在此项目代码，请重新输入!", MsgBoxStyle.Exclamation, "系统提示")
                Me.txtItemNo.Focus()
                Exit Sub
            End If
            strsql = "insert into tb_card_item (fitemno,fitemname,fitemtype,fgwh,fpjdm,fremark,fcmpno,fitempydm) values ("
            strsql = strsql + vbCrLf + "'" + SqlText(Me.txtItemNo.Text.Trim) + "','" + SqlText(Me.txtItemName.Text.Trim) + "','" + SqlText(Me.ckbItemType.Text.Trim) + "',"
            strsql = strsql + vbCrLf + "'" + SqlText(Me.txtdygw.Text.Trim) + "','" + SqlText(Me.txtDypj.Text) + "','" + SqlText(Me.txtRemark.Text.Trim) + "',"
            strsql = strsql + vbCrLf + "'" + SqlText(gPara.gstrSSTCODE.Trim) + "','" + SqlText(Me.txtpydm.Text.Trim) + "')"
            If ExecuteSQLCommand(strsql) = False Then
                MsgBox("项目信息插入失败 ！", MsgBoxStyle.Exclamation, "系统提示")
                Exit Sub
            End If
        End If
        ' After a successful insert the entry fields lock and only Cancel stays enabled; Cancel
        ' then clears the form for the next item.
        Me.txtItemNo.ReadOnly = True
        Me.txtItemName.ReadOnly = True
        Me.ckbItemType.Enabled = False
        Me.txtdygw.ReadOnly = True
        Me.txtDypj.ReadOnly = True
        Me.txtRemark.ReadOnly = True
        Me.CheckBox1.Enabled = False
        Me.BtnCancel.Enabled = True
        Me.BtnOk.Enabled = False
    End Sub

    Private Sub frmIcItemEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ds As DataSet
        Dim strsql As String = ""
        ' Fills the category list from tb_card_itemtype in fpxh order for this company, then
        ' preselects the default category.
        subAddCmb("select fitemtype from tb_card_itemtype where fcmpno='" + SqlText(gPara.gstrSSTCODE.Trim) + "' order by fpxh", ckbItemType, False)   '项目类别
        Me.ckbItemType.Text = "礼品"
        If mstr <> "" Then
            Me.txtItemNo.ReadOnly = True
            strsql = "select * from tb_card_item with(nolock) where fcmpno='" + SqlText(gPara.gstrSSTCODE) + "' and fitemno='" + SqlText(mstr) + "'"
            ds = GetDataset(strsql)
            ' A failed query only shows the message; the form stays open with empty fields.
            If ds Is Nothing Then
                MsgBox("加载项目信息失败", MsgBoxStyle.Critical, "系统提示")
            End If
            If ds IsNot Nothing AndAlso ds.Tables(0).Rows.Count > 0 Then
                ' The category is assigned first, and the stored number and name are written after
                ' it. Any values the category-change handler generates are therefore replaced by
                ' the stored ones.
                Me.ckbItemType.Text = ds.Tables(0).Rows(0).Item("fitemtype").ToString().Trim
                Me.txtItemName.Text = ds.Tables(0).Rows(0).Item("fitemname").ToString().Trim
                Me.txtdygw.Text = ds.Tables(0).Rows(0).Item("fgwh").ToString().Trim
                Me.txtDypj.Text = ds.Tables(0).Rows(0).Item("fpjdm").ToString()
                Me.txtRemark.Text = ds.Tables(0).Rows(0).Item("fremark").ToString().Trim
                Me.txtpydm.Text = ds.Tables(0).Rows(0).Item("fitempydm").ToString().Trim
                Me.txtItemNo.Text = ds.Tables(0).Rows(0).Item("fitemno").ToString().Trim
            End If
            Me.ckbItemType.Enabled = False
            Me.btnNew.Enabled = False
            Me.txtItemName.Focus()
        Else
            ' Add mode first locks every field and then calls the New handler. That handler
            ' unlocks only the name and remark, so the category and number stay fixed.
            Me.btnNew.Enabled = True
            Me.BtnOk.Enabled = False
            Me.BtnCancel.Enabled = False
            Me.txtItemNo.ReadOnly = True
            Me.txtItemName.ReadOnly = True
            Me.ckbItemType.Enabled = False
            Me.txtdygw.ReadOnly = True
            Me.txtDypj.ReadOnly = True
            Me.txtRemark.ReadOnly = True
            Me.btndypj.Enabled = False
            Me.btndygw.Enabled = False
            btnNew_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        ' Clears every field and returns to the idle state, where only New is enabled. The pinyin
        ' code is cleared too, because name changes alone refresh it.
        Me.txtItemNo.Text = ""
        Me.txtItemNo.ReadOnly = True
        Me.txtItemName.Text = ""
        Me.txtItemName.ReadOnly = True
        Me.ckbItemType.Text = Nothing
        Me.ckbItemType.Enabled = False
        Me.txtdygw.Text = ""
        Me.btndygw.Enabled = False
        Me.txtDypj.Text = ""
        Me.btndypj.Enabled = False
        Me.txtRemark.Text = ""
        Me.txtRemark.ReadOnly = True
        Me.txtpydm.Text = ""
        Me.btnNew.Enabled = True
        Me.BtnOk.Enabled = False
        Me.BtnCancel.Enabled = False
    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Unlocks the name and remark and resets the category to the default. In edit mode Load
    ''' disables this button.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Me.btnNew.Enabled = False
        Me.BtnCancel.Enabled = True
        Me.BtnOk.Enabled = True
        Me.txtItemName.ReadOnly = False
        Me.txtRemark.ReadOnly = False
        Me.ckbItemType.Text = "礼品"
        Me.txtItemName.Focus()
    End Sub

    Private Sub txtItemNo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtItemNo.Validating
        ' When focus leaves the box, the trimmed item number is passed through QuanJiaoConvert.
        Me.txtItemNo.Text = QuanJiaoConvert(Me.txtItemNo.Text.Trim)
    End Sub

    Private Sub txtItemName_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtItemName.Validating

    End Sub

    Private Sub txtRemark_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtRemark.Validating
        Me.txtRemark.Text = QuanJiaoConvert(Me.txtRemark.Text.Trim)
    End Sub

    Private Sub btndygw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btndygw.Click
        If Me.txtdygw.Text Is Nothing Then
            Me.txtdygw.Text = "''"
        End If
        ' Opens the lookup with code XLGW and the current text as a modal dialog, then reads its
        ' result from PWTSH once it has closed.
        Dim f As frmIcLook = New frmIcLook("XLGW", Me.txtdygw.Text, "True")
        f.ShowDialog()
        f.Dispose()
        ' A result shorter than two characters clears the field. Otherwise quotes are removed and
        ' commas become pipes, so 'A','B' is stored as A|B.
        If PWTSH.Trim.Length < 2 Then
            Me.txtdygw.Text = ""
        Else
            Me.txtdygw.Text = PWTSH.Replace("'", "").Replace(",", "|")
        End If
    End Sub

    Private Sub btndypj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btndypj.Click
        If Me.txtDypj.Text Is Nothing Then
            Me.txtDypj.Text = "''"
        End If
        ' Works like the other lookup button, but uses the SYPJ code and fills the txtDypj field.
        Dim f As frmIcLook = New frmIcLook("SYPJ", Me.txtDypj.Text, "True")
        f.ShowDialog()
        f.Dispose()
        If PWTSH.Trim.Length < 2 Then
            Me.txtDypj.Text = ""
        Else
            Me.txtDypj.Text = PWTSH.Replace("'", "").Replace(",", "|")
        End If
    End Sub


    Private Sub ckbItemType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ckbItemType.SelectedIndexChanged
        ' An empty category is ignored, which also covers Cancel setting the text to Nothing.
        If Me.ckbItemType.Text.Trim.Length = 0 Then Exit Sub
        ' Gift items take a typed name. Cash gets a fixed name, and any other category uses its
        ' own text as the name. Every assignment here goes through TextChanged, which updates the
        ' pinyin code.
        Me.txtItemNo.Text = GetItemNo()

        If Me.ckbItemType.Text = "礼品" Then
            Me.txtItemName.ReadOnly = False
            Me.txtItemName.Text = ""
        Else
            Me.txtItemName.ReadOnly = True
            If Me.ckbItemType.Text = "现金" Then
                Me.txtItemName.Text = "预充值"
            Else
                Me.txtItemName.Text = Me.ckbItemType.Text.Trim
            End If
        End If
    End Sub

    Private Function GetItemNo()
        Dim ds As DataSet
        Dim item_no As String = ""
        Dim NewNum As Integer = 0
        Dim strsql As String = ""
        ' Takes the highest stored number for this company and category, and gets an empty string
        ' when none exists, so the count starts at 1.
        strsql = "select isnull(max(fitemno),'')as fitemno from tb_card_item with(nolock) where fcmpno='" + SqlText(gPara.gstrSSTCODE.Trim) + "' and "
        strsql = strsql + " fitemtype='" + SqlText(Me.ckbItemType.Text.Trim) + "' " + vbCrLf
        ds = GetDataset(strsql)
        If ds.Tables(0).Rows.Count = 0 Then
            NewNum = 1
        Else
            If ds.Tables(0).Rows(0).Item("fitemno").ToString().Trim = "" Then
                NewNum = 1
            Else
                ' Reads the numeric part between the prefix and position 8. For a two-character
                ' category, "LP000012" yields "000012", which is 12, so the new count is 13.
                NewNum = CInt(ds.Tables(0).Rows(0).Item("fitemno").ToString().Substring(Me.ckbItemType.Text.Trim.Length, 8 - Me.ckbItemType.Text.Trim.Length)) + 1
            End If
        End If
        ' Pads the count to four digits, so 13 becomes "0013".
        If NewNum <= 9 Then
            item_no = "000" + NewNum.ToString()
        End If
        If NewNum >= 10 And NewNum <= 99 Then
            item_no = "00" + NewNum.ToString()
        End If
        If NewNum >= 100 And NewNum <= 999 Then
            item_no = "0" + NewNum.ToString()
        End If
        If NewNum >= 1000 And NewNum <= 9999 Then
            item_no = NewNum.ToString()
        End If
        ' Adds the prefix and zero padding for categories of two to four characters. Other lengths
        ' get no prefix. With a two-character category, the count 13 gives LP + "00" + "0013" =
        ' "LP000013".
        If Me.ckbItemType.Text.Trim.Length = 2 Then
            item_no = fun_getPY(Me.ckbItemType.Text.Trim) + "00" + item_no
        End If
        If Me.ckbItemType.Text.Trim.Length = 3 Then
            item_no = fun_getPY(Me.ckbItemType.Text.Trim) + "0" + item_no
        End If
        If Me.ckbItemType.Text.Trim.Length = 4 Then
            item_no = fun_getPY(Me.ckbItemType.Text.Trim) + item_no
        End If
        Return item_no
    End Function

    Private Sub txtItemName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtItemName.TextChanged
        ' Assigning Text here raises TextChanged again, until the text no longer changes. Spaces
        ' are kept while typing, and the pinyin code always follows the name.
        Me.txtItemName.Text = QuanJiaoConvert(Me.txtItemName.Text)
        Me.txtpydm.Text = fun_getPY(Me.txtItemName.Text.Trim)
    End Sub
End Class
