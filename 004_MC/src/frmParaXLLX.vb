' Keeps the repair-type list in table tb_xllx (single column fxllx), in the database named by
' gPara.gstrSvwName, with a grid to browse the names and one text box to add, rename or delete
' one. The buttons switch the form between a browse mode (text box read-only) and an edit mode
' (only Done and Cancel enabled). IsNew and str_mod, set when editing starts, tell cmdDone_Click
' whether to insert or to update, and which old name to update. Every successful write, and every
' delete, ends with bind() so the grid shows the table again.
Imports DBUtility

Public Class frmParaXLLX
    Inherits FormBasePage

    ''' <summary>
    ''' Result of the last bind(); the grid is bound to its first table.
    ''' </summary>
    Dim ds As DataSet
    ''' <summary>
    ''' True after AddNew and False after Modify; chooses insert or update in Done and the wording
    ''' of the abandon prompt in the grid handlers.
    ''' </summary>
    Dim IsNew As Boolean
    Dim CurrentID As Integer

    ''' <summary>
    ''' Trimmed text box value captured when Modify was clicked; it is the old key for the update
    ''' and the value the duplicate check compares against.
    ''' </summary>
    Dim str_mod As String = ""

    ''' <summary>
    ''' Enter (character 13) moves focus forward in tab order without wrapping; the tabStopOnly
    ''' argument is False, so controls that are not tab stops are visited too.
    ''' </summary>
    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = ChrW(13) Then
            Me.SelectNextControl(Me.ActiveControl, True, False, True, False)
        End If
    End Sub

    ''' <summary>
    ''' Loads all names in ascending order, rebinds the grid and copies the first name into the text
    ''' box; on an empty table the text box keeps whatever it held.
    ''' </summary>
    Sub bind()
        Dim sSQL As String
        sSQL = "select fxllx from " & gPara.gstrSvwName.Trim & ".dbo.tb_xllx with(nolock) order by fxllx"
        ds = DbHelperSQL.Query(sSQL)
        DataGridView1.DataSource = ds.Tables(0)
        If ds.Tables(0).Rows.Count > 0 Then
            txtPara.Text = ds.Tables(0).Rows(0).Item("fxllx").ToString.Trim
        End If

    End Sub

    Private Sub frmParaXLLX_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Only the designer column colPara is shown, mapped to fxllx; without this the grid would
        ' add its own columns.
        DataGridView1.AutoGenerateColumns = False
        colPara.DataPropertyName = "fxllx"

        bind()
        ' The form opens in browse mode, so Done is unavailable until Add or Modify is clicked.
        txtPara.ReadOnly = True
        cmdDone.Enabled = False
    End Sub

    Private Sub cmdAddNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddNew.Click
        txtPara.ReadOnly = False
        cmdDone.Enabled = True
        cmdAddNew.Enabled = False
        cmdModify.Enabled = False
        cmdDelete.Enabled = False
        cmdCancel.Enabled = True

        IsNew = True
        txtPara.Text = ""
        txtPara.Focus()
    End Sub

    Private Sub cmdModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdModify.Click
        ' Modify needs a current name, taken from the grid or from bind().
        If txtPara.Text.Trim = "" Then
            MsgBox("没有选择记录!", MsgBoxStyle.Information, "系统提示")
            Exit Sub
        Else
            txtPara.ReadOnly = False
            cmdDone.Enabled = True


            cmdCancel.Enabled = True
            cmdAddNew.Enabled = False
            cmdModify.Enabled = False
            cmdDelete.Enabled = False

            IsNew = False

            txtPara.SelectAll()
            txtPara.Focus()
            ' Captured after the mode switch; cmdDone_Click relies on this value to find the row
            ' being renamed.
            str_mod = txtPara.Text.Trim
        End If

    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Dim sSql As String

        If txtPara.Text.Trim = "" Then Exit Sub
        If (MsgBox("是否确定删除该修理类型【" & txtPara.Text.Trim & "】?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "系统提示") = vbNo) Then Exit Sub

        sSql = "delete from " & gPara.gstrSvwName.Trim & ".dbo.tb_xllx " & _
        "where fxllx='" & txtPara.Text.Replace("'", "''") & "' "
        ' On failure the SQL text is logged; the grid is rebound either way so it shows what the
        ' table actually holds.
        If Not DbHelperSQL.ExecuteSql(sSql) Then
            MsgBox("删除修理类型失败!", MsgBoxStyle.Critical, "系统提示")
            WriteErrorTextNew(Me.Text, "删除修理类型失败:" & sSql.Trim)
        End If
        bind()
        txtPara.Text = ""

    End Sub

    Private Sub cmdDone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDone.Click
        Dim sSql As String
        Dim ds1 As DataSet

        ' Any Exit Sub below leaves the form in edit mode, so the user can correct the name and
        ' press Done again.
        If txtPara.Text.Trim = "" Then
            MsgBox("修理类型不能为空!", MsgBoxStyle.Information, "系统提示")
            txtPara.Focus()
            Exit Sub
        Else


            If IsNew Then
                sSql = "select * from " & gPara.gstrSvwName.Trim & ".dbo.tb_xllx with(nolock) " & _
                "where fxllx='" & txtPara.Text.Trim.Replace("'", "''") & "' "
                ds1 = DbHelperSQL.Query(sSql)
                ' One matching row means the name is taken and nothing is inserted.
                If ds1.Tables(0).Rows.Count = 1 Then
                    MsgBox("修理类型 【" & txtPara.Text.Trim & "】 已经存在!", MsgBoxStyle.Information, "系统提示")
                    Exit Sub
                End If


                sSql = ""
                sSql = sSql & "insert into " & gPara.gstrSvwName.Trim & ".dbo.tb_xllx(fxllx)values('" & txtPara.Text.Trim.Replace("'", "''") & "') "

                If Not DbHelperSQL.ExecuteSql(sSql) Then
                    MsgBox("修理类型 【" & txtPara.Text.Trim & "】 新建失败!", MsgBoxStyle.Information, "系统提示")
                    WriteErrorTextNew(Me.Text, "修理类型新建失败:" & sSql.Trim)
                    Exit Sub
                End If

            Else
                ' An unchanged name skips the check because its only match is the row itself; for
                ' example, str_mod "A" and text "B" with "B" already stored gives a count of 1 and
                ' the rename is refused.
                If txtPara.Text.Trim <> str_mod.Trim Then
                    sSql = "select count(*) from " & gPara.gstrSvwName.Trim & ".dbo.tb_xllx with(nolock) " & _
                    " where fxllx='" & txtPara.Text.Trim.Replace("'", "''") & "' "
                    If Convert.ToInt32(DbHelperSQL.GetSingle(sSql)) <> 0 Then
                        MsgBox("修理类型【" & txtPara.Text.Trim & "】已经被定义!", MsgBoxStyle.Information, "系统提示")
                        txtPara.Focus()
                        Exit Sub
                    End If
                End If

                sSql = ""
                sSql = sSql & "update " & gPara.gstrSvwName.Trim & ".dbo.tb_xllx set fxllx='" & txtPara.Text.Trim.Replace("'", "''") & "' "
                ' The WHERE clause takes the old name from str_mod, the name saved when the
                ' edit began, so moving the grid's current row does not change the target.
                sSql = sSql & "where fxllx='" & str_mod.Trim.Replace("'", "''") & "' "
                If Not DbHelperSQL.ExecuteSql(sSql) Then
                    MsgBox("修理类型 【" & txtPara.Text.Trim & "】 修改失败!", MsgBoxStyle.Information, "系统提示")
                    WriteErrorTextNew(Me.Text, "修理类型修改失败:" & sSql.Trim)
                    Exit Sub
                End If
            End If

            ' Reached only after a successful insert or update; it returns the form to browse
            ' mode.
            bind()

            txtPara.Text = ""

            txtPara.ReadOnly = True
            cmdDone.Enabled = False

            cmdAddNew.Enabled = True
            cmdModify.Enabled = True

            cmdDelete.Enabled = True

            cmdCancel.Enabled = False

        End If
    End Sub

    Private Sub cmdExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' While editing, a click first asks whether to abandon; No ignores the click and keeps the
    ''' edit, Yes restores browse mode and then loads the clicked row. Header clicks give RowIndex
    ''' -1 and load nothing.
    ''' </summary>
    Private Sub DataGridView1_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        Dim sFlag As String = String.Format("")
        If txtPara.ReadOnly = False Then
            If Not IsNew Then
                sFlag = "是否取消修改?"
            Else
                sFlag = "是否取消新建?"
            End If
            If MsgBox(sFlag, MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "系统提示") = MsgBoxResult.Yes Then

                txtPara.ReadOnly = True
                txtPara.Text = ""

                cmdAddNew.Enabled = True
                cmdModify.Enabled = True
                cmdDelete.Enabled = True

                cmdDone.Enabled = False
                cmdCancel.Enabled = False


            Else
                Exit Sub
            End If
        End If
        Try
            If e.RowIndex >= 0 Then
                txtPara.Text = DataGridView1.Rows(e.RowIndex).Cells("colPara").Value.ToString.Trim

            End If
        Catch ee As Exception
            ' Any exception raised while reading the cell is shown in a message box.
            MsgBox(ee.ToString, MsgBoxStyle.Critical, "系统提示")
        End Try


    End Sub

    ''' <summary>
    ''' Same abandon prompt as CellClick, then loads the first entry of SelectedRows, so moving
    ''' through the grid by keyboard keeps the text box in step.
    ''' </summary>
    Private Sub DataGridView1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridView1.KeyUp
        Dim sFlag As String = String.Format("")
        If txtPara.ReadOnly = False Then
            If Not IsNew Then
                sFlag = "是否取消修改?"
            Else
                sFlag = "是否取消新建?"
            End If
            If MsgBox(sFlag, MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "系统提示") = MsgBoxResult.Yes Then

                txtPara.ReadOnly = True
                txtPara.Text = ""

                cmdAddNew.Enabled = True
                cmdModify.Enabled = True
                cmdDelete.Enabled = True

                cmdCancel.Enabled = False
                cmdDone.Enabled = False


            Else
                Exit Sub
            End If
        End If
        Try
            If DataGridView1.SelectedRows.Count >= 1 Then
                txtPara.Text = DataGridView1.SelectedRows.Item(0).Cells("colPara").Value.ToString.Trim

            End If
        Catch ee As Exception
            MsgBox(ee.ToString, MsgBoxStyle.Critical, "系统提示")
        End Try


    End Sub

    ''' <summary>
    ''' Discards the typed text and returns to browse mode without touching the database.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        txtPara.Text = ""

        cmdAddNew.Enabled = True
        cmdModify.Enabled = True
        cmdDelete.Enabled = True

        cmdCancel.Enabled = False

        txtPara.ReadOnly = True
        cmdDone.Enabled = False
    End Sub

    Private Sub txtPara_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtPara.Validating
        ' Runs when focus leaves the text box, so Done reads the trimmed,
        ' QuanJiaoConvert-processed text.
        txtPara.Text = QuanJiaoConvert(txtPara.Text.Trim)
    End Sub

    Private Sub cmbSST_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Reloads the grid and the text box by calling bind().
        bind()
    End Sub
    ' 显示序号
    ' 显示序号

    Private Sub DataGridView1_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles DataGridView1.RowsAdded
        ' Writes 1-based numbers into the row headers. For rows added at index 2 with count 3,
        ' rows 2 to 4 get "3" to "5".
        Dim m As Integer = 0
        For m = 0 To e.RowCount - 1
            Me.DataGridView1.Rows.Item(e.RowIndex + m).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            Me.DataGridView1.Rows.Item(e.RowIndex + m).HeaderCell.Value = (e.RowIndex + m + 1).ToString()
        Next m

        ' Rows after the added block are renumbered as index + 1, so the numbers stay in sequence
        ' when rows are inserted in the middle.
        Dim n As Integer = e.RowIndex + e.RowCount
        For n = n To Me.DataGridView1.Rows.Count - 1
            Me.DataGridView1.Rows.Item(n).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            Me.DataGridView1.Rows.Item(n).HeaderCell.Value = (n + 1).ToString()
        Next n
    End Sub

End Class
