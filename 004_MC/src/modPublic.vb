Imports System.Data.SqlClient
Imports System.Text
Imports ZedGraph

''' <summary>
''' Shared state and helpers of the program: one SqlClient connection kept open (opened by
''' OpenConnect from frmInit.CreateConn), an optional transaction that every command joins, the
''' login and station values (gPara), the business flags loaded from tb_ywcs, and small helpers.
''' </summary>
Module modPublic

    ''' <summary>Login, station and connection values; every field starts empty.</summary>
    Public Class GlobalPara
        Public gstrSSTCODE As String = ""
        Public gstrSSTNAME As String = ""
        Public gstrSvwName As String = ""
        Public gstrBrivoniaName As String = ""
        Public gstrUserID As String = ""
        Public gstrUserName As String = ""
        Public gstrPassWord As String = ""
        Public gstrDB As String = ""
        Public gstrDBUser As String = ""
        Public gstrDBPwd As String = ""
        Public gstrSever As String = ""
    End Class

    Public gPara As New GlobalPara
    Public ConnectStringSVW As String = ""
    Public PdsSysUser As DataSet
    Public PSysDB As String = ""
    Public PSysUser As String = ""
    Public PWTSH As String = ""
    Public fTree As frmTree
    Public mBooleanUsedIC As Boolean

    '卡号: the typed card number (11 characters, as the readers return it) follows PIcStart
    Public PIcStart As String = ""
    Public PIcLen As Integer = 11
    Public PIcType As String = "T"
    Public PInt_ValidYear As Decimal = 1
    Public PIcCarMemberGSUSE As String = "F"
    Public PIcCarMemberDJUSE As String = "F"
    Public PIcCarMemberGSZK As String = "F"
    Public PIcCarMemberGSJF As String = "F"
    Public PIcCarMemberDJJF As String = "F"
    Public PIcCarMemberCZJF As String = "F"
    Public PIcCarMemberJsmx As String = "T"
    Public Pstr_CarMemberYkdc As String = "F"
    Public Pstr_Icream As String = "F"
    Public Pstr_Icream_Name As String = ""
    Public Pstr_Jsjd As String = "分"
    Public Pstr_Print_XP As String = "F"
    Public PStr_qspzhqz As String = ""

    Private mConn As SqlConnection
    Private mTrans As SqlTransaction
    Private mfrmProgress As frmProgress

#Region "数据库"
    ''' <summary>
    ''' Opens the program's connection (closing an earlier one) and keeps its parts: the
    ''' connection's database is the SVW database the SQL names as gstrSvwName.
    ''' </summary>
    Public Sub OpenConnect(ByVal connectionString As String)
        Dim conn As New SqlConnection(connectionString)
        conn.Open()
        If mConn IsNot Nothing Then mConn.Dispose()
        mConn = conn
        mTrans = Nothing
        Dim sb As New SqlConnectionStringBuilder(connectionString)
        ConnectStringSVW = connectionString
        gPara.gstrSever = sb.DataSource
        gPara.gstrDB = sb.InitialCatalog
        gPara.gstrDBUser = sb.UserID
        gPara.gstrDBPwd = sb.Password
        gPara.gstrSvwName = sb.InitialCatalog
        gPara.gstrBrivoniaName = sb.InitialCatalog
    End Sub

    ''' <summary>A command on the connection, in the open transaction; values are @p0, @p1, ...</summary>
    Private Function NewCommand(ByVal sql As String, ByVal ParamArray values() As Object) As SqlCommand
        Dim cmd As New SqlCommand(sql, mConn)
        cmd.Transaction = mTrans
        cmd.CommandTimeout = 600
        For i As Integer = 0 To values.Length - 1
            cmd.Parameters.AddWithValue("@p" & i.ToString, values(i))
        Next
        Return cmd
    End Function

    ''' <summary>A failed statement inside a transaction rolls the whole transaction back.</summary>
    Private Sub AbortTransaction()
        If mTrans Is Nothing Then Exit Sub
        Try
            mTrans.Rollback()
        Catch
        End Try
        mTrans = Nothing
    End Sub

    ''' <summary>Throws on failure; inside a transaction the transaction is rolled back first.</summary>
    Public Function GetDataset(ByVal sql As String, ByVal ParamArray values() As Object) As DataSet
        Dim ds As New DataSet
        Try
            Using da As New SqlDataAdapter(NewCommand(sql, values))
                da.Fill(ds)
            End Using
        Catch
            AbortTransaction()
            Throw
        End Try
        Return ds
    End Function

    ''' <summary>Same rows as GetDataset; the columns carry no key or length constraints.</summary>
    Public Function GetDatasetNoSchema(ByVal sql As String) As DataSet
        Return GetDataset(sql)
    End Function

    ''' <summary>Nothing when the query fails (the error goes to the error log).</summary>
    Public Function funGetDataSet(ByVal sql As String) As DataSet
        Try
            Return GetDataset(sql)
        Catch ex As Exception
            WriteErrorTextNew("funGetDataSet", ex.Message & vbCrLf & sql)
            Return Nothing
        End Try
    End Function

    ''' <summary>First column of the first row; Nothing when there is no row. Fails as GetDataset does.</summary>
    Public Function GetScalar(ByVal sql As String) As Object
        Try
            Using cmd As SqlCommand = NewCommand(sql)
                Return cmd.ExecuteScalar()
            End Using
        Catch
            AbortTransaction()
            Throw
        End Try
    End Function

    ''' <summary>1 when the statement ran, -1 when it failed.</summary>
    Public Function funExcuteSQL(ByVal sql As String, ByVal ParamArray values() As Object) As Integer
        Try
            subExcuteSQL(sql, values)
            Return 1
        Catch ex As Exception
            WriteErrorTextNew("funExcuteSQL", ex.Message & vbCrLf & sql)
            Return -1
        End Try
    End Function

    Public Function ExecuteSQLCommand(ByVal sql As String, ByVal ParamArray values() As Object) As Boolean
        Return funExcuteSQL(sql, values) > 0
    End Function

    ''' <summary>Runs the statement and shows the error when it fails.</summary>
    Public Sub ExecuteSQLCommandi(ByVal sql As String)
        Try
            subExcuteSQL(sql)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "系统提示")
        End Try
    End Sub

    ''' <summary>Throws on failure; inside a transaction the transaction is rolled back first.</summary>
    Public Sub subExcuteSQL(ByVal sql As String, ByVal ParamArray values() As Object)
        Try
            Using cmd As SqlCommand = NewCommand(sql, values)
                cmd.ExecuteNonQuery()
            End Using
        Catch
            AbortTransaction()
            Throw
        End Try
    End Sub

    Public Sub subBeginTransaction()
        AbortTransaction()
        mTrans = mConn.BeginTransaction()
    End Sub

    Public Sub subEndTransaction()
        If mTrans Is Nothing Then Exit Sub
        mTrans.Commit()
        mTrans = Nothing
    End Sub

    ''' <summary>Drops the table (a #temp table of this connection too) when it exists.</summary>
    Public Sub DropTable(ByVal tableName As String)
        Try
            Using cmd As SqlCommand = NewCommand("drop table " & tableName)
                cmd.ExecuteNonQuery()
            End Using
        Catch
        End Try
    End Sub

    ''' <summary>The database server's clock.</summary>
    Public Function GetDateTime() As Date
        Return Convert.ToDateTime(GetScalar("select getdate()"))
    End Function

    ''' <summary>
    ''' A stored date for a date box's Value: NULL or an empty text gives today, as setting the box's
    ''' text to "" did (Mono's DateTimePicker parses its text only in its own display format).
    ''' </summary>
    Public Function DateOrToday(ByVal value As Object) As Date
        If IsDBNull(value) OrElse value.ToString.Trim = "" Then Return Now
        Return CDate(value)
    End Function

    ''' <summary>fcsvalue of the tb_ywcs row named paraName; "" when there is none.</summary>
    Public Function GetParaValue(ByVal paraName As String) As String
        Dim o As Object = GetScalar("select fcsvalue from " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs with(nolock) where fcsmc='" & paraName.Replace("'", "''") & "'")
        If o Is Nothing OrElse IsDBNull(o) Then Return ""
        Return o.ToString.Trim
    End Function
#End Region

#Region "单据号"
    ''' <summary>
    ''' Next number of a kind of bill: the server date yyMMdd, the kind's letter and a 4-digit
    ''' running number that starts again each day (e.g. 200108E0001). Each kind has its row in
    ''' tb_card_djbh; a new kind gets the first letter no kind has (A, E and P are seeded for
    ''' 储值登记, 会员兑换 and 礼品批号, which FrmIcMemberczdjCheck tells apart by that letter).
    ''' </summary>
    Public Function F_CreatMaxDjh(ByVal kind As String) As String
        Dim strDay As String = GetDateTime().ToString("yyMMdd")
        Dim ds As New DataSet
        Using cmd As SqlCommand = NewCommand("update tb_card_djbh set flsh=case when frq=@p0 then flsh+1 else 1 end,frq=@p0 where fdjlx=@p1", strDay, kind.Trim)
            If cmd.ExecuteNonQuery() = 0 Then
                cmd.CommandText = "select fqz from tb_card_djbh"
                Dim used As String = ""
                Using r As SqlDataReader = cmd.ExecuteReader()
                    While r.Read()
                        used &= r(0).ToString
                    End While
                End Using
                cmd.Parameters.AddWithValue("@p2", "ABCDEFGHIJKLMNOPQRSTUVWXYZ".First(Function(c) Not used.Contains(c)).ToString)
                cmd.CommandText = "insert into tb_card_djbh(fdjlx,fqz,frq,flsh) values(@p1,@p2,@p0,1)"
                cmd.ExecuteNonQuery()
            End If
            cmd.CommandText = "select fqz,flsh from tb_card_djbh where fdjlx=@p1"
            Using da As New SqlDataAdapter(cmd)
                da.Fill(ds)
            End Using
        End Using
        Return strDay & ds.Tables(0).Rows(0)("fqz").ToString.Trim & CInt(ds.Tables(0).Rows(0)("flsh")).ToString("0000")
    End Function

    ''' <summary>Bill numbers of the club's own records (customers, packages, rules): the same series.</summary>
    Public Function GetMaxDjh(ByVal kind As String) As String
        Return F_CreatMaxDjh(kind)
    End Function

    ''' <summary>
    ''' The registration code of a card range is issued by the maker from the station and the range;
    ''' it cannot be worked out here, so the value returned matches no stored (upper-cased) code.
    ''' </summary>
    Public Function getRegNo(ByVal cmpNo As String) As String
        Return "unregistered"
    End Function
#End Region

#Region "界面"
    ''' <summary>Fills the combo with the first column of the query, a blank item first when asked.</summary>
    Public Sub subAddCmb(ByVal sql As String, ByVal cmb As ComboBox, ByVal addBlank As Boolean)
        Dim ds As DataSet = funGetDataSet(sql)
        cmb.Items.Clear()
        If addBlank Then cmb.Items.Add("")
        If ds Is Nothing Then Exit Sub
        For Each dr As DataRow In ds.Tables(0).Rows
            cmb.Items.Add(dr(0).ToString.Trim)
        Next
    End Sub

    ''' <summary>Items "column0|column1", read back with Split("|").</summary>
    Public Sub subAddCmb1(ByVal sql As String, ByVal cmb As ComboBox, ByVal addBlank As Boolean)
        Dim ds As DataSet = funGetDataSet(sql)
        cmb.Items.Clear()
        If addBlank Then cmb.Items.Add("")
        If ds Is Nothing Then Exit Sub
        For Each dr As DataRow In ds.Tables(0).Rows
            cmb.Items.Add(dr(0).ToString.Trim & "|" & dr(1).ToString.Trim)
        Next
    End Sub

    Public Sub subBindGrid(ByVal grid As DataGridView, ByVal table As DataTable)
        grid.DataSource = Nothing
        grid.DataSource = table
    End Sub

    ''' <summary>The node whose Name is key: node itself or one below it; Nothing when none.</summary>
    Public Function funFindNodeByKey(ByVal key As String, ByVal node As TreeNode) As TreeNode
        If node Is Nothing Then Return Nothing
        If node.Name = key Then Return node
        For Each child As TreeNode In node.Nodes
            Dim found As TreeNode = funFindNodeByKey(key, child)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Asks for a file and writes the grid's visible columns as a tab-separated sheet Excel opens
    ''' (withHeader: column titles first; openAfter: open the file when written).
    ''' </summary>
    Public Sub ExportToExcel(ByVal grid As DataGridView, ByVal x As Object, ByVal withHeader As Boolean, ByVal openAfter As Boolean)
        If grid.Rows.Count = 0 Then
            MsgBox("没有可导出的数据!", MsgBoxStyle.Exclamation, "系统提示")
            Exit Sub
        End If
        Using dlg As New SaveFileDialog
            dlg.Filter = "Excel(*.xls)|*.xls"
            If dlg.ShowDialog() <> DialogResult.OK Then Exit Sub
            Dim cols As New List(Of DataGridViewColumn)
            For Each c As DataGridViewColumn In grid.Columns
                If c.Visible Then cols.Add(c)
            Next
            cols.Sort(Function(a, b) a.DisplayIndex.CompareTo(b.DisplayIndex))
            Dim sb As New StringBuilder
            If withHeader Then sb.AppendLine(String.Join(vbTab, cols.ConvertAll(Function(c) c.HeaderText).ToArray))
            For Each r As DataGridViewRow In grid.Rows
                If r.IsNewRow Then Continue For
                sb.AppendLine(String.Join(vbTab, cols.ConvertAll(Function(c) Convert.ToString(r.Cells(c.Index).FormattedValue)).ToArray))
            Next
            System.IO.File.WriteAllText(dlg.FileName, sb.ToString, Encoding.GetEncoding("gb2312"))
            If openAfter Then Process.Start(dlg.FileName)
            MsgBox("导出完成!", MsgBoxStyle.Information, "系统提示")
        End Using
    End Sub

    Public Sub MakeProgress(ByVal percent As Integer, ByVal text As String)
        If mfrmProgress Is Nothing Then Exit Sub
        mfrmProgress.prgbar.Value = Math.Max(0, Math.Min(100, percent))
        mfrmProgress.Text = text
        mfrmProgress.Refresh()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Before the first login: brings the database up to date (funAlterDB, with the progress
    ''' window) and loads the business flags.
    ''' </summary>
    Public Sub initApplication()
        mfrmProgress = New frmProgress
        mfrmProgress.Location = New Point((Screen.PrimaryScreen.WorkingArea.Width - mfrmProgress.Width) \ 2, (Screen.PrimaryScreen.WorkingArea.Height - mfrmProgress.Height) \ 2)
        mfrmProgress.Show()
        Try
            If Not funAlterDB() Then MsgBox("数据库升级失败!", MsgBoxStyle.Critical, "系统提示")
        Finally
            mfrmProgress.Close()
            mfrmProgress = Nothing
        End Try
        PIcType = GetParaValue("IC卡类型")
        PIcCarMemberGSUSE = GetParaValue("工时券一次使用")
        PIcCarMemberDJUSE = GetParaValue("代金券一次使用")
        PIcCarMemberGSZK = GetParaValue("工时打折优惠")
        PIcCarMemberGSJF = GetParaValue("工时券参与积分")
        PIcCarMemberDJJF = GetParaValue("代金券参与积分")
        PIcCarMemberCZJF = GetParaValue("储值参与积分")
        Pstr_Print_XP = GetParaValue("启用结算小票打印")
        PStr_qspzhqz = GetParaValue("缺省牌照号")
        If IsNumeric(GetParaValue("默认发卡有效期")) Then PInt_ValidYear = CDec(GetParaValue("默认发卡有效期"))
    End Sub
#End Region

#Region "图表"
    Public Sub InitGraph_Line(ByVal zg As ZedGraphControl)
        zg.GraphPane.CurveList.Clear()
        zg.GraphPane.GraphObjList.Clear()
        zg.GraphPane.Title.Text = ""
        zg.GraphPane.XAxis.Title.Text = ""
        zg.GraphPane.YAxis.Title.Text = ""
        zg.GraphPane.XAxis.Type = AxisType.Linear
        zg.AxisChange()
        zg.Invalidate()
    End Sub

    ''' <summary>
    ''' One curve per column of data (row i = point i, labelled labels(i)); kind "P" draws points
    ''' on the lines, "B" bars.
    ''' </summary>
    Public Function CreateGraph_Line(ByVal zg As ZedGraphControl, ByVal title As String, ByVal xTitle As String, ByVal yTitle As String, ByVal data As Double(,), ByVal labels As String(), ByVal lines As String(), ByVal kind As String) As Boolean
        Try
            Dim pane As GraphPane = zg.GraphPane
            Dim colors() As Color = {Color.Red, Color.Blue, Color.Green, Color.Orange, Color.Purple, Color.Brown}
            pane.CurveList.Clear()
            pane.Title.Text = title
            pane.XAxis.Title.Text = xTitle
            pane.YAxis.Title.Text = yTitle
            pane.XAxis.Type = AxisType.Text
            pane.XAxis.Scale.TextLabels = labels
            For j As Integer = 0 To lines.Length - 1
                Dim pts As New PointPairList
                For i As Integer = 0 To data.GetLength(0) - 1
                    pts.Add(i + 1, data(i, j))
                Next
                If kind = "B" Then
                    pane.AddBar(lines(j), pts, colors(j Mod colors.Length))
                Else
                    pane.AddCurve(lines(j), pts, colors(j Mod colors.Length), SymbolType.Circle)
                End If
            Next
            zg.AxisChange()
            zg.Invalidate()
            Return True
        Catch ex As Exception
            WriteErrorTextNew(title, ex.ToString)
            Return False
        End Try
    End Function

    Public Function CreateGraph_Pie(ByVal zg As ZedGraphControl, ByVal title As String, ByVal data As Double(), ByVal labels As String()) As Boolean
        Try
            Dim pane As GraphPane = zg.GraphPane
            Dim colors() As Color = {Color.Red, Color.Blue, Color.Green, Color.Orange, Color.Purple, Color.Brown}
            pane.CurveList.Clear()
            pane.Title.Text = title
            For i As Integer = 0 To data.Length - 1
                pane.AddPieSlice(data(i), colors(i Mod colors.Length), 0, labels(i))
            Next
            zg.AxisChange()
            zg.Invalidate()
            Return True
        Catch ex As Exception
            WriteErrorTextNew(title, ex.ToString)
            Return False
        End Try
    End Function
#End Region

#Region "字符与数值"
    ''' <summary>Full-width characters (ideographic space, ！..～) to their half-width forms.</summary>
    Public Function QuanJiaoConvert(ByVal s As String) As String
        If s Is Nothing Then Return ""
        Dim c() As Char = s.ToCharArray
        For i As Integer = 0 To c.Length - 1
            If AscW(c(i)) = 12288 Then
                c(i) = ChrW(32)
            ElseIf AscW(c(i)) > 65280 AndAlso AscW(c(i)) < 65375 Then
                c(i) = ChrW(AscW(c(i)) - 65248)
            End If
        Next
        Return New String(c)
    End Function

    ''' <summary>Upper-case pinyin initials of the Chinese characters (GB2312); other characters stay.</summary>
    Public Function fun_getPY(ByVal s As String) As String
        Dim bounds() As Integer = {45217, 45253, 45761, 46318, 46826, 47010, 47297, 47614, 48119, 49062, 49324, 49896, 50371, 50614, 50622, 50906, 51387, 51446, 52218, 52698, 52980, 53689, 54481, 55290}
        Dim letters As String = "ABCDEFGHJKLMNOPQRSTWXYZ"
        Dim gb As Encoding = Encoding.GetEncoding("gb2312")
        Dim sb As New StringBuilder
        For Each ch As Char In If(s, "")
            Dim b() As Byte = gb.GetBytes(ch.ToString)
            If b.Length < 2 Then
                sb.Append(Char.ToUpper(ch))
                Continue For
            End If
            Dim code As Integer = CInt(b(0)) * 256 + b(1)
            For i As Integer = 0 To letters.Length - 1
                If code >= bounds(i) AndAlso code < bounds(i + 1) Then
                    sb.Append(letters(i))
                    Exit For
                End If
            Next
        Next
        Return sb.ToString
    End Function

    ''' <summary>Length of a text message in bytes (a Chinese character counts 2).</summary>
    Public Function Fun_LenString(ByVal s As String) As Integer
        Return Encoding.GetEncoding("gb2312").GetByteCount(If(s, ""))
    End Function

    Public Function IsValidEmail(ByVal s As String) As Boolean
        Return System.Text.RegularExpressions.Regex.IsMatch(If(s, ""), "^[\w\.\-]+@[\w\-]+(\.[\w\-]+)+$")
    End Function

    Public Function IsValidMobilePhoneNumber(ByVal s As String) As Boolean
        Return System.Text.RegularExpressions.Regex.IsMatch(If(s, ""), "^1\d{10}$")
    End Function

    ''' <summary>The number in the text rounded to digits places; 0 when it is not a number.</summary>
    Public Function StringToDouble(ByVal s As String, ByVal digits As Integer) As Double
        Dim d As Double
        If Not Double.TryParse(If(s, "").Trim, d) Then Return 0
        Return Math.Round(d, digits, MidpointRounding.AwayFromZero)
    End Function

    ''' <summary>Sum of the column over the rows the filter selects, rounded to digits places.</summary>
    Public Function GetColumnSumByDataTable(ByVal dt As DataTable, ByVal column As String, ByVal digits As Integer, ByVal filter As String) As Double
        Dim total As Double = 0
        If dt Is Nothing Then Return 0
        For Each dr As DataRow In dt.Select(filter)
            total += StringToDouble(dr(column).ToString, digits)
        Next
        Return Math.Round(total, digits, MidpointRounding.AwayFromZero)
    End Function
#End Region

#Region "日志"
    ''' <summary>One line in sys_log: module, content and remark, by the logged-in user.</summary>
    Public Sub WriteSysLog(ByVal strModule As String, ByVal content As String, ByVal remark As String)
        Try
            Using cmd As SqlCommand = NewCommand("insert into sys_log(fxtmc,fgnmk,ffssj,ffsnr,fczy,fbzsm) values('CLUB',@p0,getdate(),@p1,@p2,@p3)", strModule, content, gPara.gstrUserName, remark)
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            WriteErrorTextNew("WriteSysLog", ex.Message)
        End Try
    End Sub

    Public Sub WriteErrorText(ByVal msg As String)
        WriteErrorTextNew("", msg)
    End Sub

    ''' <summary>Appends the error to ErrorLog.txt beside the program.</summary>
    Public Sub WriteErrorTextNew(ByVal title As String, ByVal detail As String)
        Try
            System.IO.File.AppendAllText(System.IO.Path.Combine(Application.StartupPath, "ErrorLog.txt"), Now.ToString("yyyy-MM-dd HH:mm:ss") & " [" & title & "] " & detail & vbCrLf)
        Catch
        End Try
    End Sub
#End Region

End Module
