Imports MC
Namespace Global.MC
''' <summary>
''' Maintains operators and their rights. A grid lists sys_user rows and a tree shows the rights
''' catalogue from sys_right. Selecting an operator overlays that operator's states on the tree as
''' image indexes 0, 1 and 2, which stand for fright values Y, P and N. The form has two modes:
''' double-clicking a grid row locks the grid and enables editing, and OK or Cancel returns to
''' browse mode. Saving writes each tree node's state back per code, then updates the password.
''' </summary>
Public Class frmParaSecure
    Inherits FormBasePage
    ''' <summary>
    ''' Index, among tvwSecure's root nodes, of the top-level ancestor of the node being changed. It
    ''' is set before SetChildSecure runs, because SetChildSecure rebuilds each node's path starting
    ''' from this root.
    ''' </summary>
    Private NodeIndex As Integer

    ''' <summary>
    ''' Opens the add-operator dialog modally, then re-reads sys_user so a newly added operator
    ''' appears in the grid.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Call frmParaSecure_AddUser.ShowDialog()
        Call subGetUser()
    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Order matters here: the user grid is filled first, then GetSecure() builds the full rights
    ''' tree that GetSecure(sUserID) later only recolours.
    ''' </summary>
    Private Sub frmParaSecure_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call subGetUser()
        Call GetSecure()
    End Sub
    ''' <summary>
    ''' Enter (character 13) moves focus forward to the next control, including controls that are
    ''' not tab stops, and does not wrap past the last one.
    ''' </summary>
    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = Microsoft.VisualBasic.ChrW(13) Then
            Me.SelectNextControl(Me.ActiveControl, True, False, True, False)
        End If
    End Sub

    ''' <summary>
    ''' Reads all operators ordered by fuserid and binds them to the grid; if the read fails, a
    ''' message is shown and the grid keeps its previous contents.
    ''' </summary>
    Private Sub subGetUser()
        Dim sSql As String
        Dim ds As DataSet
        ' with(nolock) lets the read proceed without waiting on locks held by other sessions.
        sSql = "select fuserid,fname,fpwd from sys_user with(nolock) order by fuserid"
        ds = funGetDataSet(sSql)
        If ds Is Nothing Then
            MsgBox("取操作员信息失败!", MsgBoxStyle.Critical, "系统提示")
            Exit Sub
        End If

        ' The column-to-field mapping is set before binding so the designer columns show the
        ' query's fuserid, fname and fpwd fields.
        grdUser.Columns("colgh").DataPropertyName = "fuserid"
        grdUser.Columns("colXm").DataPropertyName = "fname"
        grdUser.Columns("colpass").DataPropertyName = "fpwd"
        Call subBindGrid(grdUser, ds.Tables(0))
    End Sub

    ''' <summary>
    ''' Enters edit mode for the current row. It copies the row's id, name and password into the
    ''' text boxes, switches the buttons, and recolours the tree with that operator's rights.
    ''' </summary>
    Private Sub grdUser_CellMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdUser.CellMouseDoubleClick
        Dim gridRow As DataGridViewRow
        ' CurrentRow can be Nothing on an empty grid, for example after a failed load.
        If grdUser.CurrentRow Is Nothing OrElse grdUser.CurrentRow.Index < 0 Then
            Exit Sub
        End If

        gridRow = grdUser.CurrentRow
        txtgh.Text = gridRow.Cells("colgh").Value.ToString.Trim()
        txtXm.Text = gridRow.Cells("colXm").Value.ToString.Trim()
        ' txtPass is filled before txtOkPass because txtPass_TextChanged clears txtOkPass;
        ' swapping these two lines would leave the confirmation box empty.
        txtPass.Text = gridRow.Cells("colpass").Value.ToString.Trim()
        txtOkPass.Text = gridRow.Cells("colpass").Value.ToString.Trim()
        gridRow = Nothing

        ' An operator with no stored password gets editable password boxes so one can be typed in;
        ' the delete button is enabled only for operators that already have a password.
        If txtPass.Text.Trim().Trim.Length = 0 Then
            txtPass.ReadOnly = False
            txtOkPass.ReadOnly = False
            txtPass.Focus()
        Else
            cmdDel.Enabled = True
        End If
        
        ' Disabling the grid is also the condition tvwSecure_NodeMouseClick checks before allowing
        ' right-click edits, so rights can only be edited from this point on.
        cmdOk.Enabled = True
        cmdCancel.Enabled = True
        cmdExit.Enabled = False
        grdUser.Enabled = False
        cmdAdd.Enabled = False
        btnSet.Enabled = True
        ' Overlays this operator's states on the tree built by GetSecure(). The tree is fresh
        ' here, because the grid can only be double-clicked after load or after Cancel, and both
        ' rebuild it.
        Call GetSecure(txtgh.Text.Trim())
    End Sub

    ''' <summary>
    ''' Returns the form to browse mode; it is also called after a successful save or delete.
    ''' Rebuilding the tree with GetSecure() resets every node to image 2, so no previous operator's
    ''' states stay visible.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        txtgh.Text = ""
        txtXm.Text = ""
        txtPass.Text = ""
        txtOkPass.Text = ""

        grdUser.Enabled = True
        cmdAdd.Enabled = True

        txtPass.ReadOnly = True
        txtOkPass.ReadOnly = True
        cmdOk.Enabled = False
        cmdCancel.Enabled = False
        cmdDel.Enabled = False
        cmdExit.Enabled = True
        btnSet.Enabled = False
        Call GetSecure()
    End Sub

    ''' <summary>
    ''' Enter in the password box jumps straight to the confirmation box.
    ''' </summary>
    Private Sub txtPass_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPass.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(13) Then
            txtOkPass.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Validates, then saves. The password must be non-blank and must match the confirmation
    ''' ignoring case, and it is stored upper-cased: "abc" typed against "ABC" passes and is saved
    ''' as "ABC".
    ''' </summary>
    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        If txtPass.Text.Trim().Length = 0 Then
            MsgBox("操作员登录密码不能为空值!", MsgBoxStyle.Critical, "系统提示")
            Exit Sub
        End If

        If txtPass.Text.Trim().ToUpper <> txtOkPass.Text.Trim().ToUpper Then
            MsgBox("操作员登录密码和密码校验不一致!", MsgBoxStyle.Critical, "系统提示")
            Exit Sub
        End If

        ' The rights updates, workbench deletes and password update in funSaveSecure run after
        ' subBeginTransaction; subEndTransaction is reached only when the save returns a positive
        ' value.
        Call subBeginTransaction()

        If funSaveSecure(txtPass.Text.Trim().ToUpper) > 0 Then
            Call subEndTransaction()
            Call subGetUser()
            ' Reuses the Cancel handler to unlock the grid and rebuild the tree after the grid has
            ' been reloaded.
            cmdCancel_Click(sender, e)
        End If

    End Sub

    ''' <summary>
    ''' Any edit to the password invalidates the confirmation, so it has to be typed again.
    ''' </summary>
    Private Sub txtPass_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPass.TextChanged
        txtOkPass.Text = ""
    End Sub

    ''' <summary>
    ''' Only shows warnings; e.Cancel is never set, so focus can still leave the box. The checks are
    ''' skipped while no operator is loaded, which is when the name box is empty.
    ''' </summary>
    Private Sub txtOkPass_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtOkPass.Validating
        If txtXm.Text = "" Then
            Exit Sub
        End If

        If txtPass.Text.Trim().Length = 0 Then
            MsgBox("操作员登录密码不能为空值!", MsgBoxStyle.Critical, "系统提示")
            Exit Sub
        End If

        If txtPass.Text.Trim().ToUpper <> txtOkPass.Text.Trim().ToUpper Then
            MsgBox("操作员登录密码和密码校验不一致!", MsgBoxStyle.Critical, "系统提示")
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Removes the operator from sys_user, sys_right and sys_daywork, in that order, between
    ''' subBeginTransaction and subEndTransaction. Each delete must report at least one affected
    ''' row; otherwise a message is shown and the routine returns before subEndTransaction.
    ''' </summary>
    Private Sub cmdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDel.Click
        Dim strSQL As String
        Dim sID As String

        ' Answering No leaves before any SQL is run.
        If MsgBox("是否确认删除当前操作员的权限?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "系统提示") = MsgBoxResult.No Then Exit Sub
        ' Single quotes are doubled because the id is concatenated into the SQL text.
        sID = txtgh.Text.Trim().Replace("'", "''")

        Call subBeginTransaction()

        strSQL = "delete from sys_user where fuserid = '" & sID & "' "
        If funExcuteSQL(strSQL) < 1 Then
            MsgBox("删除操作员信息失败!", MsgBoxStyle.Critical, "系统提示")
            Exit Sub
        End If

        strSQL = "delete from sys_right where fuserid = '" & sID & "'"
        If funExcuteSQL(strSQL) < 1 Then
            MsgBox("删除操作员权限信息失败!", MsgBoxStyle.Critical, "系统提示")
            Exit Sub
        End If

        strSQL = "delete from sys_daywork where fuserid='" & sID & "'"
        If funExcuteSQL(strSQL) < 1 Then
            MsgBox("删除工作台权限信息失败!", MsgBoxStyle.Critical, "系统提示")
            Exit Sub
        End If
        Call subEndTransaction()
        Call subGetUser()
        cmdCancel_Click(sender, e)
        
    End Sub

    ''' <summary>
    ''' Builds the rights tree from sys_right rows whose fuserid has at least six characters. Codes
    ''' grow by two characters per level: three-character roots, then 5, 7 and 9 characters. Each
    ''' node's key is its code, so a parent's key is the child's code without its last two
    ''' characters. Every node starts with image 2.
    ''' </summary>
    Private Sub GetSecure()
        Dim ds As DataSet
        Dim strTmp As String
        Dim vNode As New TreeNode
        Dim strPNodeTmp As String
        Dim strNodeKey As String
        Dim strNodeText As String
        Dim strSql As String
        Dim ldir As Integer
        Dim i, j, k, l, m, n As Integer

        ' This first query only checks that catalogue rows exist; the tree itself is loaded
        ' through GetRightDataSet below.
        strSql = "select frightcode,frightname from sys_right where len(fuserid) >=6  order by frightcode"
        ds = funGetDataSet(strSql)
        If ds Is Nothing Then
            MsgBox("加载操作权限信息失败!", MsgBoxStyle.Critical, "系统提示")
            Exit Sub
        End If
        strPNodeTmp = ""
        strTmp = ""
        tvwSecure.Nodes.Clear()

        ' With zero or one catalogue row, the message is shown and End terminates the whole
        ' application, not just this form.
        If ds.Tables(0).Rows.Count = 0 Or ds.Tables(0).Rows.Count = 1 Then
            MsgBox("您没有任何权限！" & Chr(13) & Chr(10) & "请联系管理员为您分配权限！", MsgBoxStyle.Information, "系统提示")
            End
        End If
        ldir = 0

        ' An empty prefix returns codes of length 5 or less, ordered by code, so each
        ' three-character root is added before its five-character children. The key lookup in the
        ' Else branch depends on that order; for example, "00102" is attached under the node keyed
        ' "001".
        ds = GetRightDataSet("")
        For i = 0 To ds.Tables(0).Rows.Count - 1
            ' Codes are trimmed and upper-cased so the same form is used both as node key and as
            ' lookup key.
            strTmp = ds.Tables(0).Rows(i).Item("frightcode").ToString.Trim.ToUpper
            strNodeText = ds.Tables(0).Rows(i).Item("frightname").ToString.Trim.ToUpper
            If strTmp.Length = 3 Then
                tvwSecure.Nodes.Add(strTmp, strNodeText, 2)
                ldir += 1
            Else
                strPNodeTmp = strTmp.Substring(0, strTmp.Length - 2)
                tvwSecure.Nodes(strPNodeTmp).Nodes.Add(strTmp, strNodeText, 2)
            End If
        Next

        ' Each later pass expands one level: for every five-character node it loads the
        ' seven-character codes that begin with that node's code and adds them as its children.
        For j = 0 To tvwSecure.Nodes.Count - 1
            For Each vNode In tvwSecure.Nodes(j).Nodes
                If vNode.Name.Trim.Length = 5 Then
                    ds = GetRightDataSet(vNode.Name.Trim())
                    For i = 0 To ds.Tables(0).Rows.Count - 1
                        strTmp = ds.Tables(0).Rows(i).Item("frightcode").ToString.Trim.ToUpper
                        strNodeText = ds.Tables(0).Rows(i).Item("frightname").ToString.Trim.ToUpper
                        vNode.Nodes.Add(strTmp, strNodeText, 2)
                    Next
                End If
            Next
        Next

        For j = 0 To tvwSecure.Nodes.Count - 1
            For k = 0 To tvwSecure.Nodes(j).Nodes.Count - 1
                For Each vNode In tvwSecure.Nodes(j).Nodes(k).Nodes
                    If vNode.Name.Trim.Length = 7 Then
                        ds = GetRightDataSet(vNode.Name.Trim())
                        For i = 0 To ds.Tables(0).Rows.Count - 1
                            strTmp = ds.Tables(0).Rows(i).Item("frightcode").ToString.Trim.ToUpper
                            strNodeText = ds.Tables(0).Rows(i).Item("frightname").ToString.Trim.ToUpper
                            vNode.Nodes.Add(strTmp, strNodeText, 2)
                        Next
                    End If
                Next
            Next
        Next

        ' The last pass adds nine-character codes under each seven-character node, so the tree
        ' built here has at most four levels.
        For j = 0 To tvwSecure.Nodes.Count - 1
            For k = 0 To tvwSecure.Nodes(j).Nodes.Count - 1
                For l = 0 To tvwSecure.Nodes(j).Nodes(k).Nodes.Count - 1
                    For Each vNode In tvwSecure.Nodes(j).Nodes(k).Nodes(l).Nodes
                        If vNode.Name.Trim.Length = 9 Then
                            ds = GetRightDataSet(vNode.Name.Trim())
                            For i = 0 To ds.Tables(0).Rows.Count - 1
                                strTmp = ds.Tables(0).Rows(i).Item("frightcode").ToString.Trim.ToUpper
                                strNodeText = ds.Tables(0).Rows(i).Item("frightname").ToString.Trim.ToUpper
                                vNode.Nodes.Add(strTmp, strNodeText, 2)
                            Next
                        End If
                    Next
                Next
            Next
        Next

    End Sub
    ''' <summary>
    ''' Returns catalogue rows (fuserid of six or more characters) for one level. With a prefix, a
    ''' code's length must be the prefix length plus 2 and the code must start with the prefix; for
    ''' "00102" that means seven-character codes beginning with "00102". With an empty prefix it
    ''' returns every code of length 5 or less, which here are the roots and their direct children.
    ''' </summary>
    Private Function GetRightDataSet(ByVal strRight As String) As DataSet
        Dim ds As New DataSet
        Dim strSql As String
        Dim strTmp As String
        Dim lngLen As Integer

        lngLen = strRight.Trim.Length
        If lngLen > 0 Then
            lngLen += 2
            strTmp = " and len(frightcode) = '" & lngLen.ToString.Trim() & "' and left(frightcode," & strRight.Trim.Length & ") = '" & strRight.Trim().Replace("'", "''") & "' "
        Else
            lngLen = 5
            strTmp = " and len(frightcode) <= '" & lngLen.ToString.Trim() & "' "
        End If
        ds = Nothing
        strSql = "select frightcode,frightname from sys_right where len(fuserid) >=6 " & strTmp & " order by frightcode"
        ds = funGetDataSet(strSql)

        Return ds
    End Function

    ''' <summary>
    ''' Colours the existing tree with one operator's rights instead of rebuilding it. It walks the
    ''' same levels as GetSecure(), reading this operator's rows per level. Each matching node's
    ''' image comes from fright: Y gives 0, P gives 1, N gives 2, and any other value keeps the
    ''' image chosen for the previous row. Every returned code must already exist as a key in the
    ''' tree, because the node is looked up by key and its ImageIndex is set directly.
    ''' </summary>
    Private Sub GetSecure(ByVal sUserID As String)
        Dim ds As DataSet
        Dim strTmp As String
        Dim vNode As New TreeNode
        Dim strPNodeTmp As String
        Dim strNodeKey As String
        Dim strNodeText As String
        Dim IsAddNode As Boolean
        Dim strSql As String
        Dim ldir As Integer
        Dim i, j, k, l, m As Integer

        ' This result is only checked for Nothing; the per-level queries below replace it.
        strSql = "select frightcode,frightname,fright,fdetail from sys_right where fuserid = '" & sUserID.Replace("'", "''") & "' order by frightcode"
        ds = funGetDataSet(strSql)
        If ds Is Nothing Then
            MsgBox("加载操作权限信息失败!", MsgBoxStyle.Critical, "系统提示")
            Exit Sub
        End If
        strPNodeTmp = ""
        strTmp = ""

        ldir = 0
        ' First level: this operator's three- and five-character codes.
        ds = GetRightDataSet("", sUserID)
        For i = 0 To ds.Tables(0).Rows.Count - 1
            strNodeKey = ds.Tables(0).Rows(i).Item("frightcode").ToString.Trim.ToUpper
            strNodeText = ds.Tables(0).Rows(i).Item("fright").ToString.Trim.ToUpper
            Select Case strNodeText
                Case "Y"
                    ldir = 0
                Case "P"
                    ldir = 1
                Case "N"
                    ldir = 2
            End Select
            ' Roots are found by their own key; other codes are found through the parent key (the
            ' code minus two characters) and then their own key.
            If strNodeKey.Length = 3 Then
                tvwSecure.Nodes(strNodeKey).ImageIndex = ldir
            Else
                strPNodeTmp = strNodeKey.Substring(0, strNodeKey.Length - 2)
                tvwSecure.Nodes(strPNodeTmp).Nodes(strNodeKey).ImageIndex = ldir
            End If
            IsAddNode = False
            ' Rows whose fdetail is "T" skip the recalculation of ancestor states; all other rows
            ' trigger SetNewSecure.
            If ds.Tables(0).Rows(i).Item("fdetail").ToString.Trim = "T" Then
                IsAddNode = True
            End If
            ' In this first pass vNode is the TreeNode created at declaration, which has no
            ' parent, so SetParantSecure finds no ancestor to update. In the later passes vNode is
            ' the loop's parent node, and its ancestors are recalculated from their children.
            If Not IsAddNode Then
                Dim oNode As TreeNode

                ' Walks up to the top-level ancestor and stores its index in NodeIndex. For a node
                ' under "00102" whose root "001" is the fifth root, the loop ends with NodeIndex =
                ' 4.
                If Not vNode.Parent Is Nothing Then
                    oNode = vNode.Parent
                    NodeIndex = oNode.Index
                    Do While Not oNode Is Nothing
                        NodeIndex = oNode.Index
                        oNode = oNode.Parent
                    Loop
                Else
                    NodeIndex = vNode.Index
                End If

                SetNewSecure(vNode, vNode.ImageIndex)
            End If
            
        Next

        ' Second level: for each five-character node, this operator's seven-character rows under
        ' it set the child nodes' images, and the ancestors are recalculated after each row that
        ' is not a detail row.
        For j = 0 To tvwSecure.Nodes.Count - 1
            For Each vNode In tvwSecure.Nodes(j).Nodes
                If vNode.Name.Trim.Length = 5 Then
                    ds = GetRightDataSet(vNode.Name.Trim(), sUserID)
                    For i = 0 To ds.Tables(0).Rows.Count - 1
                        strNodeKey = ds.Tables(0).Rows(i).Item("frightcode").ToString.Trim.ToUpper
                        strNodeText = ds.Tables(0).Rows(i).Item("fright").ToString.Trim.ToUpper
                        Select Case strNodeText
                            Case "Y"
                                ldir = 0
                            Case "P"
                                ldir = 1
                            Case "N"
                                ldir = 2
                        End Select
                        vNode.Nodes(strNodeKey).ImageIndex = ldir
                        IsAddNode = False
                        If ds.Tables(0).Rows(i).Item("fdetail").ToString.Trim = "T" Then
                            IsAddNode = True
                        End If
                        If Not IsAddNode Then
                            Dim oNode As TreeNode

                            If Not vNode.Parent Is Nothing Then
                                oNode = vNode.Parent
                                NodeIndex = oNode.Index
                                Do While Not oNode Is Nothing
                                    NodeIndex = oNode.Index
                                    oNode = oNode.Parent
                                Loop
                            Else
                                NodeIndex = vNode.Index
                            End If

                            SetNewSecure(vNode, vNode.ImageIndex)
                        End If
                        
                    Next
                End If
            Next
        Next

        ' Third level: the same steps for the nine-character children of each seven-character
        ' node.
        For j = 0 To tvwSecure.Nodes.Count - 1
            For k = 0 To tvwSecure.Nodes(j).Nodes.Count - 1
                For Each vNode In tvwSecure.Nodes(j).Nodes(k).Nodes
                    If vNode.Name.Trim.Length = 7 Then
                        ds = GetRightDataSet(vNode.Name.Trim(), sUserID)
                        For i = 0 To ds.Tables(0).Rows.Count - 1
                            strNodeKey = ds.Tables(0).Rows(i).Item("frightcode").ToString.Trim.ToUpper
                            strNodeText = ds.Tables(0).Rows(i).Item("fright").ToString.Trim.ToUpper
                            Select Case strNodeText
                                Case "Y"
                                    ldir = 0
                                Case "P"
                                    ldir = 1
                                Case "N"
                                    ldir = 2
                            End Select
                            vNode.Nodes(strNodeKey).ImageIndex = ldir
                            IsAddNode = False
                            If ds.Tables(0).Rows(i).Item("fdetail").ToString.Trim = "T" Then
                                IsAddNode = True
                            End If
                            If Not IsAddNode Then
                                Dim oNode As TreeNode

                                If Not vNode.Parent Is Nothing Then
                                    oNode = vNode.Parent
                                    NodeIndex = oNode.Index
                                    Do While Not oNode Is Nothing
                                        NodeIndex = oNode.Index
                                        oNode = oNode.Parent
                                    Loop
                                Else
                                    NodeIndex = vNode.Index
                                End If

                                SetNewSecure(vNode, vNode.ImageIndex)
                            End If

                        Next
                    End If
                Next
            Next
        Next

        ' Fourth level: the same steps for eleven-character codes under each nine-character node.
        For j = 0 To tvwSecure.Nodes.Count - 1
            For k = 0 To tvwSecure.Nodes(j).Nodes.Count - 1
                For l = 0 To tvwSecure.Nodes(j).Nodes(k).Nodes.Count - 1
                    For Each vNode In tvwSecure.Nodes(j).Nodes(k).Nodes(l).Nodes
                        If vNode.Name.Trim.Length = 9 Then
                            ds = GetRightDataSet(vNode.Name.Trim(), sUserID)
                            For i = 0 To ds.Tables(0).Rows.Count - 1
                                strNodeKey = ds.Tables(0).Rows(i).Item("frightcode").ToString.Trim.ToUpper
                                strNodeText = ds.Tables(0).Rows(i).Item("fright").ToString.Trim.ToUpper
                                Select Case strNodeText
                                    Case "Y"
                                        ldir = 0
                                    Case "P"
                                        ldir = 1
                                    Case "N"
                                        ldir = 2
                                End Select
                                vNode.Nodes(strNodeKey).ImageIndex = ldir
                                IsAddNode = False
                                If ds.Tables(0).Rows(i).Item("fdetail").ToString.Trim = "T" Then
                                    IsAddNode = True
                                End If
                                If Not IsAddNode Then
                                    Dim oNode As TreeNode

                                    If Not vNode.Parent Is Nothing Then
                                        oNode = vNode.Parent
                                        NodeIndex = oNode.Index
                                        Do While Not oNode Is Nothing
                                            NodeIndex = oNode.Index
                                            oNode = oNode.Parent
                                        Loop
                                    Else
                                        NodeIndex = vNode.Index
                                    End If

                                    SetNewSecure(vNode, vNode.ImageIndex)
                                End If
                            Next
                        End If
                    Next
                Next
            Next
        Next

    End Sub
    ''' <summary>
    ''' Per-operator version of the level query. It uses the same length and prefix filter as
    ''' GetRightDataSet(strRight), but on the given operator's rows, and also returns fright and
    ''' fdetail.
    ''' </summary>
    Private Function GetRightDataSet(ByVal strRight As String, ByVal sUserID As String) As DataSet
        Dim ds As New DataSet
        Dim strSql As String
        Dim strTmp As String
        Dim lngLen As Integer

        lngLen = strRight.Trim.Length
        If lngLen > 0 Then
            lngLen += 2
            strTmp = " and len(frightcode) = '" & lngLen.ToString.Trim() & "' and left(frightcode," & strRight.Trim.Length & ") = '" & strRight.Trim().Replace("'", "''") & "' "
        Else
            lngLen = 5
            strTmp = " and len(frightcode) <= '" & lngLen.ToString.Trim() & "' "
        End If
        ds = Nothing
        ' Ids of six or more characters get all their rows; shorter ids get only rows whose fright
        ' is not 'N'.
        If sUserID.Trim.Length >= 6 Then
            strSql = "select frightcode,frightname,fright,fdetail from sys_right with(nolock) " & _
                    "where fuserid = '" & sUserID.Replace("'", "''") & "' " & strTmp & "  order by frightcode"
        Else
            strSql = "select frightcode,frightname,fright,fdetail from sys_right with(nolock) " & _
                    "where fuserid = '" & sUserID.Replace("'", "''") & "' and fright <>'N' " & strTmp & " order by frightcode"
        End If
        ds = funGetDataSet(strSql)

        Return ds
    End Function
    ''' <summary>
    ''' Typing in the tree clears the selection, as AfterSelect does, so no node stays highlighted;
    ''' states change only through right-clicks.
    ''' </summary>
    Private Sub tvwSecure_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tvwSecure.KeyPress
        tvwSecure.SelectedNode = Nothing
    End Sub

    ''' <summary>
    ''' A right-click toggles a right for the loaded operator. It is refused until a password is
    ''' present and an operator is loaded. NodeIndex is set to the clicked node's root index before
    ''' SetSecure runs, because SetChildSecure relies on it.
    ''' </summary>
    Private Sub tvwSecure_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles tvwSecure.NodeMouseClick

        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            If txtPass.Text.Trim().Length < 1 Then
                MsgBox("请先设置操作员的登录密码!", MsgBoxStyle.Critical, "系统提示")
                Exit Sub
            End If

            If grdUser.Enabled Then
                MsgBox("请先双击用户表格取当前用户的权限信息!", MsgBoxStyle.Critical, "系统提示")
                Exit Sub
            End If

            If Not e.Node.Parent Is Nothing Then
                Dim oNode As TreeNode

                oNode = e.Node.Parent
                NodeIndex = oNode.Index
                Do While Not oNode Is Nothing
                    NodeIndex = oNode.Index
                    oNode = oNode.Parent
                Loop
            Else
                NodeIndex = e.Node.Index
            End If

            SetSecure(e.Node)
        End If
        tvwSecure.SelectedNode = Nothing
    End Sub

    ''' <summary>
    ''' Sets image 2 on the node, all of its descendants, and every following sibling together with
    ''' their descendants. The first-child call and the sibling loop together cover the whole range.
    ''' </summary>
    Private Sub ClearSecure(ByRef oTree As TreeNode)
        Dim oNodeTmp As TreeNode

        oTree.ImageIndex = 2
        If Not oTree.FirstNode Is Nothing Then ClearSecure(oTree.FirstNode)
        oNodeTmp = oTree.NextNode
        Do While Not oNodeTmp Is Nothing
            ClearSecure(oNodeTmp)
            oNodeTmp = oNodeTmp.NextNode
        Loop
    End Sub
    ''' <summary>
    ''' Applies one image to a node and its whole subtree, recursing into the first child and then
    ''' each following sibling. The node's position is re-addressed from the root at NodeIndex
    ''' through its ancestors' indexes and passed to funFindNodeByKey, and the node that call
    ''' returns also receives the image. NodeIndex must therefore hold this node's root index when
    ''' the method is called.
    ''' </summary>
    Private Sub SetChildSecure(ByVal oNode As TreeNode, ByVal intImgIndex As Integer)
        Dim oNode1, oNode2 As TreeNode
        Dim oNodeR As TreeNode = Nothing

        oNode.ImageIndex = intImgIndex
        ' Only names of 3 to 13 characters, in steps of 2, are handled; any other length leaves
        ' oNodeR Nothing before its ImageIndex is assigned below.
        Select Case Len(oNode.Name)
            Case 3
                oNodeR = funFindNodeByKey(oNode.Name, tvwSecure.Nodes(NodeIndex))
            Case 5
                oNodeR = funFindNodeByKey(oNode.Name, tvwSecure.Nodes(NodeIndex).Nodes(oNode.Index))
            Case 7
                oNodeR = funFindNodeByKey(oNode.Name, tvwSecure.Nodes(NodeIndex).Nodes(oNode.Parent.Index).Nodes(oNode.Index))
            Case 9
                oNodeR = funFindNodeByKey(oNode.Name, tvwSecure.Nodes(NodeIndex).Nodes(oNode.Parent.Parent.Index).Nodes(oNode.Parent.Index).Nodes(oNode.Index))
            Case 11
                oNodeR = funFindNodeByKey(oNode.Name, tvwSecure.Nodes(NodeIndex).Nodes(oNode.Parent.Parent.Parent.Index).Nodes(oNode.Parent.Parent.Index).Nodes(oNode.Parent.Index).Nodes(oNode.Index))
            Case 13
                oNodeR = funFindNodeByKey(oNode.Name, tvwSecure.Nodes(NodeIndex).Nodes(oNode.Parent.Parent.Parent.Parent.Index).Nodes(oNode.Parent.Parent.Parent.Index).Nodes(oNode.Parent.Parent.Index).Nodes(oNode.Parent.Index).Nodes(oNode.Index))
        End Select
        oNodeR.ImageIndex = intImgIndex

        If Not oNode.FirstNode Is Nothing Then
            oNode1 = oNode.FirstNode
            SetChildSecure(oNode1, intImgIndex)
            oNode2 = oNode.FirstNode.NextNode
            Do While Not oNode2 Is Nothing
                SetChildSecure(oNode2, intImgIndex)
                oNode2 = oNode2.NextNode
            Loop
        End If
    End Sub
    ''' <summary>
    ''' Recalculates every ancestor from its children, one level at a time. A parent becomes 1 when
    ''' any child is 1 or the children mix 0 and 2; it becomes 0 when the recognised children are
    ''' all 0; otherwise it becomes 2. For children 0,2 the parent gets 1; for 0,0 it gets 0; for
    ''' 2,2 it gets 2. Moving up after each level lets the grandparent see the parent's new value.
    ''' </summary>
    Private Sub SetParantSecure(ByVal oNode As TreeNode)
        Dim oNode1, oNodeTmp As TreeNode
        Dim sImgNew As String
        Dim sImgRet As String
        Dim sImgOld As String

        Do While Not oNode.Parent Is Nothing
            ' The flags are reset for each ancestor so one level's children do not affect the next
            ' level's result.
            sImgNew = ""
            sImgRet = ""
            sImgOld = ""
            oNode1 = oNode.Parent
            ' FirstNode is not Nothing here, because oNode1 is oNode's parent and so has at least
            ' one child.
            oNodeTmp = oNode1.FirstNode
            Select Case oNodeTmp.ImageIndex
                Case 0
                    If sImgNew = "" Then sImgNew = "T"
                Case 1
                    If sImgRet = "" Then sImgRet = "T"
                Case 2
                    If sImgOld = "" Then sImgOld = "T"
            End Select
            oNodeTmp = oNodeTmp.NextNode
            Do While Not oNodeTmp Is Nothing
                Select Case oNodeTmp.ImageIndex
                    Case 0
                        If sImgNew = "" Then sImgNew = "T"
                    Case 1
                        If sImgRet = "" Then sImgRet = "T"
                    Case 2
                        If sImgOld = "" Then sImgOld = "T"
                End Select
                oNodeTmp = oNodeTmp.NextNode
            Loop
            If sImgRet = "T" Or (sImgNew = "T" And sImgOld = "T") Then
                oNode1.ImageIndex = 1
            Else
                If sImgNew = "T" Then
                    oNode1.ImageIndex = 0
                Else
                    oNode1.ImageIndex = 2
                End If
            End If
            oNode = oNode.Parent
        Loop
    End Sub
    ''' <summary>
    ''' Recalculates the ancestors of oNode from their children through SetParantSecure.
    ''' </summary>
    Private Sub SetNewSecure(ByVal oNode As TreeNode, ByVal intImgIndex As Integer)
        Call SetParantSecure(oNode)
    End Sub
    ''' <summary>
    ''' Toggles a node: image 0 goes to 2, while 1 or 2 goes to 0, so a partial node becomes fully
    ''' granted. The sys_right row matching the node's text and the loaded operator decides how far
    ''' the change spreads. At least one such row must exist, because Rows(0) is read.
    ''' </summary>
    Private Sub SetSecure(ByVal oNode As TreeNode)
        Dim intImgIndex As Integer
        Dim strSQL As String
        Dim ds As DataSet

        If oNode.ImageIndex = 0 Then
            intImgIndex = 2
        Else
            intImgIndex = 0
        End If

        strSQL = "select * from sys_right with(nolock) where frightname='" & oNode.Text.Replace("'", "''") & "' and fuserid='" & txtgh.Text.Trim.Replace("'", "''") & "'"
        ds = GetDataset(strSQL)

        If Not oNode.Parent Is Nothing Then
            ' A detail row ("T") whose parent is at 2 is forced to 2 along with its subtree, so it
            ' cannot be granted while its parent is denied.
            If ds.Tables(0).Rows(0).Item("fdetail").ToString.Trim = "T" And oNode.Parent.ImageIndex = 2 Then
                SetChildSecure(oNode, 2)
            Else
                SetChildSecure(oNode, intImgIndex)
            End If
        Else
            SetChildSecure(oNode, intImgIndex)
        End If

        ' Detail rows leave their ancestors' states unchanged; all other nodes propagate the
        ' change upward.
        If ds.Tables(0).Rows(0).Item("fdetail").ToString.Trim = "T" Then Exit Sub
        SetParantSecure(oNode)
    End Sub

    ''' <summary>
    ''' Writes the tree back to sys_right for the loaded operator level by level, then stores the
    ''' password in sys_user. Returns 1 on success and -1 at the first failed statement, after
    ''' showing a message; callers test for a positive value.
    ''' </summary>
    Private Function funSaveSecure(ByVal sPass As String)
        Dim sSql As String
        Dim lngRes As Integer
        Dim ds As DataSet
        Dim i, j, k, l, m As Integer
        Dim vNode As TreeNode
        Dim sCode As String
        Dim sRight As String
        Dim sUser As String

        sUser = txtgh.Text.Trim().ToUpper.Replace("'", "''")
        sSql = "select * from sys_right with(nolock) where fuserid = '" & sUser & "' order by frightcode"
        ds = funGetDataSet(sSql)
        If ds Is Nothing Then
            MsgBox("保存操作权限信息失败!", MsgBoxStyle.Critical, "系统提示")
            Return (-1)
        End If

        l = 0
        For i = 0 To tvwSecure.Nodes.Count - 1
            For Each vNode In tvwSecure.Nodes
                sCode = vNode.Name.Trim.Replace("'", "''")
                sRight = "N"
                ' This mapping mirrors GetSecure(sUserID): 0 gives Y, 1 gives P, 2 gives N, and
                ' any other image is saved as N.
                Select Case vNode.ImageIndex
                    Case 0
                        sRight = "Y"
                    Case 1
                        sRight = "P"
                    Case 2
                        sRight = "N"
                End Select
                ' Each update must affect at least one row, so every node in the tree needs a
                ' sys_right row for this operator. A code saved as N also deletes its sys_daywork
                ' rows, and that delete must report at least one row as well.
                sSql = "update sys_right set fright = '" & sRight & "' where fuserid = '" & sUser & "' and frightcode = '" & sCode & "' "
                lngRes = funExcuteSQL(sSql)
                If lngRes < 1 Then
                    MsgBox("保存操作权限信息失败!", MsgBoxStyle.Critical, "系统提示")
                    Return (-1)
                End If
                If lngRes >= 1 Then
                    If sRight = "N" Then
                        sSql = "delete from sys_daywork where fuserid='" & sUser & "' and frightcode='" & sCode & "'"
                        If funExcuteSQL(sSql) <= 0 Then
                            MsgBox("删除工作台信息失败!", MsgBoxStyle.Critical, "系统提示")
                            Return (-1)
                        End If
                    End If

                End If
            Next
        Next

        ' Second level, five-character codes, with the same update and delete rules.
        For j = 0 To tvwSecure.Nodes.Count - 1
            For Each vNode In tvwSecure.Nodes(j).Nodes
                If vNode.Name.Trim.Length = 5 Then
                    sCode = vNode.Name.Trim.Replace("'", "''")
                    sRight = "N"
                    Select Case vNode.ImageIndex
                        Case 0
                            sRight = "Y"
                        Case 1
                            sRight = "P"
                        Case 2
                            sRight = "N"
                    End Select
                    sSql = "update sys_right set fright = '" & sRight & "' where fuserid = '" & sUser & "' and frightcode = '" & sCode & "' "
                    If funExcuteSQL(sSql) < 1 Then
                        MsgBox("保存操作权限信息失败!", MsgBoxStyle.Critical, "系统提示")
                        Return (-1)
                    End If
                    If sRight = "N" Then
                        sSql = "delete from sys_daywork where fuserid='" & sUser & "' and frightcode='" & sCode & "'"
                        If funExcuteSQL(sSql) < 1 Then
                            MsgBox("删除工作台信息失败!", MsgBoxStyle.Critical, "系统提示")
                            Return (-1)
                        End If
                    End If
                End If

            Next
        Next

        ' Third level, seven-character codes, same rules.
        For j = 0 To tvwSecure.Nodes.Count - 1
            For k = 0 To tvwSecure.Nodes(j).Nodes.Count - 1
                For Each vNode In tvwSecure.Nodes(j).Nodes(k).Nodes
                    If vNode.Name.Trim.Length = 7 Then
                        sCode = vNode.Name.Trim.Replace("'", "''")
                        sRight = "N"
                        Select Case vNode.ImageIndex
                            Case 0
                                sRight = "Y"
                            Case 1
                                sRight = "P"
                            Case 2
                                sRight = "N"
                        End Select
                        sSql = "update sys_right set fright = '" & sRight & "' where fuserid = '" & sUser & "' and frightcode = '" & sCode & "' "
                        If funExcuteSQL(sSql) < 1 Then
                            MsgBox("保存操作权限信息失败!", MsgBoxStyle.Critical, "系统提示")
                            Return (-1)
                        End If
                        If sRight = "N" Then
                            sSql = "delete from sys_daywork where fuserid='" & sUser & "' and frightcode='" & sCode & "'"
                            If funExcuteSQL(sSql) < 1 Then
                                MsgBox("删除工作台信息失败!", MsgBoxStyle.Critical, "系统提示")
                                Return (-1)
                            End If
                        End If
                    End If
                Next
            Next
        Next

        ' Fourth level, nine-character codes, same rules.
        For j = 0 To tvwSecure.Nodes.Count - 1
            For k = 0 To tvwSecure.Nodes(j).Nodes.Count - 1
                For l = 0 To tvwSecure.Nodes(j).Nodes(k).Nodes.Count - 1
                    For Each vNode In tvwSecure.Nodes(j).Nodes(k).Nodes(l).Nodes
                        If vNode.Name.Trim.Length = 9 Then
                            sCode = vNode.Name.Trim.Replace("'", "''")
                            sRight = "N"
                            Select Case vNode.ImageIndex
                                Case 0
                                    sRight = "Y"
                                Case 1
                                    sRight = "P"
                                Case 2
                                    sRight = "N"
                            End Select
                            sSql = "update sys_right set fright = '" & sRight & "' where fuserid = '" & sUser & "' and frightcode = '" & sCode & "' "
                            If funExcuteSQL(sSql) < 1 Then
                                MsgBox("保存操作权限信息失败!", MsgBoxStyle.Critical, "系统提示")
                                Return (-1)
                            End If
                            If sRight = "N" Then
                                sSql = "delete from sys_daywork where fuserid='" & sUser & "' and frightcode='" & sCode & "'"
                                If funExcuteSQL(sSql) < 1 Then
                                    MsgBox("删除工作台信息失败!", MsgBoxStyle.Critical, "系统提示")
                                    Return (-1)
                                End If
                            End If
                        End If
                    Next
                Next
            Next
        Next

        ' Fifth level, eleven-character codes, same rules.
        For j = 0 To tvwSecure.Nodes.Count - 1
            For k = 0 To tvwSecure.Nodes(j).Nodes.Count - 1
                For l = 0 To tvwSecure.Nodes(j).Nodes(k).Nodes.Count - 1
                    For m = 0 To tvwSecure.Nodes(j).Nodes(k).Nodes(l).Nodes.Count - 1
                        For Each vNode In tvwSecure.Nodes(j).Nodes(k).Nodes(l).Nodes(m).Nodes
                            If vNode.Name.Trim.Length = 11 Then
                                sCode = vNode.Name.Trim.Replace("'", "''")
                                sRight = "N"
                                Select Case vNode.ImageIndex
                                    Case 0
                                        sRight = "Y"
                                    Case 1
                                        sRight = "P"
                                    Case 2
                                        sRight = "N"
                                End Select
                                sSql = "update sys_right set fright = '" & sRight & "' where fuserid = '" & sUser & "' and frightcode = '" & sCode & "' "
                                If funExcuteSQL(sSql) < 1 Then
                                    MsgBox("保存操作权限信息失败!", MsgBoxStyle.Critical, "系统提示")
                                    Return (-1)
                                End If
                                If sRight = "N" Then
                                    sSql = "delete from sys_daywork where fuserid='" & sUser & "' and frightcode='" & sCode & "'"
                                    If funExcuteSQL(sSql) < 1 Then
                                        MsgBox("删除工作台信息失败!", MsgBoxStyle.Critical, "系统提示")
                                        Return (-1)
                                    End If
                                End If
                            End If
                        Next
                    Next
                Next
            Next
        Next

        ' The password is written last, and only after every rights statement has reported at
        ' least one affected row.
        sSql = "update sys_user set fpwd = '" & sPass.Replace("'", "''") & "' where fuserid = '" & sUser & "'"
        lngRes = funExcuteSQL(sSql)
        If lngRes < 1 Then
            MsgBox("保存操作员密码信息失败!", MsgBoxStyle.Critical, "系统提示")
            Return (-1)
        End If

        Return (1)

    End Function

    ''' <summary>
    ''' The selection is cleared after every select, so the highlight never marks a node; a node's
    ''' state is shown only by its image.
    ''' </summary>
    Private Sub tvwSecure_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvwSecure.AfterSelect
        tvwSecure.SelectedNode = Nothing
    End Sub

    ''' <summary>
    ''' Opens frmUser modally, disposes it, and reloads the grid so changes made there appear.
    ''' </summary>
    Private Sub BtnUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnUser.Click
        Dim frmTmp As New frmUser()

        frmTmp.ShowDialog()
        frmTmp.Dispose()

        subGetUser()
    End Sub

    ''' <summary>
    ''' After confirmation, resets the loaded operator's password in sys_user to a fixed value,
    ''' using ExecuteSQLCommand rather than the transaction helpers.
    ''' </summary>
    Private Sub btnSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSet.Click
        Dim sSQL As String
        If MsgBox("确定重置 " & txtXm.Text.Trim & " 密码为默认密码 123456 吗?", _
            vbYesNo + vbQuestion + vbDefaultButton1, "系统提示") = vbNo Then Exit Sub

        sSQL = "update sys_user set fpwd='123456' where  fuserid = '" & txtgh.Text.Trim().Replace("'", "''") & "' "

        If ExecuteSQLCommand(sSQL) = False Then
            MsgBox("重置密码失败!", MsgBoxStyle.Critical, "系统提示")
        Else
            MsgBox("重置密码成功，重置后密码为：123456", MsgBoxStyle.Information, "系统提示")
            ' txtPass is set first, since its TextChanged handler clears txtOkPass.
            txtPass.Text = "123456"
            txtOkPass.Text = "123456"
        End If
    End Sub
End Class
End Namespace
