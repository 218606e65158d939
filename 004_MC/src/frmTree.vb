' Builds the user's permission menu tree and a list of daily reminders, and opens forms from
' either one. On load, GetSecure fills tvwMenu from sys_right rows: a 3-character frightcode
' becomes a root, and each longer code hangs under the node whose key is that code minus its last
' two characters. setPict then sets folder or leaf images recursively, and BindListView shows one
' line per reminder query that DayHfTask returns. Clicking a node passes its Tag, a form name, to
' OpenForm, which shows a modal dialog, reactivates a matching MDI child, or docks a new
' DockContent in the stored DockPanel. Double-clicking a reminder opens the detail dialog that
' matches its label.
Imports WeifenLuo.WinFormsUI.Docking

Public Class frmTree
    ''' <summary>
    ''' OpenForm needs this panel to find the MDI parent whose children it searches, and to host new
    ''' docked forms. The parameterless constructor leaves it Nothing.
    ''' </summary>
    Private _dockpanel As DockPanel
    Private _ParentId As Integer = 0
    Dim strApply As String = ""
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Use this constructor when the form will open other forms, because it supplies the DockPanel
    ''' that OpenForm depends on.
    ''' </summary>
    Public Sub New(ByVal dockpanel As DockPanel)
        InitializeComponent()
        _dockpanel = dockpanel
    End Sub
    ''' <summary>
    ''' Order matters here: setPict chooses images by whether a node has children, so the tree must
    ''' be fully built first. setPict is called once per root and recurses through the deeper levels
    ''' itself.
    ''' </summary>
    Private Sub frmTree_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GetSecure(gPara.gstrUserID, tvwMenu)
        Dim oNode As TreeNode
        For Each oNode In Me.tvwMenu.Nodes
            setPict(oNode)
        Next

        BindListView()
        ListView1.Refresh()
    End Sub
    ''' <summary>
    ''' Builds up to five levels from frightcode lengths 3, 5, 7, 9 and 11. The first query only
    ''' checks that the user has any rights. One GetRightDataSet call then loads levels 1 and 2, and
    ''' one further pass per level fetches the children of each node whose key has the matching
    ''' length.
    ''' </summary>
    Private Sub GetSecure(ByVal sUserID As String, ByRef tvwSecure As TreeView)
        Dim rs As DataSet
        Dim oldNode1 As New TreeNode
        Dim oldNode2 As New TreeNode
        Dim oldNode3 As New TreeNode
        Dim i, j, h As Integer
        Dim strKey As String
        Dim strKeyParent As String
        Dim strText As String
        Dim strTag As String
        Dim strSql As String

        ' User IDs of six or more characters skip the fright<>'N' filter, so they get every
        ' displayed non-detail right. Shorter IDs only get rights whose fright is not 'N'.
        ' GetRightDataSet applies the same split.
        If sUserID.Trim.Length >= 6 Then
            strSql = "select frightcode,frightname,fright,formname from sys_right with(nolock) "
            strSql = strSql & "where fuserid = '" & sUserID.Replace("'", "''") & "' and fdetail<>'T' and fdisplay='T' order by frightcode"
        Else
            strSql = "select frightcode,frightname,fright,formname from sys_right with(nolock) " & vbNewLine
            strSql = strSql & "where fuserid = '" & sUserID.Replace("'", "''") & "' and fright <>'N' and fdetail<>'T' and fdisplay='T' order by frightcode"
            ' For short user IDs, this extra query sets strApply to "T" when it returns at most
            ' one row. The same SQL is then rebuilt for the check below.
            Using rsApply As DataSet = GetDataset(strSql)
                If rsApply.Tables(0).Rows.Count <= 1 Then strApply = "T"
            End Using
            strSql = "select frightcode,frightname,fright,formname from sys_right with(nolock) " & vbNewLine
            strSql = strSql & "where fuserid = '" & sUserID.Replace("'", "''") & "' and fright <>'N' and fdetail<>'T' and fdisplay='T' " & vbNewLine
            strSql = strSql & "order by frightcode"
        End If
        ' This result is used only for the Nothing check and the row count. The tree itself is
        ' built from the GetRightDataSet results.
        rs = funGetDataSet(strSql)
        If rs Is Nothing Then
            MsgBox("加载操作权限信息失败!", MsgBoxStyle.Critical, "系统提示")
            Exit Sub
        End If
        strKeyParent = ""
        strKey = ""
        strTag = ""
        tvwSecure.Nodes.Clear()
        ' Zero or one row counts as having no rights. End terminates the whole application, not
        ' just this form.
        If rs.Tables(0).Rows.Count = 0 Or rs.Tables(0).Rows.Count = 1 Then
            MsgBox("您没有任何权限！" & vbCrLf & "请联系管理员为您分配权限！", MsgBoxStyle.Information, "系统提示")
            End
        End If
        Dim recordCount As Integer = 0
        ' The empty prefix returns every code of five or fewer characters, ordered by frightcode,
        ' so a root such as "001" is added before its children "00101" and "00102".
        rs = GetRightDataSet("", sUserID)
        For i = 0 To rs.Tables(0).Rows.Count - 1
            strKey = rs.Tables(0).Rows(i).Item("frightcode").ToString.Trim.ToUpper
            strText = rs.Tables(0).Rows(i).Item("frightname").ToString.Trim.ToUpper
            strTag = rs.Tables(0).Rows(i).Item("formname").ToString.Trim
            ' Roots are added by key so that later rows can find them through Nodes.Item(key). A
            ' 5-character code such as "00102" is attached under the root keyed "001", which the
            ' ordering requires to be present already.
            If strKey.Length = 3 Then
                tvwSecure.Nodes.Add(strKey, strText, 1)
                tvwSecure.Nodes.Item(tvwSecure.Nodes.Count - 1).Tag = strTag
                recordCount = recordCount + 1
            Else
                strKeyParent = strKey.Substring(0, strKey.Length - 2)
                tvwSecure.Nodes.Item(strKeyParent).Nodes.Add(strKey, strText)
                tvwSecure.Nodes.Item(strKeyParent).Nodes.Item(tvwSecure.Nodes.Item(strKeyParent).Nodes.Count - 1).Tag = strTag
            End If
        Next

        ' GetRightDataSet returns only codes exactly two characters longer that start with the
        ' parent key. Each level therefore needs its own pass: this one gives 5-character nodes
        ' their 7-character children.
        For i = 0 To tvwSecure.Nodes.Count - 1
            For Each oldNode2 In tvwSecure.Nodes(i).Nodes
                If oldNode2.Name.Trim.Length = 5 Then
                    rs = GetRightDataSet(oldNode2.Name.Trim, sUserID)
                    For j = 0 To rs.Tables(0).Rows.Count - 1
                        strKey = rs.Tables(0).Rows(j).Item("frightcode").ToString.Trim.ToUpper
                        strText = rs.Tables(0).Rows(j).Item("frightname").ToString.Trim.ToUpper
                        strTag = rs.Tables(0).Rows(j).Item("formname").ToString.Trim
                        ' The node had no children before this loop, so index j is the node that
                        ' was just added.
                        oldNode2.Nodes.Add(strKey, strText)
                        oldNode2.Nodes(j).Tag = strTag
                    Next
                End If
            Next
        Next

        ' Third pass: each 7-character node receives its 9-character children. Only nodes under
        ' the first two levels are visited, so a 7-character code whose parents are not loaded is
        ' never reached.
        For i = 0 To tvwSecure.Nodes.Count - 1
            For j = 0 To tvwSecure.Nodes(i).Nodes.Count - 1
                For Each oldNode3 In tvwSecure.Nodes(i).Nodes(j).Nodes
                    If oldNode3.Name.Trim.Length = 7 Then
                        rs = GetRightDataSet(oldNode3.Name.Trim, sUserID)
                        For h = 0 To rs.Tables(0).Rows.Count - 1
                            strKey = rs.Tables(0).Rows(h).Item("frightcode").ToString.Trim.ToUpper
                            strText = rs.Tables(0).Rows(h).Item("frightname").ToString.Trim.ToUpper
                            strTag = rs.Tables(0).Rows(h).Item("formname").ToString.Trim
                            oldNode3.Nodes.Add(strKey, strText)
                            oldNode3.Nodes(h).Tag = strTag
                        Next
                    End If
                Next
            Next
        Next

        ' Last pass: each 9-character node receives its 11-character children. Longer codes are
        ' never loaded into the tree.
        For i = 0 To tvwSecure.Nodes.Count - 1
            For j = 0 To tvwSecure.Nodes(i).Nodes.Count - 1
                For h = 0 To tvwSecure.Nodes(i).Nodes(j).Nodes.Count - 1
                    For Each oldNode1 In tvwSecure.Nodes(i).Nodes(j).Nodes(h).Nodes
                        If oldNode1.Name.Trim.Length = 9 Then
                            rs = GetRightDataSet(oldNode1.Name.Trim, sUserID)
                            ' recordCount is reused here as the row index. Its earlier count of
                            ' roots is not read anywhere.
                            For recordCount = 0 To rs.Tables(0).Rows.Count - 1
                                strKey = rs.Tables(0).Rows(recordCount).Item("frightcode").ToString.Trim.ToUpper
                                strText = rs.Tables(0).Rows(recordCount).Item("frightname").ToString.Trim.ToUpper
                                strTag = rs.Tables(0).Rows(recordCount).Item("formname").ToString.Trim
                                oldNode1.Nodes.Add(strKey, strText)
                                oldNode1.Nodes(recordCount).Tag = strTag
                            Next
                        End If
                    Next
                Next
            Next
        Next
    End Sub

    ''' <summary>
    ''' With an empty strRight, returns codes up to 5 characters long. Otherwise it returns children
    ''' of strRight. For example, "00101" gives len(frightcode) = '7' and left(frightcode,5) =
    ''' '00101'.
    ''' </summary>
    Private Function GetRightDataSet(ByVal strRight As String, ByVal sUserID As String) As DataSet
        Dim strSql As String
        Dim strWhere As String
        Dim i As Integer
        Dim rs As New DataSet
        i = strRight.Trim.Length
        If i > 0 Then
            i = i + 2
            strWhere = " and len(frightcode) = '" & i.ToString.Trim & "' and left(frightcode," & strRight.Trim.Length.ToString.Trim & ") = '" & strRight.Trim.Replace("'", "''") & "' "
        Else
            i = 5
            strWhere = " and len(frightcode) <= '" & i.ToString.Trim & "' "
        End If
        rs = Nothing
        If sUserID.Trim.Length >= 6 Then
            strSql = "select frightcode,frightname,fright,formname from sys_right with(nolock) " & vbNewLine
            strSql = strSql & "where fuserid = '" & sUserID.Replace("'", "''") & "' and fdetail<>'T' and fdisplay='T' " & strWhere & " order by frightcode"
        Else
            strSql = "select frightcode,frightname,fright,formname from sys_right with(nolock) " & vbNewLine
            strSql = strSql & "where fuserid = '" & sUserID.Replace("'", "''") & "' and fright <>'N' and fdetail<>'T' and fdisplay='T' " & strWhere
            ' strWhere ends with a space, which is what separates it from "order by" here, because
            ' this branch adds no newline.
            strSql = strSql & "order by frightcode"
        End If
        rs = funGetDataSet(strSql)
        Return rs
    End Function

    ''' <summary>
    ''' Nodes without children get images 2 and 3 (normal and selected), and nodes with children get
    ''' 0 and 1. This overwrites the image index 1 that GetSecure gave to roots.
    ''' </summary>
    Private Sub setPict(ByVal oNode As TreeNode)
        Dim i As Integer
        If oNode.FirstNode Is Nothing Then
            oNode.SelectedImageIndex = 3
            oNode.ImageIndex = 2
        Else
            oNode.SelectedImageIndex = 1
            oNode.ImageIndex = 0
            For i = 0 To oNode.Nodes.Count - 1
                setPict(oNode.Nodes(i))
            Next
        End If
    End Sub


    ''' <summary>
    ''' A node's Tag holds the trimmed formname from sys_right. Nodes with an empty formname act
    ''' only as folders. Any exception in this handler is swallowed without a message.
    ''' </summary>
    Private Sub tvwMenu_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles tvwMenu.NodeMouseClick
        Try
            If tvwMenu.SelectedNode Is Nothing Or tvwMenu.SelectedNode.Text Is Nothing Then Exit Sub
            If e.Node.Tag.ToString.Trim <> "" Then
                OpenForm(e.Node.Tag.ToString.Trim, e.Node.Text)
            End If
            tvwMenu.Refresh()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Three form names are opened as modal dialogs that take ConnectStringSVW and
    ''' gPara.gstrSvwName. They are disposed on close and never docked. Every other name goes
    ''' through the MDI-child search and then FormFactory.
    ''' </summary>
    Sub OpenForm(ByVal FormName As String, ByVal FormText As String)
        Try
            Dim frmContainer As DockContent
            Dim frm As Form

            If FormName = "MiteFen.frmRegisterDB2" Then
                Dim frmX As New MiteFen.frmRegisterDB2(ConnectStringSVW, gPara.gstrSvwName)
                frmX.ShowDialog()
                frmX.Dispose()
                Exit Sub
            End If
            If FormName = "BRADETO.frmRegisterDMS" Then
                Dim frmX As New BRADETO.frmRegisterDMS(ConnectStringSVW, gPara.gstrSvwName)
                frmX.ShowDialog()
                frmX.Dispose()
                Exit Sub
            End If
            If FormName = "Crs.frmRegisterDMS" Then
                Dim frmX As New Crs.frmRegisterDMS(ConnectStringSVW, gPara.gstrSvwName)
                frmX.ShowDialog()
                frmX.Dispose()
                Exit Sub
            End If

            ' Appending "|" to both sides makes the test case-insensitive and suffix-based. For
            ' example, a FormName of "Ns.frmOrder" matches an open child named "frmOrder", and the
            ' existing form is activated instead of a second copy being created.
            For Each frm In _dockpanel.FindForm().MdiChildren
                If (FormName.ToUpper.Trim + "|").Contains(frm.Name.ToUpper.Trim + "|") Then
                    frm.Activate()
                    Exit Sub
                End If
            Next
            ' When FormFactory returns Nothing, nothing is shown and no message appears.
            frmContainer = FormFactory.CreateNewForm(FormName)

            If Not frmContainer Is Nothing Then
                frmContainer.Text = FormText
                ' Showing with the stored panel docks the new form into it, captioned with the
                ' tree node's text.
                frmContainer.Show(_dockpanel)
            End If
        Catch ex As Exception
            ' The full exception text is shown, and any inner exception follows in a second box.
            MsgBox(ex.ToString.Trim, MsgBoxStyle.Exclamation, "系统提示")
            If ex.InnerException IsNot Nothing Then
                MsgBox(ex.InnerException.ToString.Trim)
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds a single column as wide as the tree minus 10 pixels, then one item per row from
    ''' DayHfTask. When DayHfTask returns Nothing, only the header remains. This method is public,
    ''' so other code can call it to refresh the list.
    ''' </summary>
    Public Sub BindListView()

        ListView1.Items.Clear()
        ListView1.Columns.Clear()
        Dim col_1 As New ColumnHeader
        col_1.Text = "日常提醒"
        col_1.Width = tvwMenu.Width - 10
        ListView1.Columns.Add(col_1)
        Dim ds As DataSet = DayHfTask()
        If ds Is Nothing Then Exit Sub
        Dim dt As DataTable = ds.Tables(0).Copy
        Dim listitem As ListViewItem
        ListView1.Items.Clear()
        For i As Integer = 0 To dt.Rows.Count - 1
            listitem = New ListViewItem
            ' frwlb holds the reminder label followed by 【count】. ListView1_DoubleClick later
            ' splits on 【 to recover the label.
            listitem.Text = dt.Rows(i)("frwlb").ToString.Trim
            ListView1.Items.Add(listitem)
        Next
    End Sub

    ''' <summary>
    ''' Each of nine blocks adds one SELECT of (fxh, frwlb) when its parameter contains "T:" ("T"
    ''' for the upgrade block). The block also requires the current user name in the "|"-separated
    ''' fsm list of its tb_ywcs row. The selects are joined with UNION. An exception in any block,
    ''' for example from a missing tb_ywcs row at Rows(0), skips only that block.
    ''' </summary>
    Function DayHfTask() As DataSet
        Dim rs As DataSet = Nothing
        Dim strTmpSql As String = ""
        Dim ary() As String
        Dim strUserID As String = ""
        Dim strSql As String = ""
        Dim strDay As String = "0"
        Dim strStartDate As String = "1900-01-01"
        Dim strEndDate As String = "1900-01-01"

        If GetParaValue("会员到期提醒").ToString.Trim.IndexOf("T:") >= 0 Then
            Try
                rs = GetDataset("select * from " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs with(nolock) where fcsmc='会员到期提醒'")
                ' fcsvalue is split on ":", so with a value such as "T:30", ary(1) = "30" is the
                ' number of days ahead to look.
                ary = rs.Tables(0).Rows(0)("fcsvalue").ToString.Trim.Split(":")
                strUserID = rs.Tables(0).Rows(0)("fsm").ToString.Trim
                ' Appending "|" lets one IndexOf test the whole list: with fsm "A|B" and user "B",
                ' "A|B|" contains "B|".
                If (strUserID & "|").IndexOf(gPara.gstrUserName.Trim & "|") >= 0 Then
                    strDay = ary(1).Trim
                    ' Both bounds are computed by the database as yyyy-mm-dd strings (style 120).
                    ' These compare correctly as text, so with 30 days the window runs from today
                    ' to today plus 30, inclusive.
                    strStartDate = GetScalar("select convert(char(10),getdate(),120)")
                    strEndDate = GetScalar("select convert(char(10),dateadd(day," & strDay & ",getdate()),120)")
                    ' UNION is inserted only between selects, so whichever block comes first
                    ' starts the statement without a separator.
                    If strSql <> "" Then strSql = strSql & " union " & vbNewLine
                    strSql = strSql & "select fxh=1,frwlb='会员到期提醒  【' + ltrim(rtrim(str(count(*)))) +'】' " & vbNewLine
                    strSql = strSql & "from tb_card_member with(nolock) "
                    strSql = strSql & "where fcmpno='" & gPara.gstrSSTCODE.Trim & "' and fstate='正常' " & vbNewLine
                    strSql = strSql & "and convert(char(10),fvaliddate,120)>='" & strStartDate & "' and convert(char(10),fvaliddate,120)<='" & strEndDate & "' " & vbNewLine
                    ' Without GROUP BY the whole result is one group, so HAVING drops the row
                    ' entirely when the count is zero. This keeps empty reminders out of the list.
                    strSql = strSql & "having count(*)>0 " & vbNewLine
                End If
            Catch ex As Exception
            End Try
        End If

        ' Reset between blocks so that values from the previous reminder cannot leak into this
        ' one.
        strUserID = ""
        strDay = "0"
        strStartDate = "1900-01-01"
        strEndDate = "1900-01-01"
        If GetParaValue("套餐到期提醒").ToString.Trim.IndexOf("T:") >= 0 Then
            Try
                rs = GetDataset("select * from " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs with(nolock) where fcsmc='套餐到期提醒'")
                ary = rs.Tables(0).Rows(0)("fcsvalue").ToString.Trim.Split(":")
                strUserID = rs.Tables(0).Rows(0)("fsm").ToString.Trim
                If (strUserID & "|").IndexOf(gPara.gstrUserName.Trim & "|") >= 0 Then
                    strDay = ary(1).Trim
                    strStartDate = GetScalar("select convert(char(10),getdate(),120)")
                    strEndDate = GetScalar("select convert(char(10),dateadd(day," & strDay & ",getdate()),120)")
                    If strSql <> "" Then strSql = strSql & " union " & vbNewLine
                    strSql = strSql & "select fxh=2,frwlb='套餐到期提醒  【' + ltrim(rtrim(str(count(*)))) +'】' " & vbNewLine
                    ' The inner query groups by plate, card, item type and limit date, so the
                    ' outer count(*) counts those groups. Two detail rows for the same card, type
                    ' and date count once.
                    strSql = strSql & "from (select count(b.fmcardno) as fmcardno from Tb_card_itemdetail a with(nolock) " & vbNewLine
                    strSql = strSql & "left join Tb_card_member b with(nolock) on a.fcmpno=b.fcmpno and a.fmcardno=b.Fmcardno " & vbNewLine
                    strSql = strSql & "where a.fcmpno='" & gPara.gstrSSTCODE.Trim & "' and a.fvalidlimit='T' and a.Fqty>0 and b.fstate='正常' " & vbNewLine
                    strSql = strSql & "and convert(char(10),a.flimitdate,120)>='" & strStartDate & "' and convert(char(10),a.flimitdate,120)<='" & strEndDate.Trim & "' " & vbNewLine
                    ' Only the three listed fitemtype values are counted.
                    strSql = strSql & "and (a.fitemtype='工时券' or a.fitemtype='代金券' or a.fitemtype='积分') " & vbNewLine
                    strSql = strSql & "group by b.fpzh,b.fmcardno,a.fitemtype,convert(char(10),a.flimitdate,120) ) as a  having count(*)>0" & vbNewLine
                End If
            Catch ex As Exception
            End Try
        End If

        strUserID = ""
        strDay = "0"
        strStartDate = "1900-01-01"
        strEndDate = "1900-01-01"
        If GetParaValue("会员生日提醒").ToString.Trim.IndexOf("T:") >= 0 Then
            Try
                rs = GetDataset("select * from " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs with(nolock) where fcsmc='会员生日提醒'")
                ary = rs.Tables(0).Rows(0)("fcsvalue").ToString.Trim.Split(":")
                strUserID = rs.Tables(0).Rows(0)("fsm").ToString.Trim
                If (strUserID & "|").IndexOf(gPara.gstrUserName.Trim & "|") >= 0 Then
                    strDay = ary(1).Trim
                    strStartDate = GetScalar("select convert(char(10),getdate(),120)")
                    strEndDate = GetScalar("select convert(char(10),dateadd(day," & strDay & ",getdate()),120)")
                    ' The birthdays are read through a derived table that belongs to this query
                    ' alone. The birthday is taken from fsfzh: a 15-character value gives
                    ' "19"+yy-mm-dd from characters 7 to 12, and an 18-character value gives
                    ' yyyy-mm-dd from characters 7 to 14.
                    strTmpSql = "select fpzh,isnull(case "
                    strTmpSql = strTmpSql & "when len(fsfzh)=15 then '19'+substring(rtrim(fsfzh),7,2) + '-'+ substring(rtrim(fsfzh),9,2) +'-' +substring(rtrim(fsfzh),11,2) "
                    strTmpSql = strTmpSql & "when len(fsfzh)=18 then substring(rtrim(fsfzh),7,4) + '-'+ substring(rtrim(fsfzh),11,2) +'-' +substring(rtrim(fsfzh),13,2) end,'')as fsr " & vbNewLine
                    strTmpSql = strTmpSql & "from Tb_card_member with(nolock) " & vbNewLine
                    strTmpSql = strTmpSql & "where fsfzh<>'' and (len(fsfzh)=18 or len(fsfzh)=15) and fcmpno='" & gPara.gstrSSTCODE.Trim & "' and fstate='正常'"
                    If strSql <> "" Then strSql = strSql & " union " & vbNewLine
                    strSql = strSql & "select fxh=3,frwlb='会员生日提醒  【' + ltrim(rtrim(str(count(*)))) +'】' " & vbNewLine
                    strSql = strSql & "from (" & strTmpSql & ") as tempBzwx " & vbNewLine
                    ' substring(fsr,5,10) keeps "-mm-dd". It is prefixed with both this year and
                    ' next year so that windows crossing the new year work. With today in late
                    ' December and 30 days, an early-January birthday fails the current-year test
                    ' but passes the next-year one.
                    strSql = strSql & "where (ltrim(rtrim(str(year(getdate()))))+substring(fsr,5,10)<='" & strEndDate & "' and " & vbNewLine
                    strSql = strSql & "ltrim(rtrim(str(year(getdate()))))+substring(fsr,5,10)>='" & strStartDate & "' or " & vbNewLine
                    strSql = strSql & "ltrim(rtrim(str(year(getdate())+1)))+substring(fsr,5,10)<='" & strEndDate & "' and " & vbNewLine
                    strSql = strSql & "ltrim(rtrim(str(year(getdate())+1)))+substring(fsr,5,10)>='" & strStartDate & "') " & vbNewLine
                    strSql = strSql & "having count(*)>0 " & vbNewLine
                End If
            Catch ex As Exception
            End Try
        End If

        strUserID = ""
        strDay = "0"
        strStartDate = "1900-01-01"
        strEndDate = "1900-01-01"
        If GetParaValue("会员年检提醒").ToString.Trim.IndexOf("T:") >= 0 Then
            Try
                ' These defaults are replaced only when fcsvalue splits into exactly five parts.
                ' ary(1) is the age limit in years and ary(4) the days-ahead window.
                Dim strYears As String = "6"
                Dim strMaxTimes As String = "2"
                strDay = "1"
                Dim strDays As String = "30"
                rs = GetDataset("select * from " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs with(nolock) where fcsmc='会员年检提醒'")
                ary = rs.Tables(0).Rows(0)("fcsvalue").ToString.Trim.Split(":")
                strUserID = rs.Tables(0).Rows(0)("fsm").ToString.Trim
                If (strUserID & "|").IndexOf(gPara.gstrUserName.Trim & "|") >= 0 And ary.Length = 5 Then
                    strYears = ary(1).Trim
                    strMaxTimes = ary(2).Trim
                    strDay = ary(3).Trim
                    strDays = ary(4).Trim
                    If strSql <> "" Then strSql = strSql & " union " & vbNewLine
                    strSql = strSql & "select fxh=4,frwlb='会员年检提醒  【' + ltrim(rtrim(str(count(*)))) +'】' " & vbNewLine
                    strSql = strSql & "from Tb_card_member a with(nolock) " & vbNewLine
                    strSql = strSql & "join " & gPara.gstrSvwName.Trim & ".dbo.tb_cl b with(nolock) on a.fpzh=b.fpzh " & vbNewLine
                    strSql = strSql & "where a.fcmpno='" & gPara.gstrSSTCODE.Trim & "' and a.fstate='正常' " & vbNewLine
                    ' Vehicles whose fgcrq is at most strYears*12 months old are counted when the
                    ' 2nd, 4th or 6th anniversary falls 0 to strDays days ahead. For example, a
                    ' car 23 months old whose two-year mark is 20 days away counts with strDays
                    ' 30. Older vehicles are counted when this year's anniversary is 0 to strDays
                    ' days ahead.
                    strSql = strSql & "and b.fgcrq<>'' and (datediff(month,b.fgcrq,getdate())<=12*" & strYears & " and (datediff(day,getdate(),dateadd(year,2,b.fgcrq))>=0 AND datediff(day,getdate(),dateadd(year,2,b.fgcrq))<=" & strDays.Trim & " or " & vbNewLine
                    strSql = strSql & "datediff(day,getdate(),dateadd(year,4,b.fgcrq))>=0 AND datediff(day,getdate(),dateadd(year,4,b.fgcrq))<=" & strDays & " or "
                    strSql = strSql & "datediff(day,getdate(),dateadd(year,6,b.fgcrq))>=0 AND datediff(day,getdate(),dateadd(year,6,b.fgcrq))<=" & strDays & ") or "
                    strSql = strSql & "datediff(month,b.fgcrq,getdate())>12*" & strYears & vbNewLine
                    ' A 29 February date cannot be rebuilt in every year, so the following day's
                    ' "-03-01" is used with this year and one day is subtracted from the
                    ' difference.
                    strSql = strSql & " and case when month(b.fgcrq)=2 and day(b.fgcrq)=29 then datediff(day,getdate(),ltrim(str(year(getdate())))+substring(convert(char(10),dateadd(day,1,b.fgcrq),120),5,6))-1 " & vbNewLine
                    strSql = strSql & " else datediff(day,getdate(),ltrim(str(year(getdate())))+substring(convert(char(10),b.fgcrq,120),5,6)) end<=" & strDays.Trim & vbNewLine
                    strSql = strSql & " and case when month(b.fgcrq)=2 and day(b.fgcrq)=29 then datediff(day,getdate(),ltrim(str(year(getdate())))+substring(convert(char(10),dateadd(day,1,b.fgcrq),120),5,6))-1 " & vbNewLine
                    strSql = strSql & " else datediff(day,getdate(),ltrim(str(year(getdate())))+substring(convert(char(10),b.fgcrq,120),5,6)) end>=0) " & vbNewLine
                    strSql = strSql & "having count(*)>0 " & vbNewLine
                End If
            Catch ex As Exception

            End Try
        End If


        strUserID = ""
        strDay = "0"
        strStartDate = "1900-01-01"
        strEndDate = "1900-01-01"
        If GetParaValue("会员质保期提醒").ToString.Trim.IndexOf("T:") >= 0 Then
            Try
                ' ary(1) is the warranty length in years, ary(2) the mileage limit in units of
                ' 10000, ary(3) the days-ahead window, and ary(4) how far below the limit a
                ' mileage counts.
                Dim strZBNX As String = "2"
                Dim strZBGls As String = "6"
                Dim strMaxGls As String = "500"

                rs = GetDataset("select * from " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs with(nolock) where fcsmc='会员质保期提醒'")
                ary = rs.Tables(0).Rows(0)("fcsvalue").ToString.Trim.Split(":")
                strUserID = rs.Tables(0).Rows(0)("fsm").ToString.Trim
                If (strUserID & "|").IndexOf(gPara.gstrUserName.Trim & "|") >= 0 Then
                    strZBNX = ary(1).Trim
                    strZBGls = ary(2).Trim
                    strDay = ary(3).Trim
                    strMaxGls = ary(4).Trim
                    If strSql <> "" Then strSql = strSql & " union " & vbNewLine
                    strSql = strSql & "select fxh=5,frwlb='会员质保期提醒【' + ltrim(rtrim(str(count(*)))) +'】' " & vbNewLine
                    strSql = strSql & "from Tb_card_member a with(nolock) " & vbNewLine
                    strSql = strSql & "join " & gPara.gstrSvwName.Trim & ".dbo.tb_cl b with(nolock) on a.fpzh=b.fpzh " & vbNewLine
                    strSql = strSql & "where a.fcmpno='" & gPara.gstrSSTCODE.Trim & "' and a.fstate='正常' " & vbNewLine
                    ' A vehicle counts in either of two cases. In the first, fgls lies within
                    ' strMaxGls of the limit while flzrq plus the warranty years has not passed;
                    ' for example, 6 and 500 give 59500 to 60000. In the second, that end date is
                    ' at most strDay days ahead and fgls does not exceed the limit.
                    strSql = strSql & "and (b.fgls>=" & strZBGls & "*10000-" & strMaxGls.Trim & " and b.fgls<=" & strZBGls & "*10000 and convert(char(10),dateadd(year," & strZBNX & ",b.flzrq),120)>=convert(char(10),getdate(),120) "
                    strSql = strSql & "or convert(char(10),dateadd(day,-1,dateadd(year," & strZBNX & ", b.flzrq)),120)>=convert(char(10),getdate(),120) " & vbNewLine
                    strSql = strSql & "and convert(char(10),dateadd(day,-" & strDay & ",dateadd(year," & strZBNX & ", b.flzrq)),120)<=convert(char(10),getdate(),120) " & vbNewLine
                    strSql = strSql & "and b.fgls<=" & strZBGls & "*10000) "
                    strSql = strSql & "having count(*)>0 " & vbNewLine
                End If
            Catch ex As Exception
            End Try
        End If


        strUserID = ""
        strDay = "0"
        strStartDate = "1900-01-01"
        strEndDate = "1900-01-01"
        If GetParaValue("会员保险提醒").ToString.Trim.IndexOf("T:") >= 0 Then
            Try

                rs = GetDataset("select * from " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs with(nolock) where fcsmc='会员保险提醒'")
                ary = rs.Tables(0).Rows(0)("fcsvalue").ToString.Trim.Split(":")
                strUserID = rs.Tables(0).Rows(0)("fsm").ToString.Trim
                If (strUserID & "|").IndexOf(gPara.gstrUserName.Trim & "|") >= 0 Then
                    strDay = ary(1).Trim
                    strStartDate = GetScalar("select convert(char(10),getdate(),120)")
                    strEndDate = GetScalar("select convert(char(10),dateadd(day," & strDay & ",getdate()),120)")
                    If strSql <> "" Then strSql = strSql & " union " & vbNewLine
                    strSql = strSql & "select fxh=6,frwlb='会员保险提醒  【' + ltrim(rtrim(str(count(*)))) +'】' " & vbNewLine
                    strSql = strSql & "from Tb_card_member a with(nolock) " & vbNewLine
                    strSql = strSql & "join " & gPara.gstrSvwName.Trim & ".dbo.tb_cl b with(nolock) on a.fpzh=b.fpzh " & vbNewLine
                    strSql = strSql & "where a.fcmpno='" & gPara.gstrSSTCODE.Trim & "' and a.fstate='正常' " & vbNewLine
                    ' Counts members whose fbxdqsj falls between today and today plus the
                    ' configured days, inclusive.
                    strSql = strSql & "and convert(char(10),b.fbxdqsj,120)>='" & strStartDate & "' and convert(char(10),b.fbxdqsj,120)<='" & strEndDate.Trim & "' "
                    strSql = strSql & "having count(*)>0 " & vbNewLine
                End If
            Catch ex As Exception
            End Try
        End If


        strUserID = ""
        strDay = "0"
        strStartDate = "1900-01-01"
        strEndDate = "1900-01-01"
        ' This block tests for "T" rather than "T:" and never reads fcsvalue, because it has no
        ' day parameter.
        If GetParaValue("会员升级提醒").ToString.Trim.IndexOf("T") >= 0 Then
            Try
                rs = GetDataset("select * from " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs with(nolock) where fcsmc='会员升级提醒'")
                strUserID = rs.Tables(0).Rows(0)("fsm").ToString.Trim
                If (strUserID & "|").IndexOf(gPara.gstrUserName.Trim & "|") >= 0 Then

                    If strSql <> "" Then strSql = strSql & " union " & vbNewLine
                    strSql = strSql & "select fxh=7,frwlb='会员升级提醒  【' + ltrim(rtrim(str(count(*)))) +'】' " & vbNewLine
                    strSql = strSql & "from Tb_card_member a with(nolock) " & vbNewLine
                    ' Joins each member to the next class (fclsno+1). The WHERE test on
                    ' b.fupcore>0 drops members with no next class, even though this is a left
                    ' join.
                    strSql = strSql & "left join tb_card_class b with(nolock) on a.fcmpno=b.fcmpno and (a.fclsno+1)=b.fclsno " & vbNewLine
                    strSql = strSql & "where a.fcmpno='" & gPara.gstrSSTCODE.Trim & "' and a.fstate='正常' " & vbNewLine
                    ' Compared exactly, without Trim. "T" compares accumulated points
                    ' (ftotalpoint) with the next class's fupcore, and any other value compares
                    ' the current points (fpoint).
                    If GetParaValue("累计积分升级") = "T" Then
                        strSql = strSql & "and a.ftotalpoint>=b.fupcore and a.fclsno>=1 and b.fupcore>0 " & vbNewLine
                    Else
                        strSql = strSql & "and a.fpoint>=b.fupcore and a.fclsno>=1 and b.fupcore>0 " & vbNewLine
                    End If
                    strSql = strSql & "having count(*)>0 " & vbNewLine
                End If
            Catch ex As Exception
            End Try
        End If

        strUserID = ""
        strDay = "0"
        strStartDate = "1900-01-01"
        strEndDate = "1900-01-01"
        If GetParaValue("会员流失提醒").ToString.Trim.IndexOf("T:") >= 0 Then
            Try
                rs = GetDataset("select * from " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs with(nolock) where fcsmc='会员流失提醒'")
                ary = rs.Tables(0).Rows(0)("fcsvalue").ToString.Trim.Split(":")
                strUserID = rs.Tables(0).Rows(0)("fsm").ToString.Trim
                If (strUserID & "|").IndexOf(gPara.gstrUserName.Trim & "|") >= 0 Then
                    strDay = ary(1).Trim
                    ' The bound is today minus N days. Members whose fnewrq is on or before it are
                    ' counted, except the 1900-01-01 value, which is excluded. strEndDate is not
                    ' used in this query.
                    strStartDate = GetScalar("select convert(char(10),dateadd(day,-" & strDay & ",getdate()),120)")
                    strEndDate = GetScalar("select convert(char(10),getdate(),120)")

                    If strSql <> "" Then strSql = strSql & " union " & vbNewLine
                    ' This label differs from the parameter key above. ListView1_DoubleClick must
                    ' therefore match on this label text.
                    strSql = strSql & "select fxh=8,frwlb='会员未进站提醒【' + ltrim(rtrim(str(count(*)))) +'】' " & vbNewLine
                    strSql = strSql & "from Tb_card_member a with(nolock) " & vbNewLine
                    strSql = strSql & "join " & gPara.gstrSvwName.Trim & ".dbo.tb_cl b with(nolock) on a.fpzh=b.fpzh " & vbNewLine
                    strSql = strSql & "where a.fcmpno='" & gPara.gstrSSTCODE.Trim & "' and a.fstate='正常' " & vbNewLine
                    strSql = strSql & "and convert(char(10),b.fnewrq,120)<='" & strStartDate & "' and convert(char(10),b.fnewrq,120)<>'1900-01-01'" & vbNewLine
                    strSql = strSql & "having count(*)>0 " & vbNewLine
                End If
            Catch ex As Exception
            End Try
        End If

        strUserID = ""
        strDay = "0"
        strStartDate = "1900-01-01"
        strEndDate = "1900-01-01"
        If GetParaValue("会员首保提醒").ToString.Trim.IndexOf("T:") >= 0 Then
            Try
                rs = GetDataset("select * from " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs with(nolock) where fcsmc='会员首保提醒'")
                ary = rs.Tables(0).Rows(0)("fcsvalue").ToString.Trim.Split(":")
                strUserID = rs.Tables(0).Rows(0)("fsm").ToString.Trim
                If (strUserID & "|").IndexOf(gPara.gstrUserName.Trim & "|") >= 0 Then
                    ' ary(2) gives the older bound and ary(1) the newer one. With "T:30:90", flzrq
                    ' must lie between 90 and 30 days ago, so ary(2) must be the larger number or
                    ' the window is empty.
                    strDay = ary(2).Trim
                    strStartDate = GetScalar("select convert(char(10),dateadd(day,-" & strDay & ",getdate()),120)")
                    strDay = ary(1).Trim
                    strEndDate = GetScalar("select convert(char(10),dateadd(day,-" & strDay & ",getdate()),120)")

                    If strSql <> "" Then strSql = strSql & " union " & vbNewLine
                    strSql = strSql & "select fxh=9,frwlb='会员首保提醒  【' + ltrim(rtrim(str(count(*)))) +'】' " & vbNewLine
                    strSql = strSql & "from Tb_card_member a with(nolock) " & vbNewLine
                    strSql = strSql & "join " & gPara.gstrSvwName.Trim & ".dbo.tb_cl b with(nolock) on a.fpzh=b.fpzh " & vbNewLine
                    strSql = strSql & "where a.fcmpno='" & gPara.gstrSSTCODE.Trim & "' and a.fstate='正常' " & vbNewLine
                    strSql = strSql & "and convert(char(10),b.flzrq,120)>='" & strStartDate & "' and convert(char(10),b.flzrq,120)<='" & strEndDate.Trim & "' "
                    strSql = strSql & "having count(*)>0 " & vbNewLine
                End If
            Catch ex As Exception
            End Try
        End If
        ' One "order by" covers the whole union. A tempBzwx table left in the database is dropped
        ' after GetDataset.
        If strSql.Trim <> "" Then
            ' fxh runs from 1 to 9 in block order, so the list keeps that fixed order whichever
            ' blocks are enabled.
            strSql = strSql & "order by fxh"
            rs = GetDataset(strSql)
            DropTable("tempBzwx")
            Return rs
        Else
            DropTable("tempBzwx")
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' The text before 【, trimmed, selects the detail dialog. Trim removes the spaces some labels
    ''' put before the bracket. The labels must stay identical to the frwlb prefixes that DayHfTask
    ''' builds.
    ''' </summary>
    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        Dim str As String = ""
        If ListView1.Items.Count > 0 Then
            Dim ary() As String = ListView1.SelectedItems(0).Text.Trim.Split("【")
            str = ary(0).Trim
        Else
            Exit Sub
        End If

        ' Text that matches no case does nothing. Each dialog is modal and is disposed when its
        ' Using block ends.
        Select Case str
            Case "会员到期提醒"
                Using frm As New frmIcMemberValidateMX
                    frm.ShowDialog()
                End Using
            Case "套餐到期提醒"
                Using frm As New frmIcItemValidateMX
                    frm.ShowDialog()
                End Using
            Case "会员生日提醒"
                Using frm As New frmICBirthDayMx
                    frm.ShowDialog()
                End Using
            Case "会员年检提醒"
                Using frm As New frmIcMemberNJMX
                    frm.ShowDialog()
                End Using
            Case "会员质保期提醒"
                Using frm As New frmIcMemberZBQMX
                    frm.ShowDialog()
                End Using
            Case "会员保险提醒"
                Using frm As New frmIcMemberBXMX
                    frm.ShowDialog()
                End Using
            Case "会员升级提醒"
                Using frm As New FrmIcMemberUpMX
                    frm.ShowDialog()
                End Using
            ' Matched by the list label that the fxh=8 select produces, not by its parameter key.
            Case "会员未进站提醒"
                Using frm As New frmIcMemberJZMX
                    frm.ShowDialog()
                End Using
            Case "会员首保提醒"
                Using frm As New frmIcMemberSBMX
                    frm.ShowDialog()
                End Using
        End Select
    End Sub
End Class
