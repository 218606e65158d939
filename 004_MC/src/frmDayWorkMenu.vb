' Lets the current user pick which of their permitted menu entries appear on a personal work
' panel, limited to 15 entries. The left list holds the available entries and the right list holds
' the chosen ones. Both are loaded from the database when the form opens. The move buttons and
' double-clicks only change the two lists in memory; nothing is written until OK replaces the
' user's saved rows with the right list's contents.
Imports MC
Namespace Global.MC
Public Class frmDayWorkMenu

    ''' <summary>
    ''' Doubles each single quote so a value can sit inside a single-quoted SQL literal, e.g. O'Neil
    ''' becomes O''Neil; every query in this form builds its user id and names through it.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("'", "''")
    End Function

    Private Sub btn_back_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_back.Click
        Me.Close()
    End Sub

    Private Sub frmDayWorkMenu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        Dim strSql1, rst1 As Object
        Dim rst As DataSet, strSql As Object
        'LBLeft
        strSql = "select frightname from sys_right where  frightcode not in (select frightcode from sys_daywork where fuserid='" + SqlText(gPara.gstrUserID) + "') and fuserid='" + SqlText(gPara.gstrUserID) + "' and fright='Y' and formName<>'' and fdisplay='T' order by frightcode"
        rst = GetDataset(strSql)
        For i = 0 To rst.Tables(0).Rows.Count - 1
            Me.LBLeft.Items.Add(rst.Tables(0).Rows(i).Item("frightname"))
        Next
        ' Preselecting the first entry lets Move or double-click work at once without a click.
        If Me.LBLeft.Items.Count > 0 Then
            Me.LBLeft.SelectedIndex = 0
        End If

        'LBRight
        strSql1 = "select frightname from sys_daywork where fuserid='" + SqlText(gPara.gstrUserID) + "' order by frightcode"
        rst1 = GetDataset(strSql1)
        For i = 0 To rst1.Tables(0).Rows.Count - 1
            Me.LbRight.Items.Add(rst1.Tables(0).Rows(i)("frightname"))
        Next
    End Sub

    Private Sub btnAllRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAllRight.Click
        Dim i As Integer
        Dim rst As DataSet
        Dim strSql As Object
        ' When the right list is empty there is nothing to return, so the left list is not
        ' reloaded.
        If Me.LbRight.Items.Count <= 0 Then
            MsgBox("没有可移动菜单!", MsgBoxStyle.Information, "系统提示")
            Exit Sub
        Else
            ' Instead of moving items one by one, the left list is rebuilt from every eligible
            ' entry, so it also regains anything already saved; the right list is then emptied.
            strSql = "select frightname from sys_right where fuserid='" + SqlText(gPara.gstrUserID) + "' and fright='Y' and formName<>'' and fdisplay='T' order by frightcode"
            rst = GetDataset(strSql)
            Me.LBLeft.Items.Clear()
            For i = 0 To rst.Tables(0).Rows.Count - 1
                Me.LBLeft.Items.Add(rst.Tables(0).Rows(i).Item("frightname"))
            Next
            Me.LbRight.Items.Clear()
        End If
    End Sub

    Private Sub btnLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLeft.Click
        If Me.LBLeft.Items.Count <= 0 Then
            MsgBox("没有可移动菜单!", MsgBoxStyle.Information, "系统提示")
            Exit Sub
        Else
            If Me.LBLeft.SelectedIndex < 0 Then
                MsgBox("请选择菜单!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "系统提示")
                Exit Sub
            ElseIf Me.LbRight.Items.Count > 14 Then
                MsgBox("最多支持15个按钮!")
                Exit Sub
            Else
                ' The text is added to the right list before the left item is removed, because
                ' removing first would clear SelectedItem.
                Me.LbRight.Items.Add(Me.LBLeft.SelectedItem.ToString)
                Me.LBLeft.Items.Remove(Me.LBLeft.SelectedItem)
            End If
        End If
    End Sub

    Private Sub btnRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRight.Click
        If Me.LbRight.Items.Count <= 0 Then
            MsgBox("没有可移动菜单!", MsgBoxStyle.Information, "系统提示")
            Exit Sub
        Else
            If Me.LbRight.SelectedIndex < 0 Then
                MsgBox("请选择菜单!", MsgBoxStyle.Information, "系统提示")
                Exit Sub
            Else
                ' Returned entries are appended to the end of the left list, not put back in
                ' frightcode order.
                Me.LBLeft.Items.Add(Me.LbRight.SelectedItem.ToString)
                Me.LbRight.Items.Remove(Me.LbRight.SelectedItem)
            End If

        End If
    End Sub

    Private Sub LBLeft_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBLeft.MouseDoubleClick
        If Me.LBLeft.Items.Count <= 0 Then
            MsgBox("没有可移动菜单!", MsgBoxStyle.Information, "系统提示")
            Exit Sub
        Else
            If Me.LBLeft.SelectedIndex < 0 Then
                MsgBox("请选择菜单!", MsgBoxStyle.Information, "系统提示")
                Exit Sub
            ElseIf Me.LbRight.Items.Count > 14 Then
                MsgBox("最多支持定义15个功能项目!")
                Exit Sub
            Else
                Me.LbRight.Items.Add(Me.LBLeft.SelectedItem.ToString)
                Me.LBLeft.Items.Remove(Me.LBLeft.SelectedItem)
            End If
        End If
    End Sub

    Private Sub LbRight_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LbRight.MouseDoubleClick
        If Me.LbRight.Items.Count <= 0 Then
            MsgBox("没有可移动菜单!", MsgBoxStyle.Information, "系统提示")
            Exit Sub
        Else
            If Me.LbRight.SelectedIndex < 0 Then
                MsgBox("请选择菜单!", MsgBoxStyle.Information, "系统提示")
                Exit Sub
            Else
                Me.LBLeft.Items.Add(Me.LbRight.SelectedItem.ToString)
                Me.LbRight.Items.Remove(Me.LbRight.SelectedItem)
            End If
        End If
    End Sub

    Private Sub btn_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ok.Click
        Dim k As Integer
        Dim rst As Object
        Dim strSql, strSql1 As Object
        Dim strName As String
        Dim rst1 As DataSet
        Dim i As Integer
        If Me.LbRight.Items.Count <= 0 Then
            ' Deleting all of the user's rows first makes the save a full replace, so an empty
            ' right list clears the panel.
            strSql = "delete from sys_daywork where fuserid='" + SqlText(gPara.gstrUserID) + "'"
            ExecuteSQLCommand(strSql)
        Else
            strSql = "delete from sys_daywork where fuserid='" + SqlText(gPara.gstrUserID) + "'"
            ExecuteSQLCommand(strSql)
            For k = 0 To Me.LbRight.Items.Count - 1  '按顺序保存
                strName = Me.LbRight.Items(k).ToString
                ' Each chosen name is looked up again in sys_right to get its code and form. A
                ' name with no match inserts nothing, and a name matching several rows inserts one
                ' row per match.
                strSql1 = "select fuserid,frightcode,frightname,formName from sys_right where frightname='" + SqlText(strName) + "' and fuserid='" + SqlText(gPara.gstrUserID) + "' "
                rst1 = GetDataset(strSql1)
                For i = 0 To rst1.Tables(0).Rows.Count - 1
                    Dim userid, pcode, pname, formname, strSql2 As Object
                    userid = rst1.Tables(0).Rows(i).Item("fuserid")
                    pcode = rst1.Tables(0).Rows(i).Item("frightcode")
                    pname = rst1.Tables(0).Rows(i).Item("frightname")
                    formname = rst1.Tables(0).Rows(i).Item("formName")
                    ' The insert gives no column list, so it relies on sys_daywork's columns being
                    ' ordered user id, code, name, form name.
                    strSql2 = "insert into sys_daywork values('" + SqlText(userid) + "','" + SqlText(pcode) + "','" + SqlText(pname) + "','" + SqlText(formname) + "')"
                    ExecuteSQLCommand(strSql2)
                Next
            Next
        End If
        ' The success message appears whenever the loops finish; how a failed statement is
        ' reported depends on ExecuteSQLCommand.
        MsgBox("工作台保存成功!", MsgBoxStyle.Information, "系统提示")
    End Sub
End Class
End Namespace
