Imports System.Windows.Forms
Public Class frmParaSecure_AddUser

    ''' <summary>
    ''' Enables btnDms only when Pstr_Icream is "T". It then lists employees from tb_zgxx, in the
    ''' database named by gPara.gstrSvwName, whose code is not yet in sys_user. If the query returns
    ''' Nothing, a message shows and the grid stays unbound.
    ''' </summary>
    Private Sub frmParaSecure_AddUser_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        If Pstr_Icream = "T" Then
            btnDms.Enabled = True
        End If

        Dim strSQL As String, myDs As DataSet
        ' The subquery removes employees who are already operators. For example, if tb_zgxx holds
        ' 001 and 002 and sys_user holds 001, only 002 is listed, sorted by fzgdm.
        strSQL = "select fzgdm,fxm,fbm,fzw from " & gPara.gstrSvwName.Trim & ".dbo.tb_zgxx where fzgdm not in(select fuserid from sys_user) order by fzgdm "
        myDs = funGetDataSet(strSQL)
        If myDs Is Nothing Then
            MsgBox("取员工信息失败!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "系统提示")
            Exit Sub
        End If

        ' These column-to-field mappings are set once, here, before binding. The later rebinds in
        ' btnDms_Click depend on them to put each query field in the right column.
        grdUser.Columns("colgh").DataPropertyName = "fzgdm"
        grdUser.Columns("colXm").DataPropertyName = "fxm"
        grdUser.Columns("colBm").DataPropertyName = "fbm"
        grdUser.Columns("colZw").DataPropertyName = "fzw"
        subBindGrid(grdUser, myDs.Tables(0))
        Me.Refresh()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub grdUser_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdUser.CellDoubleClick
        ' Stops when the grid has no rows, or when there is no valid current row, before adding
        ' anything.
        If grdUser.Rows.Count <= 0 Then Return

        If grdUser.CurrentRow.Index < 0 Then Exit Sub
        ' A double-click reuses the OK handler, so it adds the employee in the current row.
        Call cmdOk_Click(sender, e)

    End Sub

    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        ' The employee code and name are read from the current row's colgh and colXm cells and
        ' trimmed.
        If grdUser.Rows.Count = 0 Then Exit Sub

        Dim strSQL As String, strGh As String, strxm As String
        strGh = grdUser.CurrentRow.Cells("colgh").Value.ToString().Trim
        strxm = grdUser.CurrentRow.Cells("colXm").Value.ToString().Trim

        ' Single quotes are doubled so the values stay inside the SQL literals. For example,
        ' O'Neil becomes 'O''Neil'.
        strSQL = "insert into sys_user(fuserid,fname) values('" & strGh.Replace("'", "''") & "', '" & strxm.Replace("'", "''") & "')"

        ' Both inserts run inside one transaction, so the user row and its rights rows are written
        ' together. If funExcuteSQL returns a negative value, a message shows and the method exits
        ' before subEndTransaction, leaving the form open.
        subBeginTransaction()

        If funExcuteSQL(strSQL) < 0 Then
            MsgBox("增加操作员失败!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "系统提示")
            Exit Sub
        End If

        ' Copies each sys_right row whose fuserid is six or more characters long, one row per
        ' matching row. The copies go to the new user with the same codes, names, details, form
        ' names and display values, and fright set to 'N'.
        strSQL = "insert into sys_right(fuserid,frightcode,frightname,fright,fdetail,formname,fdisplay)" & _
            " select '" & strGh.Replace("'", "''") & "',frightcode,frightname,'N',fdetail,formname,fdisplay from sys_right with(nolock) where len(fuserid) >=6 "
        If funExcuteSQL(strSQL) < 0 Then
            MsgBox("增加操作员权限信息失败!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "系统提示")
            Exit Sub
        End If

        subEndTransaction()

        ' The form closes only after both inserts succeed and the transaction ends.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each branch matches one Pstr_Icream_Name value and calls that branch's AddZgxx. When AddZgxx
    ''' returns True, the branch re-runs the Load query and rebinds the grid, so newly fetched
    ''' employees who are not yet users appear. When it returns False, a warning shows. If
    ''' Pstr_Icream is not "T" or no name matches, nothing happens.
    ''' </summary>
    Private Sub btnDms_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDms.Click
        If Pstr_Icream = "T" And Pstr_Icream_Name = "ICREAM" Then
            If MiteFen.MiteFen.AddZgxx() = True Then
                MessageBox.Show("获取成功！", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Dim strSQL As String, myDs As DataSet
                ' This is the same query as in Load, so the list again excludes existing sys_user
                ' entries.
                strSQL = "select fzgdm,fxm,fbm,fzw from " & gPara.gstrSvwName.Trim & ".dbo.tb_zgxx where fzgdm not in(select fuserid from sys_user) order by fzgdm "
                myDs = funGetDataSet(strSQL)
                If myDs Is Nothing Then
                    MsgBox("加载员工信息失败!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "系统提示")
                    Exit Sub
                End If

                subBindGrid(grdUser, myDs.Tables(0))
                Me.Refresh()
            Else
                MessageBox.Show("获取失败！", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        ElseIf Pstr_Icream = "T" And Pstr_Icream_Name = "上海通用" Then
            If VALRABEX.GMCls.AddZgxx() = True Then
                MessageBox.Show("获取成功！", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Dim strSQL As String, myDs As DataSet
                strSQL = "select fzgdm,fxm,fbm,fzw from " & gPara.gstrSvwName.Trim & ".dbo.tb_zgxx where fzgdm not in(select fuserid from sys_user) order by fzgdm "
                myDs = funGetDataSet(strSQL)
                If myDs Is Nothing Then
                    MsgBox("加载员工信息失败!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "系统提示")
                    Exit Sub
                End If

                subBindGrid(grdUser, myDs.Tables(0))
                Me.Refresh()
            Else
                MessageBox.Show("获取失败！", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        ElseIf Pstr_Icream = "T" And Pstr_Icream_Name = "一汽大众" Then
            If BRADETO.BRADETOCls.AddZgxx() = True Then
                MessageBox.Show("获取成功！", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Dim strSQL As String, myDs As DataSet
                strSQL = "select fzgdm,fxm,fbm,fzw from " & gPara.gstrSvwName.Trim & ".dbo.tb_zgxx where fzgdm not in(select fuserid from sys_user) order by fzgdm "
                myDs = funGetDataSet(strSQL)
                If myDs Is Nothing Then
                    MsgBox("加载员工信息失败!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "系统提示")
                    Exit Sub
                End If

                subBindGrid(grdUser, myDs.Tables(0))
                Me.Refresh()
            Else
                MessageBox.Show("获取失败！", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        ElseIf Pstr_Icream = "T" And Pstr_Icream_Name = "Crs" Then
            If Crs.CrsCls.AddZgxx() = True Then
                MessageBox.Show("获取成功！", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Dim strSQL As String, myDs As DataSet
                strSQL = "select fzgdm,fxm,fbm,fzw from " & gPara.gstrSvwName.Trim & ".dbo.tb_zgxx where fzgdm not in(select fuserid from sys_user) order by fzgdm "
                myDs = funGetDataSet(strSQL)
                If myDs Is Nothing Then
                    MsgBox("加载员工信息失败!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "系统提示")
                    Exit Sub
                End If

                subBindGrid(grdUser, myDs.Tables(0))
                Me.Refresh()
            Else
                MessageBox.Show("获取失败！", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        ElseIf Pstr_Icream = "T" And Pstr_Icream_Name = "Icream + Crs" Then
            If MiteFen.MiteFen.AddZgxx() = True Then
                MessageBox.Show("获取成功！", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Dim strSQL As String, myDs As DataSet
                strSQL = "select fzgdm,fxm,fbm,fzw from " & gPara.gstrSvwName.Trim & ".dbo.tb_zgxx where fzgdm not in(select fuserid from sys_user) order by fzgdm "
                myDs = funGetDataSet(strSQL)
                If myDs Is Nothing Then
                    MsgBox("加载员工信息失败!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "系统提示")
                    Exit Sub
                End If

                subBindGrid(grdUser, myDs.Tables(0))
                Me.Refresh()
            Else
                MessageBox.Show("获取失败！", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If
    End Sub
End Class
