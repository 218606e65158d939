' Builds a repair-output analysis of member cards for a chosen date range, grouped by day, week or
' month. The query button calls GetAllData, which drops and recreates a per-user session temp
' table from member, card class, vehicle, settlement and card item data. It then binds the
' per-period sums of fzje, plus a '合计' total row, to dgvztc. While that table exists, ZtcLineDay
' or ZtcLineMonth draws the trend line and ZtcHyjbPie draws the member-class pie; the detail rows
' are then copied into dsMx and the table is dropped. Clicking a summary row filters dsMx in
' memory using the period saved in strFxzq, and the print button exports dgvdj to Excel.
Public Partial Class frmIcMemberHygxFX
    Inherits MC.FormBasePage

    ''' <summary>
    ''' Summary rows from GetAllData: one ftc total per period key in ffxzq, plus the '合计' row. They
    ''' are bound to dgvztc, and their count sets IntYf.
    ''' </summary>
    Dim dsTotal As DataSet
    ''' <summary>
    ''' Detail rows read from the temp table just before it is dropped. dgvztc_CellClick filters
    ''' only this in-memory copy, so it must be loaded in the same query pass that built dsTotal.
    ''' </summary>
    Dim dsMx As DataSet
    Dim strTableName As String                '要创建的临时表
    ''' <summary>
    ''' Number of period rows in dsTotal, which is its row count minus the '合计' row. Both trend
    ''' charts size their arrays with it.
    ''' </summary>
    Dim IntYf As Integer
    ''' <summary>
    ''' Analysis period used by the last successful query.
    ''' </summary>
    Dim strFxzq As String

#Region "单据载入"
    ''' <summary>
    ''' Defaults the period to month and names the temp table. The # prefix makes it a SQL Server
    ''' session temp table, and appending the user ID gives each user a distinct name. The table
    ''' only lives from GetAllData until the DropTable at the end of btnCheck_Click.
    ''' </summary>
    Private Sub frmIcMemberHygxFX_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        '初始化控件
        Me.CmbFxzq.Text = "月"

        '初始化数据表
        strTableName = "#tempMemberHygx" & gPara.gstrUserID.Trim

        ' The begin date defaults to January 1 of the current year, kept as yyyy-01-01 text,
        ' because GetAllData pastes this text straight into the SQL as the lower bound.
        Me.dptrkrqB.Text = Date.Now.Year.ToString.Trim & "-01-01"

        ' dgvdj 
        Me.dgvdj.AutoGenerateColumns = False
        ' With auto generation off, only the designer columns appear, each bound to the temp-table
        ' column named here. Renaming an alias in GetAllData needs the matching change in this
        ' list.
        Me.colJsdjh.DataPropertyName = "fjsdjh"
        Me.colWtsh.DataPropertyName = "fwtsh"
        Me.colJsrq.DataPropertyName = "fjsrq"
        Me.colXlrq.DataPropertyName = "fxlrq"
        Me.colYwjd.DataPropertyName = "fywjd"
        Me.colXllx.DataPropertyName = "fxllx"
        Me.colZje.DataPropertyName = "fzje"
        Me.colmcardno.DataPropertyName = "fmcardno"
        Me.colcardnoold.DataPropertyName = "fcardnoold"
        Me.collsno.DataPropertyName = "fclsname"
        Me.colissudate.DataPropertyName = "fissudate"
        Me.colvaliddate.DataPropertyName = "fvaliddate"
        Me.colfree.DataPropertyName = "ffree"
        Me.colmoney.DataPropertyName = "fcardmoney"
        Me.coldeposit.DataPropertyName = "fdeposit"
        Me.coldpstmoney.DataPropertyName = "fdpstmoney"
        Me.colprocess.DataPropertyName = "fprocess"
        Me.colywy.DataPropertyName = "fywy"
        Me.colintroduser.DataPropertyName = "fintroduser"
        Me.colstate.DataPropertyName = "fstate"
        Me.coluser.DataPropertyName = "fuser"
        Me.colpzh.DataPropertyName = "fpzh"
        Me.colclxz.DataPropertyName = "fclxz"
        Me.colkhmc.DataPropertyName = "fkhmc"
        Me.colknjf.DataPropertyName = "fpoint"
        Me.ColGsq.DataPropertyName = "fgsmoney"
        Me.ColDjq.DataPropertyName = "fdjmoney"
        Me.ColJe.DataPropertyName = "fmoney"
        Me.collxr.DataPropertyName = "flxr"
        Me.collxdh.DataPropertyName = "flxdh"
        Me.colsjhm.DataPropertyName = "fmobile"
        Me.collxdz.DataPropertyName = "fdz"
        Me.colyb.DataPropertyName = "fyb"
        Me.colbzsm.DataPropertyName = "fremark"
        Me.Colfwgw.DataPropertyName = "ffwgw"
        Me.Colseller.DataPropertyName = "fseller"

        ' The summary grid shows only the period key ffxzq and its total ftc, as produced by
        ' GetAllData.
        Me.dgvztc.AutoGenerateColumns = False
        Me.Colfxzq.DataPropertyName = "ffxzq"
        Me.Coltc.DataPropertyName = "ftc"

    End Sub
#End Region


#Region "按钮事件"
    ' 查询按钮 
    Private Sub btnCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheck.Click
        Dim strSql As String

        Me.ToolStrip1.Focus()
        ' Both grids and both charts are cleared first, so a query that fails or finds nothing
        ' leaves no stale results on screen.
        dgvztc.DataSource = Nothing
        dgvdj.DataSource = Nothing
        InitGraph_Line(Me.ZGCQST)
        InitGraph_Line(Me.ZGC_HyjbGCT)

        ' 分析周期
        If Me.CmbFxzq.Text.Trim = "" Then
            MessageBox.Show("请选择分析周期分析条件!", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.CmbFxzq.Focus()
            Exit Sub
        End If

        ' 获取数据
        If GetAllData(Me.CmbFxzq.Text) = False Then Exit Sub
        ' GetAllData has already shown a message and dropped the table when it returns False. The
        ' period is saved only after success, so later row clicks filter by the period that built
        ' the summary even if the combo box changes afterwards.
        strFxzq = Me.CmbFxzq.Text

        ' Only day and month draw a trend chart; for '周' no trend chart is drawn.
        If Me.CmbFxzq.Text = "日" Then
            ' 趋势图
            ZtcLineDay()
        End If

        If Me.CmbFxzq.Text = "月" Then
            ' 趋势图
            ZtcLineMonth()
        End If

        ' 会员级别占比图
        ZtcHyjbPie()

        ' The charts above and this detail read all query the temp table, so they must run before
        ' DropTable. After the drop, the detail exists only in dsMx.
        strSql = "select * from " & Me.strTableName & " order by fjsdjh"
        dsMx = GetDataset(strSql)
        subBindGrid(Me.dgvdj, dsMx.Tables(0))
        DropTable(Me.strTableName)

    End Sub

    ''' <summary>
    ''' Creates the temp table for the date range and company, then sums fzje per key of the period
    ''' named by type ('日', '周' or '月') and binds the result to dgvztc. Returns True only when at
    ''' least one row was found. When nothing is found or any exception occurs, it shows a message,
    ''' drops the table and returns False.
    ''' </summary>
    Public Function GetAllData(ByVal type As String) As Boolean

        Dim strSql As String
        ' The table is dropped first so one left over from an earlier query does not make SELECT
        ' INTO fail.
        Try
            ' 清空已有数据
            DropTable(Me.strTableName)

            ' 数据获取、整理代码
            If Pstr_CarMemberYkdc = "T" Then
                ' With the flag 'T', settlements are matched to members in two ways and combined
                ' with UNION. The first branch goes through the member's vehicles in Tb_card_car
                ' by fdph, taking plate and contact fields from the vehicle row; the second
                ' matches the member's own fpzh. UNION drops rows identical in both branches, and
                ' the INTO in this first SELECT stores the whole union result.
                strSql = "select distinct substring(a.fmcardno," & (PIcStart.Length + 1) & "," & PIcLen.ToString.Trim & "-" & CStr(PIcStart.Length).Trim & ") as fmcardno," & vbCrLf
                ' Card numbers are cut after the PIcStart prefix. For a prefix of length 2 and
                ' PIcLen 10, the SQL reads substring(x,3,10-2) and keeps the 8 characters that
                ' follow the prefix.
                strSql += "substring(a.fcardnoold," & (PIcStart.Length + 1) & "," & PIcLen.ToString.Trim & "-" & CStr(PIcStart.Length).Trim & ") as fcardnoold," & vbCrLf
                strSql += "a.fclsno,b.fclsname,convert(char(10),a.fissudate,120)fissudate," & vbCrLf
                strSql += "convert(char(10),a.fvaliddate,120)fvaliddate,case when a.ffree='T' then '是' else '' end as ffree," & vbCrLf
                strSql += "a.fcardmoney,case when a.fdeposit='T' then '是' else '' end as fdeposit,a.fdpstmoney, " & vbCrLf
                strSql += "a.fprocess,a.fywy,a.fintroduser,a.fstate,a.fuser,e.fpzh,a.fkhmc," & vbCrLf
                strSql += "cast(isnull(f.fpoint,0.00) as numeric(18,2))as fpoint,cast(isnull(f.fgsmoney,0.00) as numeric(18,2)) as fgsmoney,cast(isnull(f.fdjmoney,0.00) as numeric(18,2)) as fdjmoney,cast(isnull(f.fmoney,0.00) as numeric(18,2)) as fmoney," & vbCrLf
                ' An empty or missing vehicle property is replaced by a placeholder text, so fclxz
                ' is never NULL or ''.
                strSql += "e.flxr,e.flxdh,e.fmobile,a.fdz,a.fyb,a.fremark,a.fseller,a.ffwgw,case when isnull(c.fclxz,'')<>'' then c.fclxz else '(车辆性质为空)' end as fclxz," & vbCrLf
                ' ffxzqDay is the settlement date as yyyy-mm-dd text. ffxzqWeek and ffxzqmonth are
                ' the year followed by the week or month number padded to two digits, so month 3
                ' gives the year then '03', and the keys sort in time order as text.
                strSql += "d.fjsdjh,d.fwtsh,convert(char(10),d.fjsrq,120)as fjsrq,convert(char(10),d.fxlrq,120)as fxlrq,d.fxllx,d.fywjd,d.fzje,convert(char(10),d.fjsrq,120) as ffxzqDay," & vbCrLf
                strSql += "case when len(DATEPART(week,d.fjsrq))=1 " & vbCrLf
                strSql += "then ltrim(rtrim(str(year(d.fjsrq))))+'0'+ltrim(rtrim(str(DATEPART(week,d.fjsrq))))" & vbCrLf
                strSql += "else ltrim(rtrim(str(year(d.fjsrq))))+ltrim(rtrim(str(DATEPART(week,d.fjsrq)))) end as ffxzqWeek," & vbCrLf
                strSql += "case when len(DATEPART(month,d.fjsrq))=1 " & vbCrLf
                strSql += "then ltrim(rtrim(str(year(d.fjsrq))))+'0'+ltrim(rtrim(str(DATEPART(month,d.fjsrq))))" & vbCrLf
                strSql += "else ltrim(rtrim(str(year(d.fjsrq))))+ltrim(rtrim(str(DATEPART(month,d.fjsrq)))) end as ffxzqmonth" & vbCrLf
                strSql += "into " & Me.strTableName & " from tb_card_member a with(nolock) " & vbCrLf
                strSql += "join Tb_card_car e with(nolock) on a.fmcardno=e.fmcardno and a.fcmpno=e.fcmpno " & vbCrLf
                strSql += "join " & gPara.gstrSvwName.Trim & ".dbo.tb_jswts d with(nolock) on e.fdph=d.fdph " & vbCrLf
                strSql += "left join tb_card_class b with(nolock) on a.fcmpno=b.fcmpno and a.fclsno=b.fclsno " & vbCrLf
                strSql += "left join " & gPara.gstrSvwName.Trim & ".dbo.tb_cl c with(nolock) on a.fpzh=c.fpzh " & vbCrLf
                ' Per company and card, this sums fprice*fqty into points, labor coupons and
                ' vouchers by item name, and into cash by item type. It keeps unlimited items and
                ' items whose limit date, compared as yyyy-mm-dd text, is today or later. Cards
                ' without such items get 0.00 through isnull.
                strSql += "left join (select fcmpno,Fmcardno,sum(case when fitemname='积分' then fprice*fqty else 0.00 end) as fpoint," & vbCrLf
                strSql += "sum(case when fitemname='工时券' then fprice*fqty else 0.00 end) as fgsmoney," & vbCrLf
                strSql += "sum(case when fitemname='代金券' then fprice*fqty else 0.00 end) as fdjmoney," & vbCrLf
                strSql += "sum(case when fitemtype='现金' then fprice*fqty else 0.00 end) as fmoney " & vbCrLf
                strSql += "from Tb_card_ItemDetail with(nolock) " & vbCrLf
                strSql += "where (fvalidlimit='F' or (fvalidlimit='T' and convert(char(10),flimitdate,120)>=convert(char(10),getdate(),120)))" & vbCrLf
                strSql += "group by fcmpno,Fmcardno ) as f  on a.Fmcardno=f.Fmcardno and a.fcmpno=f.fcmpno " & vbCrLf
                ' Only the logged-in company's cards and settlements with ffjsbz 'F' are kept.
                strSql += "where a.fcmpno='" & gPara.gstrSSTCODE.Trim & "' and d.ffjsbz='F' " & vbCrLf
                ' The upper bound is the day after the end date with a strict less-than, so
                ' settlements at any time on the end date itself still count.
                strSql += "and d.fjsrq>='" & Me.dptrkrqB.Text & "' and d.fjsrq<'" & CDate(Me.dtprkrqE.Value.Date.AddDays(1)).ToString & "' "
                strSql += " union "
                strSql += "select substring(a.fmcardno," & (PIcStart.Length + 1) & "," & PIcLen.ToString.Trim & "-" & CStr(PIcStart.Length).Trim & ") as fmcardno," & vbCrLf
                strSql += "substring(a.fcardnoold," & (PIcStart.Length + 1) & "," & PIcLen.ToString.Trim & "-" & CStr(PIcStart.Length).Trim & ") as fcardnoold," & vbCrLf
                strSql += "a.fclsno,b.fclsname,convert(char(10),a.fissudate,120)fissudate," & vbCrLf
                strSql += "convert(char(10),a.fvaliddate,120)fvaliddate,case when a.ffree='T' then '是' else '' end as ffree," & vbCrLf
                strSql += "a.fcardmoney,case when a.fdeposit='T' then '是' else '' end as fdeposit,a.fdpstmoney, " & vbCrLf
                strSql += "a.fprocess,a.fywy,a.fintroduser,a.fstate,a.fuser,a.fpzh,a.fkhmc," & vbCrLf
                strSql += "cast(isnull(f.fpoint,0.00) as numeric(18,2))as fpoint,cast(isnull(f.fgsmoney,0.00) as numeric(18,2)) as fgsmoney,cast(isnull(f.fdjmoney,0.00) as numeric(18,2)) as fdjmoney,cast(isnull(f.fmoney,0.00) as numeric(18,2)) as fmoney," & vbCrLf
                strSql += "a.flxr,a.flxdh,a.fmobile,a.fdz,a.fyb,a.fremark,a.fseller,a.ffwgw,case when isnull(c.fclxz,'')<>'' then c.fclxz else '(车辆性质为空)' end as fclxz," & vbCrLf
                strSql += "d.fjsdjh,d.fwtsh,convert(char(10),d.fjsrq,120)as fjsrq,convert(char(10),d.fxlrq,120)as fxlrq,d.fxllx,d.fywjd,d.fzje,convert(char(10),d.fjsrq,120) as ffxzqDay," & vbCrLf
                strSql += "case when len(DATEPART(week,d.fjsrq))=1 " & vbCrLf
                strSql += "then ltrim(rtrim(str(year(d.fjsrq))))+'0'+ltrim(rtrim(str(DATEPART(week,d.fjsrq))))" & vbCrLf
                strSql += "else ltrim(rtrim(str(year(d.fjsrq))))+ltrim(rtrim(str(DATEPART(week,d.fjsrq)))) end as ffxzqWeek," & vbCrLf
                strSql += "case when len(DATEPART(month,d.fjsrq))=1 " & vbCrLf
                strSql += "then ltrim(rtrim(str(year(d.fjsrq))))+'0'+ltrim(rtrim(str(DATEPART(month,d.fjsrq))))" & vbCrLf
                strSql += "else ltrim(rtrim(str(year(d.fjsrq))))+ltrim(rtrim(str(DATEPART(month,d.fjsrq)))) end as ffxzqmonth" & vbCrLf
                ' This second branch has no INTO, because the first SELECT already names the
                ' target table. Members join settlements directly on plate fpzh.
                strSql += "from tb_card_member a with(nolock) " & vbCrLf
                strSql += "join " & gPara.gstrSvwName.Trim & ".dbo.tb_jswts d with(nolock) on a.fpzh=d.fpzh " & vbCrLf
                strSql += "left join tb_card_class b with(nolock) on a.fcmpno=b.fcmpno and a.fclsno=b.fclsno " & vbCrLf
                strSql += "left join " & gPara.gstrSvwName.Trim & ".dbo.tb_cl c with(nolock) on a.fpzh=c.fpzh " & vbCrLf
                strSql += "left join (select fcmpno,Fmcardno,sum(case when fitemname='积分' then fprice*fqty else 0.00 end) as fpoint," & vbCrLf
                strSql += "sum(case when fitemname='工时券' then fprice*fqty else 0.00 end) as fgsmoney," & vbCrLf
                strSql += "sum(case when fitemname='代金券' then fprice*fqty else 0.00 end) as fdjmoney," & vbCrLf
                strSql += "sum(case when fitemtype='现金' then fprice*fqty else 0.00 end) as fmoney " & vbCrLf
                strSql += "from Tb_card_ItemDetail with(nolock) " & vbCrLf
                strSql += "where (fvalidlimit='F' or (fvalidlimit='T' and convert(char(10),flimitdate,120)>=convert(char(10),getdate(),120)))" & vbCrLf
                strSql += "group by fcmpno,Fmcardno ) as f  on a.Fmcardno=f.Fmcardno and a.fcmpno=f.fcmpno " & vbCrLf
                strSql += "where a.fcmpno='" & gPara.gstrSSTCODE.Trim & "' and d.ffjsbz='F' " & vbCrLf
                strSql += "and d.fjsrq>='" & Me.dptrkrqB.Text & "' and d.fjsrq<'" & CDate(Me.dtprkrqE.Value.Date.AddDays(1)).ToString & "' "
                ExecuteSQLCommand(strSql)
            Else
                ' Without the flag, only the direct plate match is used. The column list must
                ' match the branches above, because every later query and grid binding reads these
                ' names.
                strSql = "select substring(a.fmcardno," & (PIcStart.Length + 1) & "," & PIcLen.ToString.Trim & "-" & CStr(PIcStart.Length).Trim & ") as fmcardno," & vbCrLf
                strSql += "substring(a.fcardnoold," & (PIcStart.Length + 1) & "," & PIcLen.ToString.Trim & "-" & CStr(PIcStart.Length).Trim & ") as fcardnoold," & vbCrLf
                strSql += "a.fclsno,b.fclsname,convert(char(10),a.fissudate,120)fissudate," & vbCrLf
                strSql += "convert(char(10),a.fvaliddate,120)fvaliddate,case when a.ffree='T' then '是' else '' end as ffree," & vbCrLf
                strSql += "a.fcardmoney,case when a.fdeposit='T' then '是' else '' end as fdeposit,a.fdpstmoney, " & vbCrLf
                strSql += "a.fprocess,a.fywy,a.fintroduser,a.fstate,a.fuser,a.fpzh,a.fkhmc," & vbCrLf
                strSql += "cast(isnull(f.fpoint,0.00) as numeric(18,2))as fpoint,cast(isnull(f.fgsmoney,0.00) as numeric(18,2)) as fgsmoney,cast(isnull(f.fdjmoney,0.00) as numeric(18,2)) as fdjmoney,cast(isnull(f.fmoney,0.00) as numeric(18,2)) as fmoney," & vbCrLf
                strSql += "a.flxr,a.flxdh,a.fmobile,a.fdz,a.fyb,a.fremark,a.fseller,a.ffwgw,case when isnull(c.fclxz,'')<>'' then c.fclxz else '(车辆性质为空)' end as fclxz," & vbCrLf
                strSql += "d.fjsdjh,d.fwtsh,convert(char(10),d.fjsrq,120)as fjsrq,convert(char(10),d.fxlrq,120)as fxlrq,d.fxllx,d.fywjd,d.fzje,convert(char(10),d.fjsrq,120) as ffxzqDay," & vbCrLf
                strSql += "case when len(DATEPART(week,d.fjsrq))=1 " & vbCrLf
                strSql += "then ltrim(rtrim(str(year(d.fjsrq))))+'0'+ltrim(rtrim(str(DATEPART(week,d.fjsrq))))" & vbCrLf
                strSql += "else ltrim(rtrim(str(year(d.fjsrq))))+ltrim(rtrim(str(DATEPART(week,d.fjsrq)))) end as ffxzqWeek," & vbCrLf
                strSql += "case when len(DATEPART(month,d.fjsrq))=1 " & vbCrLf
                strSql += "then ltrim(rtrim(str(year(d.fjsrq))))+'0'+ltrim(rtrim(str(DATEPART(month,d.fjsrq))))" & vbCrLf
                strSql += "else ltrim(rtrim(str(year(d.fjsrq))))+ltrim(rtrim(str(DATEPART(month,d.fjsrq)))) end as ffxzqmonth" & vbCrLf
                strSql += "into " & Me.strTableName & " from tb_card_member a with(nolock) " & vbCrLf
                strSql += "join " & gPara.gstrSvwName.Trim & ".dbo.tb_jswts d with(nolock) on a.fpzh=d.fpzh " & vbCrLf
                strSql += "left join tb_card_class b with(nolock) on a.fcmpno=b.fcmpno and a.fclsno=b.fclsno " & vbCrLf
                strSql += "left join " & gPara.gstrSvwName.Trim & ".dbo.tb_cl c with(nolock) on a.fpzh=c.fpzh " & vbCrLf
                strSql += "left join (select fcmpno,Fmcardno,sum(case when fitemname='积分' then fprice*fqty else 0.00 end) as fpoint," & vbCrLf
                strSql += "sum(case when fitemname='工时券' then fprice*fqty else 0.00 end) as fgsmoney," & vbCrLf
                strSql += "sum(case when fitemname='代金券' then fprice*fqty else 0.00 end) as fdjmoney," & vbCrLf
                strSql += "sum(case when fitemtype='现金' then fprice*fqty else 0.00 end) as fmoney " & vbCrLf
                strSql += "from Tb_card_ItemDetail with(nolock) " & vbCrLf
                strSql += "where (fvalidlimit='F' or (fvalidlimit='T' and convert(char(10),flimitdate,120)>=convert(char(10),getdate(),120)))" & vbCrLf
                strSql += "group by fcmpno,Fmcardno ) as f  on a.Fmcardno=f.Fmcardno and a.fcmpno=f.fcmpno " & vbCrLf
                strSql += "where a.fcmpno='" & gPara.gstrSSTCODE.Trim & "' and d.ffjsbz='F' " & vbCrLf
                strSql += "and d.fjsrq>='" & Me.dptrkrqB.Text & "' and d.fjsrq<'" & CDate(Me.dtprkrqE.Value.Date.AddDays(1)).ToString & "' "
                ExecuteSQLCommand(strSql)
            End If

            '将数据分组求和,按日期
            If type = "日" Then
                ' Each period type groups by its own key column and renames it ffxzq. This gives
                ' the summary grid, the charts' label reads and dgvztc_CellClick one shared column
                ' name.
                strSql = "select sum(fzje) as ftc,ffxzqDay as ffxzq "
                strSql += "from " & Me.strTableName
                strSql += " group by ffxzqDay "
                strSql += vbCrLf
            End If

            ''将数据分组求和,按周
            If type = "周" Then
                strSql = "select sum(fzje) as ftc,ffxzqWeek as ffxzq "
                strSql += "from " & Me.strTableName
                strSql += " group by ffxzqWeek "
                strSql += vbCrLf
            End If

            ''将数据分组求和,按月
            If type = "月" Then
                strSql = "select sum(fzje) as ftc,ffxzqmonth as ffxzq "
                strSql += "from " & Me.strTableName
                strSql += " group by ffxzqmonth "
                strSql += vbCrLf
            End If

            ' The '合计' total row is appended with UNION. HAVING count(*)>0 suppresses it for an
            ' empty table, so no settlements gives zero rows instead of a lone NULL total.
            strSql += "union" & vbCrLf
            ' 合计
            strSql += "select sum(fzje) as ftc,'合计' as ffxzq "
            strSql += "from " & Me.strTableName
            strSql += " having count(*)>0"

            ' ORDER BY here sorts the whole union result, not just the total row.
            strSql += " order by ffxzq"

            Me.dsTotal = GetDatasetNoSchema(strSql)
            ' Zero rows can only mean no settlement matched, since the total row is suppressed for
            ' an empty table.
            If Me.dsTotal.Tables(0).Rows.Count = 0 Then
                System.Windows.Forms.MessageBox.Show("没有发现记录!", "系统提示", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)
                DropTable(Me.strTableName)
                Return False
            Else
                subBindGrid(Me.dgvztc, Me.dsTotal.Tables(0))
                ' One row is taken off for the total: three months plus '合计' give 4 rows and IntYf
                ' 3, which is exactly the number of points the trend arrays need.
                IntYf = Me.dsTotal.Tables(0).Rows.Count - 1

                Return True
            End If

        Catch ex As Exception
            ' Any SQL or conversion error lands here. The table is dropped so the next query
            ' starts without a leftover table.
            MessageBox.Show(ex.Message.Trim)
            DropTable(Me.strTableName)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Draws the daily trend of fzje sums from the temp table, so it must run before the table is
    ''' dropped. It groups the same table by the same ffxzqDay key as the summary, so its row count
    ''' equals IntYf.
    ''' </summary>
    Sub ZtcLineDay()
        Dim strSql As String
        Dim tempDs As DataSet

        strSql = "select ffxzqDay as ffxzq,sum(fzje) as ftc "
        strSql += "from " & Me.strTableName
        strSql += " group by ffxzqDay order by ffxzqDay "
        tempDs = GetDataset(strSql)

        ' The upper bound IntYf - 1 gives IntYf rows in one series column, one per day key, filled
        ' in date order.
        Dim xy(IntYf - 1, 0) As Double
        Dim _labels(IntYf - 1) As String
        Dim _lines(0) As String
        Dim ii As Integer

        For ii = 0 To tempDs.Tables(0).Rows.Count - 1
            xy(ii, 0) = Convert.ToDouble(tempDs.Tables(0).Rows(ii)("ftc").ToString.Trim)
            _labels(ii) = tempDs.Tables(0).Rows(ii)("ffxzq").ToString.Trim
        Next
        '文字Label
        _lines(0) = "维修产值"

        ' A False return from CreateGraph_Line only shows a warning; the summary and detail grids
        ' are still filled.
        If Not CreateGraph_Line(Me.ZGCQST, "维修产值趋势图", "日", "维修产值", xy, _labels, _lines, "P") Then
            MsgBox("维修产值趋势图生成失败!", MsgBoxStyle.Exclamation, "系统提示")
        End If
    End Sub

    ''' <summary>
    ''' Same as ZtcLineDay, but grouped by the year-plus-two-digit-month key, so the labels read as
    ''' the year followed by the month.
    ''' </summary>
    Sub ZtcLineMonth()
        Dim strSql As String
        Dim tempDs As DataSet

        strSql = "select ffxzqmonth as ffxzq,sum(fzje) as ftc "
        strSql += "from " & Me.strTableName
        strSql += " group by ffxzqmonth order by ffxzqmonth "
        tempDs = GetDataset(strSql)

        Dim xy(IntYf - 1, 0) As Double
        Dim _labels(IntYf - 1) As String
        Dim _lines(0) As String
        Dim ii As Integer

        For ii = 0 To tempDs.Tables(0).Rows.Count - 1
            xy(ii, 0) = Convert.ToDouble(tempDs.Tables(0).Rows(ii)("ftc").ToString.Trim)
            _labels(ii) = tempDs.Tables(0).Rows(ii)("ffxzq").ToString.Trim
        Next
        '文字Label
        _lines(0) = "维修产值"

        If Not CreateGraph_Line(Me.ZGCQST, "维修产值趋势图", "月", "维修产值", xy, _labels, _lines, "P") Then
            MsgBox("维修产值趋势图生成失败!", MsgBoxStyle.Exclamation, "系统提示")
        End If
    End Sub

    ''' <summary>
    ''' Sums fzje per member card class from the temp table and draws one pie slice per class,
    ''' labeled by class name. Its arrays are sized from this query's own row count, not from IntYf.
    ''' </summary>
    Sub ZtcHyjbPie()
        Dim strSql As String
        Dim tempDs As DataSet

        strSql = "select sum(fzje) as ftc,fclsno,fclsname "
        strSql += "from " & Me.strTableName & " "
        ' Grouping on both number and name keeps classes that share a name apart. A class missing
        ' from tb_card_class gives a NULL name, which becomes an empty label.
        strSql += "group by fclsno,fclsname order by fclsno,fclsname"
        tempDs = GetDataset(strSql)

        Dim xy(tempDs.Tables(0).Rows.Count - 1) As Double
        Dim _labels(tempDs.Tables(0).Rows.Count - 1) As String
        Dim ii As Integer

        For ii = 0 To tempDs.Tables(0).Rows.Count - 1
            xy(ii) = Convert.ToDouble(tempDs.Tables(0).Rows(ii)("ftc").ToString.Trim)
            _labels(ii) = tempDs.Tables(0).Rows(ii)("fclsname").ToString.Trim
        Next

        If Not CreateGraph_Pie(Me.ZGC_HyjbGCT, "会员级别维修产值构成图", xy, _labels) Then
            MsgBox("会员级别维修产值构成图生成失败!", MsgBoxStyle.Exclamation, "系统提示")
        End If
    End Sub

    ' 打印按钮
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' The cursor and both buttons are restored in Finally, which also runs after the Exit Sub
        ' in Catch.
        Try
            Me.Cursor = Cursors.WaitCursor
            btnPrint.Enabled = False
            btnExit.Enabled = False

            ExportToExcel(Me.dgvdj, Nothing, True, False)
            Dim strOpr As String
            ' The logged count is read from the grid, which shows the filtered view after a period
            ' row was clicked.
            strOpr = "[" & gPara.gstrUserName.Trim & "]成功导出" & Me.dgvdj.Rows.Count.ToString & "条会员结算信息"
            WriteSysLog(Me.Text, strOpr, "资料导出")
        Catch myerror As Exception
            MsgBox(myerror.Message, MsgBoxStyle.Exclamation, "系统提示")
            Exit Sub
        Finally
            Me.Cursor = Cursors.Default
            btnPrint.Enabled = True
            btnExit.Enabled = True
        End Try
    End Sub

    ' 关闭按钮
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

#End Region

#Region "其它事件"
    ''' <summary>
    ''' Filters the detail grid to the clicked summary period, or shows every row for the '合计' row.
    ''' It works on the in-memory view of dsMx, so it still works after the temp table is gone.
    ''' </summary>
    Private Sub dgvztc_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvztc.CellClick
        If Me.dgvztc.Rows.Count = 0 Then
            Exit Sub
        End If
        If Me.dgvztc.SelectedRows.Count = 0 Then
            Exit Sub
        End If

        ' '1=1' is a filter that every row passes, so all detail rows show again.
        If Me.dgvztc.SelectedRows.Item(0).Cells("Colfxzq").Value.ToString.Trim = "合计" Then
            dsMx.Tables(0).DefaultView.RowFilter = "1=1"
            Me.dgvdj.DataSource = dsMx.Tables(0)
        Else
            ' The filter column follows the period of the last successful query, the same period
            ' that built the summary rows, so the keys match.
            If strFxzq = "日" Then
                ' The clicked key is quoted as text and compared with ffxzqDay, which also holds
                ' yyyy-mm-dd text, so equal days match exactly.
                dsMx.Tables(0).DefaultView.RowFilter = "ffxzqDay='" & Me.dgvztc.SelectedRows.Item(0).Cells("Colfxzq").Value.ToString.Trim & "'"
                Me.dgvdj.DataSource = dsMx.Tables(0)
            End If
            If strFxzq = "周" Then
                dsMx.Tables(0).DefaultView.RowFilter = "ffxzqWeek='" & Me.dgvztc.SelectedRows.Item(0).Cells("Colfxzq").Value.ToString.Trim & "'"
                Me.dgvdj.DataSource = dsMx.Tables(0)
            End If
            If strFxzq = "月" Then
                dsMx.Tables(0).DefaultView.RowFilter = "ffxzqmonth='" & Me.dgvztc.SelectedRows.Item(0).Cells("Colfxzq").Value.ToString.Trim & "'"
                Me.dgvdj.DataSource = dsMx.Tables(0)
            End If
        End If
        Me.Refresh()

    End Sub
#End Region

End Class
