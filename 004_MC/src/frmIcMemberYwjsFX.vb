''' <summary>
''' Analyses the current station's member referral records over a chosen date range and counts them
''' per day, week or month. The check button first calls GetAllData. It copies the matching rows
''' into a per-user temporary table that carries all three period keys, and it binds the per-period
''' counts plus a total row. The line chart (day or month only), the operation-type pie chart and
''' the detail grid are then all read from that table before it is dropped. IntYf sizes the
''' line-chart arrays, and strFxzq records the period used so that clicks on the summary grid can
''' filter the cached detail rows in dsMx.
''' </summary>
Public Class frmIcMemberYwjsFX

    Dim dsTotal, dsMx As DataSet '存储总业务介绍数量数据集
    ''' <summary>
    ''' The name starts with "#", so SQL Server treats it as a session-local temporary table; the
    ''' user id suffix keeps users' tables apart.
    ''' </summary>
    Dim strTableName As String
    ''' <summary>
    ''' Number of period rows in the summary result, not counting the total row.
    ''' </summary>
    Dim IntYf As Integer
    ''' <summary>
    ''' Period in effect when data was last loaded; the cell-click filter uses this rather than the
    ''' combo, which the user may have changed since.
    ''' </summary>
    Dim strFxzq As String

    Private Sub frmIcMemberYwjsFX_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CmbFxzq.Text = "月"
        strTableName = "#tempYwjs" & gPara.gstrUserID.Trim
        ' The default start date is the first day of the current year, given as text.
        dptrkrqB.Text = Date.Now.Year.ToString.Trim & "-01-01"

        ' Columns are fixed and mapped to temp-table column names, so the extra period-key columns
        ' in the detail rows stay hidden.
        dgvdj.AutoGenerateColumns = False
        coloperationid.DataPropertyName = "foperationid"
        coloperationtype.DataPropertyName = "foperationtype"
        colregister.DataPropertyName = "fregister"
        colregistedate.DataPropertyName = "fregistedate"
        colrecmpzh.DataPropertyName = "frecmpzh"
        colrecmperson.DataPropertyName = "frecmperson"
        colrecmcustomname.DataPropertyName = "frecmcustomname"
        colsalesman.DataPropertyName = "fsalesman"
        colconcid.DataPropertyName = "fconcid"
        colconcdate.DataPropertyName = "fconcdate"
        colconcperson.DataPropertyName = "fconcperson"
        colconcpzh.DataPropertyName = "fconcpzh"
        colconcvin.DataPropertyName = "fconcvin"
        colconccustomname.DataPropertyName = "fconccustomname"
        colbzsm.DataPropertyName = "fbzsm"

        dgvztc.AutoGenerateColumns = False
        Colfxzq.DataPropertyName = "ffxzq"
        Coltc.DataPropertyName = "ftc"
    End Sub

    Private Sub btnCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheck.Click
        Dim strSql As String

        ToolStrip1.Focus()
        ' Grids and charts are cleared first, so a failed or empty query leaves nothing stale on
        ' screen.
        dgvztc.DataSource = Nothing
        dgvdj.DataSource = Nothing
        modPublic.InitGraph_Line(ZGCQST)
        modPublic.InitGraph_Line(ZGC_HyjbGCT)

        If CmbFxzq.Text.Trim = "" Then
            MessageBox.Show("请选择分析周期分析条件!", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbFxzq.Focus()
            Exit Sub
        End If

        ' On success the temp table still exists for the queries below; on failure GetAllData has
        ' already dropped it.
        If Not GetAllData(CmbFxzq.Text) Then
            Exit Sub
        End If
        strFxzq = CmbFxzq.Text

        ' The week period has no line chart; it gets only the summary grid and the pie chart.
        If CmbFxzq.Text = "日" Then
            ZtcLineDay()
        End If

        If CmbFxzq.Text = "月" Then
            ZtcLineMonth()
        End If


        ZtcYwjsPie()

        ' All detail rows are kept in dsMx so that summary-grid clicks can filter them without
        ' querying again.
        strSql = "select * from " & strTableName & " order by foperationid"
        dsMx = modPublic.GetDataset(strSql)
        modPublic.subBindGrid(dgvdj, dsMx.Tables(0))

        ' Dropped last because every query above reads it; any new query on strTableName must come
        ' before this line.
        modPublic.DropTable(strTableName)

    End Sub

    Public Function GetAllData(ByVal type As String) As Boolean
        '获取所有并生成临时表
        Dim sql As String

        Try
            ' SELECT INTO fails if the table exists, so any leftover from an earlier run is
            ' removed first.
            modPublic.DropTable(strTableName)

            sql = "select foperationid,foperationtype,fregister,fregistedate,frecmpzh,frecmperson,convert(char(10),fregistedate,120)  as ffxzqDay," & vbCrLf
            sql = sql & "frecmcustomname,fsalesman,fconcid,fconcdate,fconcperson,fconcpzh,fconcvin,fconccustomname,fbzsm," & vbCrLf
            ' Week and month keys are the year followed by the number, zero-padded to two digits,
            ' so text order is chronological: week 7 gives year+"07", week 12 gives year+"12".
            sql = sql & "case when len(DATEPART(week,fregistedate))=1 " & vbCrLf
            sql = sql & "then ltrim(rtrim(str(year(fregistedate))))+'0'+ltrim(rtrim(str(DATEPART(week,fregistedate))))" & vbCrLf
            sql = sql & "else ltrim(rtrim(str(year(fregistedate))))+ltrim(rtrim(str(DATEPART(week,fregistedate)))) end as ffxzqWeek," & vbCrLf
            sql = sql & "case when len(DATEPART(month,fregistedate))=1 " & vbCrLf
            sql = sql & "then ltrim(rtrim(str(year(fregistedate))))+'0'+ltrim(rtrim(str(DATEPART(month,fregistedate))))" & vbCrLf
            sql = sql & "else ltrim(rtrim(str(year(fregistedate))))+ltrim(rtrim(str(DATEPART(month,fregistedate)))) end as ffxzqmonth" & vbCrLf
            sql = sql & "into " & strTableName & " from Tb_card_Recm_Operation with(nolock) " & vbCrLf
            sql = sql & "where fcmpno='" & gPara.gstrSSTCODE.Trim & "' " & vbCrLf
            ' The end date plus one day, compared with strict less-than, includes the whole end
            ' day whatever the time of registration.
            sql = sql & "and fregistedate>='" & dptrkrqB.Text & "' and fregistedate<'" & dtprkrqE.Value.Date.AddDays(1).ToString & "' "

            modPublic.ExecuteSQLCommand(sql)

            ' Each branch aliases its key as ffxzq, so the summary grid binds one column whatever
            ' the period.
            If type = "日" Then
                sql = "select count(*)as ftc,ffxzqDay as ffxzq "
                sql = sql & "from " & strTableName
                sql = sql & " group by ffxzqDay " & vbCrLf
            End If

            If type = "周" Then
                sql = "select count(*)as ftc,ffxzqWeek as ffxzq "
                sql = sql & "from " & strTableName
                sql = sql & " group by ffxzqWeek " & vbCrLf
            End If

            If type = "月" Then
                sql = "select count(*)as ftc,ffxzqmonth as ffxzq "
                sql = sql & "from " & strTableName
                sql = sql & " group by ffxzqmonth " & vbCrLf
            End If

            ' The union appends a total row labelled 合计; "having count(*)>0" suppresses it when
            ' the range is empty, so an empty range returns zero rows.
            sql = sql & "union" & vbCrLf
            sql = sql & "select count(*)as ftc,'合计' as ffxzq "
            sql = sql & "from " & strTableName
            sql = sql & " having count(*)>0"
            sql = sql & " order by ffxzq"

            dsTotal = modPublic.GetDatasetNoSchema(sql)
            ' The table is dropped here on an empty result, so the caller only has to exit.
            If dsTotal.Tables(0).Rows.Count = 0 Then
                '没有检索到符合条件的记录
                MessageBox.Show("没有发现记录!", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                modPublic.DropTable(strTableName)
                Return False
            End If

            modPublic.subBindGrid(dgvztc, dsTotal.Tables(0))

            ' Example: three months plus the total row gives 4 rows, so IntYf is 3, the number of
            ' groups the line-chart queries will return.
            IntYf = dsTotal.Tables(0).Rows.Count - 1

            Return True

        Catch ex As Exception
            MessageBox.Show(ex.Message.Trim)
            modPublic.DropTable(strTableName)
            Return False
        End Try

    End Function

    Public Sub ZtcLineDay()
        Dim ds As DataSet
        Dim sql As String
        Dim Y_MC(), X_MC() As String
        Dim Y_data(,) As Double
        Dim i As Integer

        ' Same grouping as the day summary, so the row count equals IntYf, which sizes the arrays
        ' below with one series column.
        sql = "select ffxzqDay as ffxzq,count(*) as ftc "
        sql = sql & "from " & strTableName
        sql = sql & " group by ffxzqDay  order by ffxzqDay  "

        ds = modPublic.GetDataset(sql)
        ReDim Y_data(IntYf - 1, 0)
        ReDim X_MC(IntYf - 1)
        ReDim Y_MC(0)

        ' Each row becomes one point: the period label on X and its count as the value.
        For i = 0 To ds.Tables(0).Rows.Count - 1
            Y_data(i, 0) = Convert.ToDouble(ds.Tables(0).Rows(i)("ftc").ToString.Trim)
            X_MC(i) = ds.Tables(0).Rows(i)("ffxzq").ToString.Trim
        Next
        Y_MC(0) = "业务介绍数"

        '生成业务介绍数趋势图
        If modPublic.CreateGraph_Line(ZGCQST, "业务介绍数趋势图", "日", "业务介绍数", Y_data, X_MC, Y_MC, "P") = False Then
            MsgBox("业务介绍数趋势图生成失败!", MsgBoxStyle.Exclamation, "系统提示")
            Exit Sub
        End If
    End Sub

    Public Sub ZtcLineMonth()
        Dim ds As DataSet
        Dim sql As String
        Dim Y_MC(), X_MC() As String
        Dim Y_data(,) As Double
        Dim i As Integer

        ' Month version of the same grouping; its row count likewise equals IntYf from a month run
        ' of GetAllData.
        sql = "select ffxzqmonth as ffxzq,count(*) as ftc "
        sql = sql & "from " & strTableName
        sql = sql & " group by ffxzqmonth order by ffxzqmonth "

        ds = modPublic.GetDataset(sql)
        ReDim Y_data(IntYf - 1, 0)
        ReDim X_MC(IntYf - 1)
        ReDim Y_MC(0)

        For i = 0 To ds.Tables(0).Rows.Count - 1
            Y_data(i, 0) = Convert.ToDouble(ds.Tables(0).Rows(i)("ftc").ToString.Trim)
            X_MC(i) = ds.Tables(0).Rows(i)("ffxzq").ToString.Trim
        Next
        Y_MC(0) = "业务介绍数"

        '生成业务介绍数趋势图
        If modPublic.CreateGraph_Line(ZGCQST, "业务介绍数趋势图", "月", "业务介绍数", Y_data, X_MC, Y_MC, "P") = False Then
            MsgBox("业务介绍数趋势图生成失败!", MsgBoxStyle.Exclamation, "系统提示")
            Exit Sub
        End If
    End Sub

    Public Sub ZtcYwjsPie()
        Dim ds As DataSet
        Dim sql As String
        Dim Y_data() As Double
        Dim X_MC() As String
        Dim i As Integer

        ' One slice per operation type; the arrays are sized from this result, which has at least
        ' one row once GetAllData has returned True.
        sql = "select count(*) as ftc,foperationtype "
        sql = sql & "from " & strTableName & " "
        sql = sql & "group by foperationtype order by foperationtype "

        ds = modPublic.GetDataset(sql)

        ReDim Y_data(ds.Tables(0).Rows.Count - 1)
        ReDim X_MC(ds.Tables(0).Rows.Count - 1)

        For i = 0 To ds.Tables(0).Rows.Count - 1
            Y_data(i) = Convert.ToDouble(ds.Tables(0).Rows(i)("ftc").ToString.Trim)
            X_MC(i) = ds.Tables(0).Rows(i)("foperationtype").ToString.Trim
        Next

        '生成业务介绍构成图
        If modPublic.CreateGraph_Pie(ZGC_HyjbGCT, "业务类型构成图", Y_data, X_MC) = False Then
            MsgBox("业务类型构成图生成失败!", MsgBoxStyle.Exclamation, "系统提示")
            Exit Sub
        End If

    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Dim strError As String
        Try
            ' Buttons are disabled during the export and restored in Finally even if it throws.
            Cursor = Cursors.WaitCursor
            btnPrint.Enabled = False
            btnExit.Enabled = False

            Call modPublic.ExportToExcel(dgvdj, Nothing, True, False)

            ' The log text records the exporting user and the number of rows in the detail grid.
            strError = "[" & gPara.gstrUserName.Trim & "]成功导出" & Me.dgvdj.Rows.Count.ToString & "条业务介绍信息"
            modPublic.WriteSysLog(MyBase.Text, strError, "资料导出")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "系统提示")

        Finally
            Cursor = Cursors.Default
            btnPrint.Enabled = True
            btnExit.Enabled = True
        End Try
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub dgvztc_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvztc.CellClick
        ' Nothing to filter without rows or a selected row.
        If dgvztc.Rows.Count = 0 Then
            Exit Sub
        End If

        If dgvztc.SelectedRows.Count = 0 Then
            Exit Sub
        End If

        ' The total row clears the filter: "1=1" matches every detail row.
        If dgvztc.SelectedRows(0).Cells("Colfxzq").Value.ToString.Trim = "合计" Then
            dsMx.Tables(0).DefaultView.RowFilter = "1=1"
            dgvdj.DataSource = dsMx.Tables(0)
        Else

            ' The filter column follows strFxzq; the labels match because both grids derive them
            ' from the same temp-table keys. Binding the DataTable displays its DefaultView, so
            ' the RowFilter takes effect.
            If strFxzq = "日" Then
                dsMx.Tables(0).DefaultView.RowFilter = "ffxzqDay='" & dgvztc.SelectedRows(0).Cells("Colfxzq").Value.ToString.Trim & "'"
                dgvdj.DataSource = dsMx.Tables(0)
            End If

            If strFxzq = "周" Then
                dsMx.Tables(0).DefaultView.RowFilter = "ffxzqWeek='" & dgvztc.SelectedRows(0).Cells("Colfxzq").Value.ToString.Trim & "'"
                dgvdj.DataSource = dsMx.Tables(0)
            End If

            If strFxzq = "月" Then
                dsMx.Tables(0).DefaultView.RowFilter = "ffxzqmonth='" & dgvztc.SelectedRows(0).Cells("Colfxzq").Value.ToString.Trim & "'"
                dgvdj.DataSource = dsMx.Tables(0)
            End If

        End If
        Me.Refresh()
    End Sub
End Class
