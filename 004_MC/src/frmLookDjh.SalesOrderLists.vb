' Fills the form's ListView1 with a pick list of records for the current company. Each of the four
' Public Subs follows the same sequence: add five column headers, build a SQL string in the class
' member str_sql, load it into ds_djh with GetDataset, then add one ListViewItem per row.
' pro_GetXsd chooses one of several order queries by the value of str_filter, so str_filter must
' be set before it is called. Every query filters on gPara.gstrSSTCODE, and a few also filter on
' gPara.gstrUserName.
Imports System.Data
Imports System.Runtime.InteropServices

Partial Public Class frmLookDjh
    Inherits FormBasePage

#Region "显示销售订单"
    ''' <summary>
    ''' Lists tb_carxsd rows of ftype '整车销售' for the company, with the query picked by str_filter.
    ''' Each branch returns the columns fxsdh, fqdrq, fxsgw, fkhmc and fdph under those exact
    ''' aliases, because the fill loop below reads them by name. Only the branch whose label equals
    ''' str_filter replaces str_sql. If a new branch is added, it must keep the same five aliases.
    ''' </summary>
    Public Sub pro_GetXsd()

        Dim m_colheader As ColumnHeader

        '建立Liewview1表头
        m_colheader = New ColumnHeader()
        m_colheader.Text = "订单号码"
        m_colheader.TextAlign = HorizontalAlignment.Center
        m_colheader.Width = 100
        ListView1.Columns.Add(m_colheader)

        m_colheader = New ColumnHeader()
        m_colheader.Text = "签单日期"
        m_colheader.Width = 100
        ListView1.Columns.Add(m_colheader)

        m_colheader = New ColumnHeader()
        m_colheader.Text = "销售顾问"
        m_colheader.Width = 100
        ListView1.Columns.Add(m_colheader)

        m_colheader = New ColumnHeader()
        m_colheader.Text = "客户名称"
        m_colheader.Width = 120
        ListView1.Columns.Add(m_colheader)

        m_colheader = New ColumnHeader()
        m_colheader.Text = "底盘号"
        m_colheader.Width = 120
        ListView1.Columns.Add(m_colheader)

        ' Clears the str_sql left over from any earlier query before a branch assigns a new one.
        str_sql = String.Format("")

        '他库产生的订单号
        If str_filter = "" Then
            ' with(nolock) reads the tables without taking shared locks, so the list can include
            ' rows from transactions that have not committed yet. isnull(...,'') turns a missing
            ' tb_carkhxx match into an empty string, so the fill loop gets text instead of DBNull.
            str_sql = " select a.fxsdh,convert(char(10),a.fqdrq,120)as fqdrq,a.fxsgw,isnull(b.fkhmc,'')fkhmc,isnull(b.fdph,'')fdph from tb_carxsd a with(nolock) " & vbCrLf
            str_sql = str_sql + "left join tb_carkhxx b with(nolock) on a.fcmpno=b.fcmpno and a.fxsdh=b.fxsdh " & vbCrLf
            ' Replace("'", "''") doubles every single quote, so the value stays inside the SQL
            ' literal. For example, a'b becomes a''b.
            str_sql = str_sql + "where a.fcmpno='" & gPara.gstrSSTCODE.Trim.Replace("'", "''") & "' and a.fzfbz='F'  and a.fsqjsbz='F' "
            ' The user name is inserted here without Trim, while the 预约登记 branch trims it first.
            ' Trailing spaces in gstrUserName therefore affect this match.
            str_sql = str_sql + "and a.ftcck='F' and a.fxsgw='" & Replace(gPara.gstrUserName, "'", "''") & "' and a.ftype='整车销售' " & vbCrLf
            str_sql = str_sql + "and a.fxsdh not in(select fdjh from tb_carsqshxm with(nolock) where fcmpno='" & gPara.gstrSSTCODE.Trim.Replace("'", "''") & "' " & vbCrLf
            str_sql = str_sql + "and fywlx='订单作废' and fthbz='F') " & vbCrLf
        End If

        '销售结算
        If str_filter = "销售结算" Then
            str_sql = "select a.fxsdh,convert(char(10),a.fqdrq,120)as fqdrq,a.fxsgw,isnull(b.fkhmc,'')as fkhmc,isnull(b.fdph,'')as fdph "
            str_sql = str_sql + "from tb_carxsd a with(nolock) " & vbCrLf
            str_sql = str_sql + "left join tb_carkhxx b with(nolock) on a.fcmpno=b.fcmpno and a.fxsdh=b.fxsdh " & vbCrLf
            ' 销售结算 needs fcjbz '2', fjsbz 'F' and fsqjsbz 'T'. It has no fzfbz condition, and
            ' fjsbz is used without the a. prefix.
            str_sql = str_sql + "where a.fcmpno='" & gPara.gstrSSTCODE.Trim.Replace("'", "''") & "' and a.fcjbz='2' and fjsbz='F' and a.fsqjsbz='T' and a.ftype='整车销售' " & vbCrLf
        End If

        '预收款
        If str_filter = "预收款" Then
            ' 预收款 compares two sums per order taken from tb_carcwsz rows with fqrzt 'T'. C totals
            ' ftype '0' as fysje, and D totals ftype '1' or '2' as fzcje.
            str_sql = "select a.fxsdh,convert(char(10),a.fqdrq,120)as fqdrq,a.fxsgw,isnull(b.fkhmc,'')fkhmc,isnull(b.fdph,'')fdph from tb_carxsd a with(nolock) " & vbCrLf
            str_sql = str_sql + "left join tb_carkhxx b with(nolock) on a.fcmpno=b.fcmpno and a.fxsdh=b.fxsdh " & vbCrLf
            ' Each derived table is grouped by fxsdh and fcmpno, so it gives at most one row per
            ' order. This keeps the left join from repeating rows of a.
            str_sql = str_sql + "left join (select fcmpno,fxsdh,sum(fje) as fysje from tb_carcwsz with(nolock) where fcmpno='" & gPara.gstrSSTCODE.Trim.Replace("'", "''") & "' " & vbCrLf
            str_sql = str_sql + "and ftype='0' and fqrzt='T' group by fxsdh,fcmpno) as C on a.fxsdh=c.fxsdh and a.fcmpno=c.fcmpno " & vbCrLf
            str_sql = str_sql + "left join (select fcmpno,fxsdh,sum(fje) as fzcje from tb_carcwsz with(nolock) where fcmpno='" & gPara.gstrSSTCODE.Trim.Replace("'", "''") & "' " & vbCrLf
            str_sql = str_sql + "and (ftype='1' or ftype='2') and fqrzt='T' group by fxsdh,fcmpno) as D on a.fxsdh=d.fxsdh and a.fcmpno=d.fcmpno " & vbCrLf
            ' An order qualifies if it has fcjbz '2' or a ftxsqdj value other than ''. It must
            ' also have fzfbz 'F', fhxbz 'F' and pass the fjsbz test on the next line.
            str_sql = str_sql + "where a.fcmpno='" & gPara.gstrSSTCODE.Trim.Replace("'", "''") & "' and a.fzfbz='F' and (a.fcjbz='2' or a.ftxsqdj<>'')  and " & vbCrLf
            ' AND binds tighter than OR, so this reads as fjsbz='F' or (fjsbz='T' and fzcje >
            ' fysje). Worked example: with fjsbz 'T', fysje 10000 and fzcje 12000, the order is
            ' listed. With fzcje 8000 it is not. A missing sum counts as 0.00.
            str_sql = str_sql + "(a.fjsbz='F' or a.fjsbz='T' and isnull(d.fzcje,0.00)>isnull(c.fysje,0.00))  and a.fhxbz='F' and a.ftype='整车销售' " & vbCrLf
        End If

        '支出款
        If str_filter = "支出款" Then
            ' 支出款 uses the same two sums as 预收款 but with the aliases swapped. Here C holds the
            ' ftype '1'/'2' total (fzcje) and D holds the ftype '0' total (fysje).
            str_sql = " select a.fxsdh,convert(char(10),a.fqdrq,120)as fqdrq,a.fxsgw,isnull(b.fkhmc,'')fkhmc,isnull(b.fdph,'')fdph from tb_carxsd a with(nolock) " & vbCrLf
            str_sql = str_sql + "left join tb_carkhxx b with(nolock) on a.fcmpno=b.fcmpno and a.fxsdh=b.fxsdh " & vbCrLf
            str_sql = str_sql + "left join (select fcmpno,fxsdh,sum(fje) as fzcje from tb_carcwsz with(nolock) where fcmpno='" & gPara.gstrSSTCODE.Trim.Replace("'", "''") & "' " & vbCrLf
            str_sql = str_sql + "and (ftype='1' or ftype='2') and fqrzt='T' group by fxsdh,fcmpno) as C on a.fxsdh=c.fxsdh and a.fcmpno=c.fcmpno " & vbCrLf
            str_sql = str_sql + "left join (select fcmpno,fxsdh,sum(fje) as fysje from tb_carcwsz with(nolock) where fcmpno='" & gPara.gstrSSTCODE.Trim.Replace("'", "''") & "' " & vbCrLf
            str_sql = str_sql + "and ftype='0' and fqrzt='T' group by fxsdh,fcmpno) as D on a.fxsdh=d.fxsdh and a.fcmpno=d.fcmpno " & vbCrLf
            str_sql = str_sql + "where a.fcmpno='" & gPara.gstrSSTCODE.Trim.Replace("'", "''") & "' and a.fzfbz='F' and a.fcjbz='2' and " & vbCrLf
            ' Lists settled orders (fjsbz 'T') only when fzcje < fysje. For example, fzcje 3000
            ' and fysje 5000 qualifies. Orders with fjsbz 'F' always pass this test, and fcjbz
            ' must be '2'.
            str_sql = str_sql + "(a.fjsbz='F' or a.fjsbz='T' and isnull(c.fzcje,0.00)<isnull(D.fysje,0.00))  and a.fhxbz='F' and a.ftype='整车销售'  " & vbCrLf
        End If

        '临时出库
        If str_filter = "临时出库" Then
            ' In this branch fkhmc comes from tb_carkhxx (alias c) and fdph comes from
            ' tb_carxckcxx (alias b), not from tb_carkhxx.
            str_sql = " select  a.fxsdh,convert(char(10),a.fqdrq,120)as fqdrq,a.fxsgw,isnull(c.fkhmc,'')fkhmc,isnull(b.fdph,'')fdph " & vbCrLf
            str_sql = str_sql + "from tb_carxsd a with(nolock) " & vbCrLf
            ' This is an inner join, so an order appears only if it has a tb_carxckcxx row whose
            ' fdph is exactly 17 characters long. An order with several such rows appears once per
            ' row.
            str_sql = str_sql + "join tb_carxckcxx b with(nolock) on a.fcmpno=b.fcmpno and a.fxsdh=b.fxsdh and len(b.fdph)=17 " & vbCrLf
            str_sql = str_sql + "left join tb_carkhxx c with(nolock) on a.fcmpno=c.fcmpno and a.fxsdh=c.fxsdh " & vbCrLf
            str_sql = str_sql + "where a.fcmpno='" & gPara.gstrSSTCODE.Trim.Replace("'", "''") & "' and a.fzfbz='F' and a.fcjbz='2' and a.ftcck='F' and a.ftype='整车销售' " & vbCrLf
            ' Excludes orders already listed as fdjh in tb_carlscrk with fhxbz and fthbz both 'F'.
            str_sql = str_sql + "and a.fxsdh not in(select fdjh from tb_carlscrk with(nolock) where fcmpno='" & gPara.gstrSSTCODE.Trim.Replace("'", "''") & "' and fhxbz='F' and fthbz='F' ) "
        End If

        '财务核销
        If str_filter = "财务核销" Then
            ' 财务核销 runs in three statements. Two SELECT INTO statements build #temp (the ftype '0'
            ' total fyfje) and #temp1 (the ftype '1'/'2' total fzcje), and the final select joins
            ' both tables.
            str_sql = " select fcmpno,fxsdh,sum(fje) as fyfje into #temp from tb_carcwsz with(nolock)  " & vbCrLf
            str_sql = str_sql + "where fcmpno='" & gPara.gstrSSTCODE.Trim.Replace("'", "''") & "' and ftype='0' and fqrzt='T' " & vbCrLf
            str_sql = str_sql + "group by fcmpno,fxsdh "

            ' The final select reads #temp and #temp1, so both ExecuteSQLCommand calls must run
            ' before GetDataset. For the joins to see these tables, the calls must share a
            ' database session.
            ExecuteSQLCommand(str_sql)

            str_sql = " select fcmpno,fxsdh,sum(fje) as fzcje into #temp1 from tb_carcwsz with(nolock)  " & vbCrLf
            str_sql = str_sql + "where fcmpno='" & gPara.gstrSSTCODE.Trim.Replace("'", "''") & "' and (ftype='1' or ftype='2') and fqrzt='T' " & vbCrLf
            str_sql = str_sql + "group by fcmpno,fxsdh "

            ExecuteSQLCommand(str_sql)

            ' The fywlx column selected here is not read by the fill loop. The join to
            ' tb_carxckcxx d adds no columns and no filter, but each matching d row repeats the
            ' order.
            str_sql = "select a.fxsdh,a.fywlx,convert(char(10),a.fqdrq,120)as fqdrq,a.fxsgw,isnull(b.fkhmc,'')as fkhmc,isnull(b.fdph,'')fdph " & vbCrLf
            str_sql = str_sql + "from tb_carxsd a with(nolock) " & vbCrLf
            str_sql = str_sql + "left join tb_carkhxx b with(nolock) on a.fcmpno=b.fcmpno and a.fxsdh=b.fxsdh " & vbCrLf
            str_sql = str_sql + "left join tb_carxckcxx d with(nolock) on b.fcmpno=d.fcmpno and b.fdph=d.fdph and b.fdph<>'' " & vbCrLf
            str_sql = str_sql + "left join #temp e on a.fcmpno=e.fcmpno and a.fxsdh=e.fxsdh " & vbCrLf
            str_sql = str_sql + "left join #temp1 f on a.fcmpno=f.fcmpno and a.fxsdh=f.fxsdh " & vbCrLf
            str_sql = str_sql + "where a.fcmpno='" & gPara.gstrSSTCODE.Trim.Replace("'", "''") & "' and a.fjsbz='T' and a.fhxbz='F' and a.ftype='整车销售' " & vbCrLf
            ' Keeps settled, not yet reconciled orders whose two totals cancel out. For example,
            ' fyfje 5000 minus fzcje 5000 gives 0, so the order is listed. With 5000 minus 3000 =
            ' 2000 it is left out. An order with no payment rows at all gives 0 - 0 and is listed.
            str_sql = str_sql + "and a.fcjbz='2' and (isnull(e.fyfje,0.00)-isnull(f.fzcje,0.00))=0 order by a.fxsdh " & vbCrLf
        End If

        If str_filter = "问卷调查" Then
            ' 问卷调查 excludes orders that tb_carwjdj already holds with fzfbz 'F', and also requires
            ' a.fwjdcbz 'F'. There is no vbCrLf after the FROM line, but the string keeps a
            ' trailing space, so the next clause stays separate.
            str_sql = "select a.fxsdh,a.fywlx,convert(char(10),a.fqdrq,120)as fqdrq,a.fxsgw,isnull(b.fkhmc,'')as fkhmc,isnull(b.fdph,'')fdph "
            str_sql = str_sql + "from tb_carxsd a with(nolock) "
            str_sql = str_sql + "left join tb_carkhxx b with(nolock) on a.fcmpno=b.fcmpno and a.fxsdh=b.fxsdh " & vbCrLf
            str_sql = str_sql + "left join tb_carxckcxx d with(nolock) on b.fcmpno=d.fcmpno and b.fdph=d.fdph and b.fdph<>'' " & vbCrLf
            str_sql = str_sql + "where a.fzfbz='F' and a.fcjbz='2' and a.fwjdcbz='F' and a.ftcck='F' and a.ftype='整车销售' " & vbCrLf
            str_sql = str_sql + "and a.fxsdh not in (select distinct fxsdh from tb_carwjdj with(nolock) where fzfbz='F' and fcmpno='" & gPara.gstrSSTCODE.Trim.Replace("'", "''") & "') "
            str_sql = str_sql + "and a.fcmpno='" & gPara.gstrSSTCODE.Trim.Replace("'", "''") & "' "
        End If


        '财务开票
        If str_filter = "财务开票" Then
            str_sql = "select a.fxsdh,convert(char(10),a.fqdrq,120)as fqdrq,a.fxsgw,isnull(b.fkhmc,'')as fkhmc,isnull(b.fdph,'')fdph " & vbCrLf
            str_sql = str_sql + "from tb_carxsd a with(nolock) " & vbCrLf
            str_sql = str_sql + "left join tb_carkhxx b with(nolock) on a.fcmpno=b.fcmpno and a.fxsdh=b.fxsdh " & vbCrLf
            ' 财务开票 lists settled (fjsbz 'T') orders with fkpbz 'F', fzfbz 'F' and fcjbz '2'.
            str_sql = str_sql + "where a.fzfbz='F' and a.fcjbz='2' and a.fkpbz='F' and a.fjsbz='T' and a.ftype='整车销售' and a.fcmpno='" & gPara.gstrSSTCODE.Trim.Replace("'", "''") & "' "
        End If

        '车辆上牌
        If str_filter = "车辆上牌" Then
            ' 车辆上牌, 车辆装潢, 车辆礼品 and 车辆保险 all follow one pattern. Each one inner-joins its own
            ' detail table and tb_carkhxx, then checks that the order's own flag (fyspbz, fyzhbz,
            ' fylpbz or fbxtjbz) is 'F'.
            str_sql = "select a.fxsdh,convert(char(10),a.fqdrq,120) as fqdrq,a.fxsgw,isnull(c.fkhmc,'') as fkhmc,isnull(c.fdph,'') as fdph "
            str_sql = str_sql + "from tb_carxsd a with(nolock) "
            ' With inner joins, only orders that have a tb_carclsp row and a tb_carkhxx row
            ' appear, so fkhmc and fdph come from c.
            str_sql = str_sql + "join tb_carclsp b with(nolock) on a.fcmpno=b.fcmpno and a.fxsdh=b.fxsdh " & vbCrLf
            str_sql = str_sql + "join tb_carkhxx c with(nolock) on a.fcmpno=c.fcmpno and a.fxsdh=c.fxsdh " & vbCrLf
            str_sql = str_sql + "where a.fcmpno='" & gPara.gstrSSTCODE.Trim.Replace("'", "''") & "' and a.fyspbz='F' and a.fcjbz='2' and a.fhxbz='F' and a.ftype='整车销售' and "
            ' 车辆上牌 matches the subquery on fshxm='订单审核'. The 装潢, 礼品 and 保险 branches use
            ' fywlx='订单审核' instead.
            str_sql = str_sql + "a.fxsdh not in (select fdjh from tb_carsqshxm with(nolock) where fcmpno='" & gPara.gstrSSTCODE.Trim.Replace("'", "''") & "' and fclshbz='F' and fthbz='F' and fshxm='订单审核') "
        End If

        '车辆装潢
        If str_filter = "车辆装潢" Then
            ' The detail table here is tb_carclzhdj. The order must have fyzhbz 'F' and must not
            ' be listed as fdjh with fywlx '订单审核', fthbz 'F' and fclshbz 'F'.
            str_sql = "select a.fxsdh,convert(char(10),a.fqdrq,120)as fqdrq,a.fxsgw,isnull(c.fkhmc,'') as fkhmc,isnull(c.fdph,'') as fdph "
            str_sql = str_sql + "from tb_carxsd a with(nolock) join tb_carclzhdj b with(nolock) on a.fcmpno=b.fcmpno and a.fxsdh=b.fxsdh " & vbCrLf
            str_sql = str_sql + "join tb_carkhxx c with(nolock) on a.fcmpno=c.fcmpno and a.fxsdh=c.fxsdh " & vbCrLf
            str_sql = str_sql + "where a.fzfbz='F' and a.fyzhbz='F'and a.fcjbz='2' and a.fhxbz='F' and a.ftype='整车销售' " & vbCrLf
            str_sql = str_sql + "and a.fxsdh not in(select fdjh from tb_carsqshxm with(nolock) where fcmpno='" & gPara.gstrSSTCODE.Trim.Replace("'", "''") & "' "
            str_sql = str_sql + "and fywlx='订单审核' and fthbz='F' and fclshbz='F') and a.fcmpno='" & gPara.gstrSSTCODE.Trim.Replace("'", "''") & "' "
        End If

        '车辆礼品
        If str_filter = "车辆礼品" Then
            ' Same shape as 车辆装潢, using tb_carlpxsdj and the flag fylpbz.
            str_sql = "select a.fxsdh,convert(char(10),a.fqdrq,120)as fqdrq,a.fxsgw,isnull(c.fkhmc,'') as fkhmc,isnull(c.fdph,'') as fdph "
            str_sql = str_sql + "from tb_carxsd a with(nolock) join tb_carlpxsdj b with(nolock) on a.fcmpno=b.fcmpno and a.fxsdh=b.fxsdh " & vbCrLf
            str_sql = str_sql + "join tb_carkhxx c with(nolock) on a.fcmpno=c.fcmpno and a.fxsdh=c.fxsdh " & vbCrLf
            str_sql = str_sql + "where a.fzfbz='F' and a.fylpbz='F' and a.fcjbz='2' and a.fhxbz='F' and a.ftype='整车销售' " & vbCrLf
            str_sql = str_sql + "and a.fxsdh not in(select fdjh from tb_carsqshxm with(nolock) where fcmpno='" & gPara.gstrSSTCODE.Trim.Replace("'", "''") & "' "
            str_sql = str_sql + "and fywlx='订单审核' and fthbz='F' and fclshbz='F') and a.fcmpno='" & gPara.gstrSSTCODE.Trim.Replace("'", "''") & "' "
        End If

        '车辆保险
        If str_filter = "车辆保险" Then
            ' Same shape as 车辆装潢, using tb_carbxxs and the flag fbxtjbz.
            str_sql = "select a.fxsdh,convert(char(10),a.fqdrq,120)as fqdrq,a.fxsgw,isnull(c.fkhmc,'') as fkhmc,isnull(c.fdph,'') as fdph "
            str_sql = str_sql + "from tb_carxsd a with(nolock) join tb_carbxxs b with(nolock) on a.fcmpno=b.fcmpno and a.fxsdh=b.fxsdh " & vbCrLf
            str_sql = str_sql + "join tb_carkhxx c with(nolock) on a.fcmpno=c.fcmpno and a.fxsdh=c.fxsdh " & vbCrLf
            str_sql = str_sql + "where a.fzfbz='F' and a.fbxtjbz='F' and a.fcjbz='2' and a.fhxbz='F' and a.ftype='整车销售' " & vbCrLf
            str_sql = str_sql + "and a.fxsdh not in(select fdjh from tb_carsqshxm with(nolock) where fcmpno='" & gPara.gstrSSTCODE.Trim.Replace("'", "''") & "' "
            str_sql = str_sql + "and fywlx='订单审核' and fthbz='F' and fclshbz='F') and a.fcmpno='" & gPara.gstrSSTCODE.Trim.Replace("'", "''") & "' "
        End If

        '预约登记
        If str_filter = "预约登记" Then
            ' 预约登记 is limited to the current user's orders, with ftcck 'F' and a tb_carkhxx fdph
            ' of exactly 17 characters. Its tb_caryytxdj subquery has no fcmpno condition.
            str_sql = "select a.fxsdh,convert(char(10),fqdrq,120)fqdrq,fxsgw,isnull(b.fkhmc,'') as fkhmc,isnull(b.fdph,'')fdph " & vbCrLf
            str_sql = str_sql + "from tb_carxsd a with(nolock) join tb_carkhxx b with(nolock) on a.fcmpno=b.fcmpno and a.fxsdh=b.fxsdh " & vbCrLf
            str_sql = str_sql + "where a.fxsgw='" & gPara.gstrUserName.Trim.Replace("'", "''") & "' and a.ftcck='F' and a.fcmpno='" & gPara.gstrSSTCODE.Trim.Replace("'", "''") & "' and " & vbCrLf
            str_sql = str_sql + "a.fxsdh not in (select fxsdh from tb_caryytxdj with(nolock) where fqrbz='F' and fyyqx='F') and a.fzfbz='F' and a.ftype='整车销售'" & vbCrLf
            ' The previous line ends with vbCrLf and no space before "and", so the line break is
            ' what separates the two words in the SQL.
            str_sql = str_sql + "and len(b.fdph)=17"
        End If

        '查找调查表并显示到listview
        ds_djh = GetDataset(str_sql)

        ' The temporary tables are dropped only after GetDataset has read them, and only in the
        ' branch that created them.
        If str_filter = "财务核销" Then

            ExecuteSQLCommand("drop table #temp")
            ExecuteSQLCommand("drop table #temp1")
        End If

        ' With no rows the method returns before Items.Clear, so ListView1 keeps whatever items it
        ' already held.
        If ds_djh.Tables(0).Rows.Count = 0 Then
            Exit Sub
        End If

        Dim i As Integer
        Dim m_lst As ListViewItem
        Dim m_lsi As ListViewItem.ListViewSubItem


        ' Clears existing rows only. Columns are not cleared, so every call appends another set of
        ' five headers.
        ListView1.Items.Clear()

        ' Rows are added in the order the query returns them. Only the 财务核销 query has an ORDER BY.
        For i = 0 To ds_djh.Tables(0).Rows.Count - 1

            m_lst = New ListViewItem
            ' The first field is the item's own Text, shown in column 0. The four sub-items that
            ' follow fill columns 1 to 4. Trim strips the padding from char(10) and other
            ' fixed-width values.
            m_lst.Text = ds_djh.Tables(0).Rows(i)("fxsdh").ToString.Trim
            ' fqdrq comes from convert(char(10),...,120), which keeps the first ten characters of
            ' style 120. That leaves only the yyyy-mm-dd date part.
            m_lsi = New ListViewItem.ListViewSubItem(m_lst, ds_djh.Tables(0).Rows(i)("fqdrq").ToString.Trim)
            m_lst.SubItems.Add(m_lsi)
            m_lsi = New ListViewItem.ListViewSubItem(m_lst, ds_djh.Tables(0).Rows(i)("fxsgw").ToString.Trim)
            m_lst.SubItems.Add(m_lsi)
            m_lsi = New ListViewItem.ListViewSubItem(m_lst, ds_djh.Tables(0).Rows(i)("fkhmc").ToString.Trim)
            m_lst.SubItems.Add(m_lsi)
            m_lsi = New ListViewItem.ListViewSubItem(m_lst, ds_djh.Tables(0).Rows(i)("fdph").ToString.Trim)
            m_lst.SubItems.Add(m_lsi)
            ListView1.Items.Add(m_lst)
        Next

    End Sub

#End Region

#Region "显示作废的销售顾问"

    ''' <summary>
    ''' Lists the current user's 整车销售 orders for the company that have fzfbz 'F' and fcjbz '0' or
    ''' '3'. Orders with an open (fthbz 'F') '订单作废' entry in tb_carsqshxm are left out. It uses the
    ''' same five columns and fill loop as pro_GetXsd.
    ''' </summary>
    Public Sub pro_GetZfxsd()

        Dim m_colheader As ColumnHeader

        Dim i As Integer

        '建立Liewview1表头
        m_colheader = New ColumnHeader()
        m_colheader.Text = "订单号码"
        m_colheader.TextAlign = HorizontalAlignment.Center
        m_colheader.Width = 100
        ListView1.Columns.Add(m_colheader)

        m_colheader = New ColumnHeader()
        m_colheader.Text = "签单日期"
        m_colheader.Width = 100
        ListView1.Columns.Add(m_colheader)

        m_colheader = New ColumnHeader()
        m_colheader.Text = "销售顾问"
        m_colheader.Width = 100
        ListView1.Columns.Add(m_colheader)

        m_colheader = New ColumnHeader()
        m_colheader.Text = "客户名称"
        m_colheader.Width = 120
        ListView1.Columns.Add(m_colheader)

        m_colheader = New ColumnHeader()
        m_colheader.Text = "底盘号"
        m_colheader.Width = 120
        ListView1.Columns.Add(m_colheader)

        str_sql = String.Format("")

        ' The statement is built fresh and does not depend on str_filter.
        str_sql = " select a.fxsdh,convert(char(10),a.fqdrq,120)as fqdrq,a.fxsgw,isnull(b.fkhmc,'')fkhmc,isnull(b.fdph,'')fdph from tb_carxsd a with(nolock) " & vbCrLf
        str_sql = str_sql + "left join tb_carkhxx b with(nolock) on a.fcmpno=b.fcmpno and a.fxsdh=b.fxsdh "
        str_sql = str_sql + "where a.fcmpno='" & gPara.gstrSSTCODE.Trim.Replace("'", "''") & "' and a.fzfbz='F' and a.ftype='整车销售' "
        ' This line begins with a space because the previous string does not end in vbCrLf.
        ' Without the space, "not in" would merge with the preceding text.
        str_sql = str_sql + " and a.fxsdh not in (select fdjh from tb_carsqshxm with(nolock) where fcmpno='" & gPara.gstrSSTCODE.Trim.Replace("'", "''") & "' and fthbz='F' and fywlx='订单作废')"
        ' The parentheses keep the OR local to fcjbz. Without them, every row with fcjbz '3' would
        ' bypass all the other conditions.
        str_sql = str_sql + " and a.fxsgw='" & Replace(gPara.gstrUserName, "'", "''") & "' and (a.fcjbz='0' or a.fcjbz='3')"
        '查找调查表并显示到listview
        ds_djh = GetDataset(str_sql)

        ' An empty result returns early and leaves ListView1's items unchanged.
        If ds_djh.Tables(0).Rows.Count = 0 Then
            Exit Sub
        End If

        Dim m_lst As ListViewItem
        Dim m_lsi As ListViewItem.ListViewSubItem


        ListView1.Items.Clear()

        For i = 0 To ds_djh.Tables(0).Rows.Count - 1

            m_lst = New ListViewItem
            ' The data follows the same column order as the headers: fxsdh, fqdrq, fxsgw, fkhmc,
            ' fdph.
            m_lst.Text = ds_djh.Tables(0).Rows(i)("fxsdh").ToString.Trim
            m_lsi = New ListViewItem.ListViewSubItem(m_lst, ds_djh.Tables(0).Rows(i)("fqdrq").ToString.Trim)
            m_lst.SubItems.Add(m_lsi)
            m_lsi = New ListViewItem.ListViewSubItem(m_lst, ds_djh.Tables(0).Rows(i)("fxsgw").ToString.Trim)
            m_lst.SubItems.Add(m_lsi)
            m_lsi = New ListViewItem.ListViewSubItem(m_lst, ds_djh.Tables(0).Rows(i)("fkhmc").ToString.Trim)
            m_lst.SubItems.Add(m_lsi)
            m_lsi = New ListViewItem.ListViewSubItem(m_lst, ds_djh.Tables(0).Rows(i)("fdph").ToString.Trim)
            m_lst.SubItems.Add(m_lsi)
            ListView1.Items.Add(m_lst)
        Next

    End Sub

#End Region

#Region "显示他库出库单"

    ''' <summary>
    ''' Lists tb_carsqd requests of fywlx '提车出库' for 整车销售 orders with fcjbz '2', ftcck 'F' and fzfbz
    ''' 'F'. Orders already pending (fclshbz 'F', fthbz 'F') in tb_carsqshxm for '提车出库' are skipped.
    ''' Column 0 shows fsqdh, followed by fpzh, fxsgw, fys and fdph.
    ''' </summary>
    Public Sub pro_GetTcck()

        Dim i As Integer
        Dim m_lst As ListViewItem
        Dim m_lsi As ListViewItem.ListViewSubItem
        Dim m_colheader As ColumnHeader

        '建立Liewview1表头
        m_colheader = New ColumnHeader()
        m_colheader.Text = "申请单号"
        m_colheader.TextAlign = HorizontalAlignment.Center
        m_colheader.Width = 100
        ListView1.Columns.Add(m_colheader)

        m_colheader = New ColumnHeader()
        m_colheader.Text = "牌照号"
        m_colheader.Width = 100
        ListView1.Columns.Add(m_colheader)

        m_colheader = New ColumnHeader()
        m_colheader.Text = "销售顾问"
        m_colheader.Width = 100
        ListView1.Columns.Add(m_colheader)

        m_colheader = New ColumnHeader()
        m_colheader.Text = "颜色"
        m_colheader.Width = 80
        ListView1.Columns.Add(m_colheader)

        m_colheader = New ColumnHeader()
        m_colheader.Text = "底盘号"
        m_colheader.Width = 150
        ListView1.Columns.Add(m_colheader)

        str_sql = String.Format("")

        ' The query returns fxsgw, fsqdh, fpzh, fdph and fys, and the loop reads them by name.
        ' Their order in the SELECT therefore does not matter.
        str_sql = "select a.fxsgw,isnull(b.fsqdh,'') as fsqdh,isnull(c.fpzh,'') as fpzh," & vbCrLf
        str_sql = str_sql + "isnull(c.fdph,'') as fdph,isnull(c.fys,'') as fys from tb_carxsd a with(nolock) " & vbCrLf
        ' This is a left join, but the WHERE test b.fywlx='提车出库' on the next lines drops every row
        ' where b found no match. In effect, only orders with a qualifying tb_carsqd row remain.
        str_sql = str_sql + "left join tb_carsqd b with(nolock) on a.fcmpno=b.fcmpno and a.fxsdh=b.fdjh "
        ' This clause is part of the join condition, so requests whose fsqdh appears in
        ' tb_carsqshxm with fthbz 'T' never join.
        str_sql = str_sql + "and b.fsqdh not in (select fsqdh from tb_carsqshxm with(nolock) where fcmpno='" & gPara.gstrSSTCODE.Trim.Replace("'", "''") & "' and fthbz='T') " & vbCrLf
        str_sql = str_sql + "left join tb_carkhxx c with(nolock) on a.fcmpno=c.fcmpno and a.fxsdh=c.fxsdh " & vbCrLf
        str_sql = str_sql + "where a.fcmpno='" & gPara.gstrSSTCODE.Trim.Replace("'", "''") & "' and a.fcjbz='2' and a.ftcck='F' and "
        str_sql = str_sql + "a.fzfbz='F' and a.ftype='整车销售' and b.fywlx='提车出库' and " & vbCrLf
        ' tb_carsqshxm is checked twice, in two different ways. By fsqdh with fthbz 'T' in the
        ' join, and by fdjh = order number with fywlx '提车出库' here.
        str_sql = str_sql + "a.fxsdh not in (select fdjh from tb_carsqshxm with(nolock) where fcmpno='" & gPara.gstrSSTCODE.Trim.Replace("'", "''") & "' and fywlx='提车出库' and fclshbz='F' and fthbz='F') " & vbCrLf

        '查找调查表并显示到listview
        ds_djh = GetDataset(str_sql)

        ' No rows means an early return with ListView1's items left as they were.
        If ds_djh.Tables(0).Rows.Count = 0 Then
            Exit Sub
        End If


        ListView1.Items.Clear()

        For i = 0 To ds_djh.Tables(0).Rows.Count - 1

            m_lst = New ListViewItem
            ' The item text is fsqdh. Because of the join and WHERE above, fsqdh is never empty in
            ' returned rows.
            m_lst.Text = ds_djh.Tables(0).Rows(i)("fsqdh").ToString.Trim
            m_lsi = New ListViewItem.ListViewSubItem(m_lst, ds_djh.Tables(0).Rows(i)("fpzh").ToString.Trim)
            m_lst.SubItems.Add(m_lsi)
            m_lsi = New ListViewItem.ListViewSubItem(m_lst, ds_djh.Tables(0).Rows(i)("fxsgw").ToString.Trim)
            m_lst.SubItems.Add(m_lsi)
            m_lsi = New ListViewItem.ListViewSubItem(m_lst, ds_djh.Tables(0).Rows(i)("fys").ToString.Trim)
            m_lst.SubItems.Add(m_lsi)
            m_lsi = New ListViewItem.ListViewSubItem(m_lst, ds_djh.Tables(0).Rows(i)("fdph").ToString.Trim)
            m_lst.SubItems.Add(m_lsi)
            ListView1.Items.Add(m_lst)
        Next

    End Sub

#End Region

#Region "查找出库费调整单"

    ''' <summary>
    ''' Lists '出库费调整' requests from tb_carsqd (with fsqbz 'F') for orders with fzfbz 'F', fsqjsbz
    ''' 'F' and fcjbz '2'. Orders with a pending '出库费调整' entry in tb_carsqshxm are excluded. Column
    ''' 0 shows fsqdh, followed by fsqr, fsqrq, fxsdh and fkhmc.
    ''' </summary>
    Public Sub Pro_GetCkf()

        Dim i As Integer
        Dim m_lst As ListViewItem
        Dim m_lsi As ListViewItem.ListViewSubItem

        Dim m_colheader As ColumnHeader

        '建立Liewview1表头
        m_colheader = New ColumnHeader()
        m_colheader.Text = "申请单号"
        m_colheader.TextAlign = HorizontalAlignment.Center
        m_colheader.Width = 100
        ListView1.Columns.Add(m_colheader)

        m_colheader = New ColumnHeader()
        m_colheader.Text = "申请人"
        m_colheader.Width = 100
        ListView1.Columns.Add(m_colheader)

        m_colheader = New ColumnHeader()
        m_colheader.Text = "申请时间"
        m_colheader.Width = 120
        ListView1.Columns.Add(m_colheader)

        m_colheader = New ColumnHeader()
        m_colheader.Text = "订单号码"
        m_colheader.Width = 100
        ListView1.Columns.Add(m_colheader)

        m_colheader = New ColumnHeader()
        m_colheader.Text = "客户名称"
        m_colheader.Width = 150
        ListView1.Columns.Add(m_colheader)

        str_sql = String.Format("")

        ' fsqrq uses char(16) with style 120, which keeps the date and time down to minutes
        ' (yyyy-mm-dd hh:mi). fqdrq, fywlx and fxsgw are selected but not shown.
        str_sql = "select a.fxsdh,convert(char(10),a.fqdrq,120)as fqdrq,a.fywlx,a.fxsgw,c.fsqdh,c.fsqr,convert(char(16),c.fsqrq,120)as fsqrq," & vbCrLf
        str_sql = str_sql + "b.fkhmc from tb_carxsd a with(nolock) " & vbCrLf
        str_sql = str_sql + "left join tb_carkhxx b with(nolock) on a.fcmpno=b.fcmpno and a.fxsdh=b.fxsdh " & vbCrLf
        ' The WHERE tests on c.fywlx and c.fsqbz remove any row where this left join found no
        ' match, so only orders that have such a request are listed.
        str_sql = str_sql + "left join tb_carsqd c with(nolock) on a.fcmpno=c.fcmpno and a.fxsdh=c.fdjh " & vbCrLf
        ' Requests whose fsqdh appears in tb_carsqshxm with fthbz 'T' are kept out of the join.
        str_sql = str_sql + "and c.fsqdh not in(select fsqdh from tb_carsqshxm with(nolock) where fcmpno='" & gPara.gstrSSTCODE.Trim.Replace("'", "''") & "' and fthbz='T') " & vbCrLf
        str_sql = str_sql + "where a.fzfbz='F' and a.fsqjsbz='F' and a.fcjbz='2' " & vbCrLf
        str_sql = str_sql + "and a.fcmpno='" & gPara.gstrSSTCODE.Trim.Replace("'", "''") & "' and c.fywlx='出库费调整' and c.fsqbz='F' " & vbCrLf
        ' The order is excluded while tb_carsqshxm holds an entry for it as fdjh with fywlx
        ' '出库费调整', fclshbz 'F' and fthbz 'F'.
        str_sql = str_sql + "and a.fxsdh not in (select fdjh from tb_carsqshxm with(nolock) where fcmpno='" & gPara.gstrSSTCODE.Trim.Replace("'", "''") & "' " & vbCrLf
        str_sql = str_sql + "and fywlx='出库费调整' and fclshbz='F' and fthbz='F') "

        '查找调查表并显示到listview
        ds_djh = GetDataset(str_sql)

        ' Returns without touching ListView1's items when nothing matches.
        If ds_djh.Tables(0).Rows.Count = 0 Then
            Exit Sub
        End If

        ' Only items are cleared here. The five headers added above remain in place, in addition
        ' to any headers added earlier.
        ListView1.Items.Clear()

        For i = 0 To ds_djh.Tables(0).Rows.Count - 1

            m_lst = New ListViewItem
            ' b.fkhmc is not wrapped in isnull in this query. A missing customer row therefore
            ' gives DBNull, and ToString turns that into an empty string.
            m_lst.Text = ds_djh.Tables(0).Rows(i)("fsqdh").ToString.Trim
            m_lsi = New ListViewItem.ListViewSubItem(m_lst, ds_djh.Tables(0).Rows(i)("fsqr").ToString.Trim)
            m_lst.SubItems.Add(m_lsi)
            m_lsi = New ListViewItem.ListViewSubItem(m_lst, ds_djh.Tables(0).Rows(i)("fsqrq").ToString.Trim)
            m_lst.SubItems.Add(m_lsi)
            m_lsi = New ListViewItem.ListViewSubItem(m_lst, ds_djh.Tables(0).Rows(i)("fxsdh").ToString.Trim)
            m_lst.SubItems.Add(m_lsi)
            m_lsi = New ListViewItem.ListViewSubItem(m_lst, ds_djh.Tables(0).Rows(i)("fkhmc").ToString.Trim)
            m_lst.SubItems.Add(m_lsi)
            ListView1.Items.Add(m_lst)
        Next

    End Sub

#End Region

End Class
