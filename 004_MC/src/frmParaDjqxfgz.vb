' Maintains a company's voucher spending rules, each a rule name, a numeric ratio and a set of
' member levels, stored in Tb_card_DjqXf and shown in a grid. The form switches between a browse
' mode and an edit mode by enabling or disabling its buttons, text boxes and grid. A grid cell
' click copies a row into the text boxes and keeps its fid in strFid, and that fid is later used
' by modify and delete. The OK button checks strEditFlag, inserting when it is "N" and updating by
' strFid otherwise, then reloads the grid.
Imports System.Data.SqlClient
Imports MC.Report
Imports DBUtility
Imports MC.Maticsoft.DBUtility
Imports MC.Maticsoft.Common
Imports DBUtility.OpaDb

Public Class frmParaDjqxfgz

    ''' <summary>
    ''' Set to "N" by Add, "U" by Modify and "" by Cancel, Delete and a successful OK; BtnOk_Click
    ''' uses it to choose between insert and update.
    ''' </summary>
    Dim strEditFlag As String = ""
    ''' <summary>
    ''' Holds the fid of the row last copied in by a cell click, as text, and is concatenated into
    ''' the update and delete statements.
    ''' </summary>
    Dim strFid As String = ""
    ''' <summary>
    ''' Maps grid columns to the query's field names so the bound table fills them, then starts in
    ''' browse mode with OK and Cancel disabled.
    ''' </summary>
    Private Sub frmParaDjqxfgz_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With Me.dgvGzmc
            .AutoGenerateColumns = False
            Me.colFid.DataPropertyName = "fid"
            Me.ColGzmc.DataPropertyName = "fgzmc"
            Me.ColDhbl.DataPropertyName = "fbl"
            Me.ColClass.DataPropertyName = "fhyjb"
        End With
        Me.BtnAdd.Enabled = True
        Me.BtnDel.Enabled = True
        Me.BtnMod.Enabled = True
        Me.BtnExit.Enabled = True
        Me.BtnOk.Enabled = False
        Me.BtnCancel.Enabled = False

        BindGrid()
    End Sub

    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Enter moves focus to the next control in forward order, without wrapping past the last
        ' one.
        If e.KeyChar = ChrW(Keys.Enter) Then
            Me.SelectNextControl(Me.ActiveControl, True, False, True, False)
        End If
    End Sub

    ''' <summary>
    ''' Reloads every rule of the current company, gPara.gstrSSTCODE, ordered by fid; it is called
    ''' after load, save and delete.
    ''' </summary>
    Private Sub BindGrid()
        Dim strSql As String = ""
        Dim dsino As DataSet
        strSql = "select fid,fgzmc,fhyjb,fbl " & vbCrLf
        strSql &= "from Tb_card_DjqXf with(nolock) " & _
                  "where fcmpno='" & gPara.gstrSSTCODE.Trim & "' order by fid"
        dsino = GetDataset(strSql)
        subBindGrid(Me.dgvGzmc, dsino.Tables(0))
    End Sub

    Private Sub BtnSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSel.Click
        Dim frmAdd As frmIcLook
        ' A Nothing text is replaced by "''" before it is passed to the lookup dialog.
        If TxtClass.Text Is Nothing Then TxtClass.Text = "''"
        frmAdd = New frmIcLook("HYJB", TxtClass.Text.Trim, "")
        frmAdd.ShowDialog()
        frmAdd.Dispose()
        ' After the dialog closes, its result is read from the shared PWTSH; anything shorter than
        ' two characters clears the level box, otherwise quotes are removed and commas become
        ' pipes, e.g. "'A','B'" becomes "A|B".
        If PWTSH.Trim.Length < 2 Then
            TxtClass.Text = ""
        Else
            TxtClass.Text = PWTSH.Replace("'", "").Replace(",", "|").Trim
        End If
    End Sub

    Private Sub dgvExchangeItem_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvGzmc.CellClick
        ' Copies the current row into the edit boxes; Modify and Delete depend on this having
        ' happened first.
        If Me.dgvGzmc.RowCount > 0 Then
            Me.TxtItem.Text = Me.dgvGzmc.CurrentRow.Cells("ColGzmc").Value.ToString
            Me.txtBl.Text = Me.dgvGzmc.CurrentRow.Cells("ColDhbl").Value.ToString
            Me.TxtClass.Text = Me.dgvGzmc.CurrentRow.Cells("ColClass").Value.ToString
            strFid = Me.dgvGzmc.CurrentRow.Cells("colfid").Value.ToString.Trim
        End If
    End Sub

    ''' <summary>
    ''' Enters edit mode for a new rule, locking the grid so the selection cannot change until OK or
    ''' Cancel.
    ''' </summary>
    Private Sub BtnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAdd.Click
        strEditFlag = "N"

        Me.dgvGzmc.Enabled = False
        Me.TxtItem.ReadOnly = False
        Me.txtBl.ReadOnly = False

        Me.BtnSel.Enabled = True
        Me.BtnAdd.Enabled = False
        Me.BtnDel.Enabled = False
        Me.BtnMod.Enabled = False
        Me.BtnOk.Enabled = True
        Me.BtnCancel.Enabled = True
        Me.TxtItem.Text = ""
        Me.txtBl.Text = ""
        Me.BtnSel.Enabled = True
        Me.TxtClass.Text = ""
        Me.TxtItem.Focus()
    End Sub

    Private Sub BtnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOk.Click
        Dim strsql As String = ""
        Dim dsino As DataSet

        If Me.TxtItem.Text.Trim = "" Then
            MsgBox("规则名称!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "系统提示")
            Me.TxtItem.Focus()
            Exit Sub
        End If

        ' A blank ratio counts as 0 and is rejected, so only a non-zero number gets past this
        ' check.
        If CDbl(IIf(txtBl.Text.Trim = "", 0, txtBl.Text.Trim)) = 0 Then
            MsgBox("抵扣比例不可以为0!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "系统提示")
            Me.txtBl.Focus()
            Exit Sub
        End If

        If Me.TxtClass.Text.Trim = "" Then
            MsgBox("适用会员级别不能为空!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "系统提示")
            Me.TxtClass.Focus()
            Exit Sub
        End If

        ' The ratio is parsed with the current culture but written with the invariant culture, so
        ' 0.5 always reaches the SQL text as "0.5" even where the decimal separator is a comma.
        Dim strBl As String = CDbl(Me.txtBl.Text.Trim).ToString(System.Globalization.CultureInfo.InvariantCulture)


        ' A new name is refused if the same company already has a rule with that exact trimmed
        ' name; the update path has no such check.
        If strEditFlag = "N" Then
            strsql = "select * from Tb_card_DjqXf with(nolock) " & _
                     "where fgzmc='" & Me.TxtItem.Text.Trim.Replace("'", "''") & "' " & _
                     "and fcmpno='" & gPara.gstrSSTCODE.Trim & "'"
            dsino = GetDataset(strsql)
            If dsino.Tables(0).Rows.Count > 0 Then
                MsgBox("系统内已经存在该消费规则", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "系统提示")
                Exit Sub
            End If

            ' fbl is written unquoted as a number, while the text values have single quotes
            ' doubled so they stay inside their SQL literals.
            strsql = "insert into Tb_card_DjqXf" & _
                     "(fcmpno,fgzmc,fbl,fhyjb)" & _
                     "values(" & _
                     "'" & gPara.gstrSSTCODE.Trim & "'," & _
                     "'" & Me.TxtItem.Text.Trim.Replace("'", "''") & "'," & _
                     "" & strBl & "," & _
                     "'" & Me.TxtClass.Text.Trim.Replace("'", "''") & "'" & _
                     ")"
            If ExecuteSQLCommand(strsql) = False Then
                MsgBox("增加代金券消费规则失败!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "系统提示")
                Exit Sub
            End If
        Else
            strsql = "update Tb_card_DjqXf" & _
                     " set fgzmc ='" & Me.TxtItem.Text.Trim.Replace("'", "''") & "'," & _
                     "fbl=" & strBl & "," & _
                     "fhyjb='" & Me.TxtClass.Text.Trim.Replace("'", "''") & "' " & vbCrLf
            ' The fid is that of the row loaded into the text boxes by the last cell click.
            strsql = strsql + "where fid=" & strFid
            If ExecuteSQLCommand(strsql) = False Then
                MsgBox("修改消费规则失败!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "系统提示")
                Exit Sub
            End If
        End If
        ' Only reached after a successful insert or update; a failed command leaves the form in
        ' edit mode so the user can retry or cancel.
        Me.dgvGzmc.Enabled = True
        Me.TxtItem.ReadOnly = True
        Me.txtBl.ReadOnly = True
        Me.BtnSel.Enabled = False
        Me.TxtItem.Text = ""
        Me.txtBl.Text = 0
        Me.TxtClass.Text = ""
        Me.BtnOk.Enabled = False
        Me.BtnCancel.Enabled = False
        Me.BtnAdd.Enabled = True
        Me.BtnDel.Enabled = True
        Me.BtnMod.Enabled = True
        Me.BtnAdd.Enabled = True
        BindGrid()
        strEditFlag = ""
    End Sub

    Private Sub TxtPrice_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If Char.IsNumber(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = ChrW(Keys.Back) Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Despite its name this handler serves txtBl, accepting only characters Char.IsNumber allows
    ''' plus backspace, so a decimal point cannot be typed.
    ''' </summary>
    Private Sub txtKcsl_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBl.KeyPress
        If Char.IsNumber(e.KeyChar) Or e.KeyChar = ChrW(Keys.Back) Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub BtnDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDel.Click
        strEditFlag = ""
        ' The row is deleted by the fid loaded with TxtItem, the name shown in the confirmation.
        If Me.dgvGzmc.SelectedRows.Count = 0 Then
            Exit Sub
        End If

        If Me.TxtItem.Text.Trim = "" Then
            MsgBox("请选择需要删除的消费规则名称!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "系统提示")
            Exit Sub
        End If

        ' DefaultButton2 makes No the default answer, so pressing Enter does not delete.
        If MsgBox("确认删除【" & Me.TxtItem.Text.Trim & "】吗?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "系统提示") = MsgBoxResult.No Then
            Exit Sub
        End If

        '在此删除数据库
        If ExecuteSQLCommand("delete from Tb_card_DjqXf where fid=" & strFid) = False Then
            MsgBox("删除失败！", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "系统提示")
        Else
            MsgBox("删除成功！", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "系统提示")

            ' Clears the boxes and rebinds after a delete; strFid keeps the deleted row's fid
            ' until another cell click.
            Me.TxtItem.ReadOnly = True
            Me.txtBl.ReadOnly = True
            Me.BtnSel.Enabled = False
            Me.TxtItem.Text = ""
            Me.txtBl.Text = 0
            Me.TxtClass.Text = ""
            BindGrid()
        End If
    End Sub

    ''' <summary>
    ''' Discards any edit and returns to browse mode without touching the database.
    ''' </summary>
    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        strEditFlag = ""
        Me.dgvGzmc.Enabled = True
        Me.TxtItem.ReadOnly = True
        Me.txtBl.ReadOnly = True
        Me.BtnSel.Enabled = False
        Me.BtnAdd.Enabled = True
        Me.BtnDel.Enabled = True
        Me.BtnMod.Enabled = True
        Me.BtnOk.Enabled = False
        Me.BtnCancel.Enabled = False
        Me.TxtItem.Text = ""
        Me.txtBl.Text = 0
        Me.TxtClass.Text = ""
        Me.BtnSel.Enabled = False
    End Sub

    Private Sub BtnMod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnMod.Click
        ' The flag is set before the name check, so it stays "U" even when the check exits early.
        strEditFlag = "U"
        If TxtItem.Text.Trim = "" Then
            MsgBox("请选择需要修改的项目!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "系统提示")
            Exit Sub
        End If
        ' Unlocks the loaded row for editing; the row itself is identified by the fid kept in
        ' strFid.
        Me.TxtItem.ReadOnly = False
        Me.txtBl.ReadOnly = False
        Me.dgvGzmc.Enabled = False
        Me.BtnSel.Enabled = True
        Me.BtnAdd.Enabled = False
        Me.BtnDel.Enabled = False
        Me.BtnMod.Enabled = False
        Me.BtnOk.Enabled = True
        Me.BtnCancel.Enabled = True

        Me.BtnMod.Enabled = False
        Me.dgvGzmc.Enabled = False
        Me.BtnAdd.Enabled = False
        Me.BtnDel.Enabled = False
        Me.BtnOk.Enabled = True
        Me.BtnCancel.Enabled = True
    End Sub


    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' When txtBl is validated, its text is replaced by whatever QuanJiaoConvert returns.
    ''' </summary>
    Private Sub txtBl_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtBl.Validating
        Me.txtBl.Text = QuanJiaoConvert(Me.txtBl.Text)
    End Sub

End Class
