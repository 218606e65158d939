Imports DBUtility.SQLHelper

''' <summary>
''' Holds no per-instance state: the work is done through Shared methods here and in the two nested
''' classes, so callers never need an instance.
''' </summary>
Friend NotInheritable Class AlterDatabase
    ''' <summary>
    ''' Shared buffer that UpdateVersion reuses for both its lookup and its write; the nested
    ''' classes declare a local strSQL that hides this field, so they never touch it.
    ''' </summary>
    Private Shared strSQL As String
    Private Shared str_name As String
    Private Shared str_pkname As String

    Public Shared Sub UpdateVersion()
        '更新数据库版本号，反映到company.初始化信息界面的select版本查询
        strSQL = "select count(*) from " + gPara.gstrSvwName.Trim() + ".dbo.tb_ywcs with(nolock) where fcsmc='CLUB Version'"
        ' Only the write below sits inside the Try, so a failure in this count query reaches the
        ' caller as its original exception, not as AlterDatabaseException.
        If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
            strSQL = "INSERT INTO " + gPara.gstrSvwName.Trim() + ".dbo.tb_ywcs([fcstype],[fcsmc],[fcsvalue],[fsm]) VALUES('CRM','CLUB Version','"
            strSQL += My.Application.Info.Version.ToString
            strSQL += "','')"
        Else
            ' The WHERE clause filters on fcsmc alone, so if several 'CLUB Version' rows exist,
            ' every one of them receives the new version.
            strSQL = "update " + gPara.gstrSvwName.Trim() + ".dbo.tb_ywcs set [fcsvalue]='"
            strSQL += My.Application.Info.Version.ToString
            strSQL += "' where fcsmc='CLUB Version' "
        End If
        Try
            subExcuteSQL(strSQL)
        Catch ex As Exception
            ' No inner exception is passed here, unlike the nested classes, so the caller sees
            ' only this message and not the underlying database error.
            Throw New AlterDatabaseException("更新数据库版本失败!")
        End Try
    End Sub

    Public Shared Sub InsertDefPara()

    End Sub

    ''' <summary>
    ''' Creates the base tables the program expects. It works in whatever database the helper
    ''' connection points at, because none of its table names carries a database prefix.
    ''' </summary>
    Friend NotInheritable Class AddTable

        ''' <summary>
        ''' Runs seven steps in a fixed order: create sys_user, sys_right, Sys_log, sys_daywork,
        ''' Sys_info_model and tb_sendMessage if missing, then widen Sys_log.ffsnr. MakeProgress
        ''' receives the step number 1 to 7 and finally 100. The first step that throws ends the
        ''' method, and the steps before it are not undone here.
        ''' </summary>
        Public Shared Sub Addtb()
            Dim strSQL As String

            MakeProgress(1, "Upgrade")

            Try
                ' A count of 0 means no user table (xtype 'U') has this name. An existing table is
                ' left exactly as it is, even if its columns differ from the definition below.
                strSQL = "select count(*) from sysobjects where name = 'sys_user' and " & _
                " xtype = 'U'"
                If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                    strSQL = "CREATE TABLE [dbo].[sys_user] ("
                    strSQL += vbTab & "[fuserid] [varchar] (8) NOT NULL DEFAULT ('')," '用户编号
                    strSQL += vbTab & "[fname] [varchar] (30) NOT NULL DEFAULT ('') ," '用户名Fuserid]
                    strSQL += vbTab & "[fpwd] [varchar] (8) NOT NULL DEFAULT ('') ," '密码
                    strSQL += vbTab & "[finright] [varchar] (80) NOT NULL DEFAULT (''),"
                    strSQL += vbTab & "[fversion] [varchar] (20) NOT NULL DEFAULT (''),"
                    ' The clustered primary key on fuserid lets each user id appear at most once
                    ' in sys_user.
                    strSQL += " CONSTRAINT pk_sys_user_fuserid PRIMARY KEY clustered (fuserid) ON [PRIMARY] )"
                    subExcuteSQL(strSQL)
                End If
            Catch ex As Exception
                Throw New AlterDatabaseException("创建用户信息表失败!", ex)
            End Try

            MakeProgress(2, "Upgrade")

            '创建权限信息表
            Try
                ' Uses object_id plus OBJECTPROPERTY IsUserTable instead of the sysobjects
                ' name/xtype test; both count 1 for an existing user table and 0 otherwise.
                strSQL = "select count(*) from dbo.sysobjects where id = object_id(N'[dbo].[sys_right]') and OBJECTPROPERTY(id, N'IsUserTable') = 1"
                If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                    strSQL = "CREATE TABLE [dbo].[sys_right] ("
                    strSQL += "    [fid] [int] IDENTITY (1, 1) NOT NULL ,"

                    strSQL += "    [fuserid] [varchar] (8) NOT NULL DEFAULT (''),"   '用户编号 0-普通用户  001,002,003等用户编号-特殊用户
                    strSQL += "    [frightcode] [varchar] (20) NOT NULL DEFAULT ('')," '权限内部编号, 用户=gStrUserId
                    strSQL += "    [frightname] [varchar] (40) NOT NULL DEFAULT ('')," '权限名称
                    strSQL += "    [fright] [varchar] (1) NOT NULL DEFAULT ('N')," ' Y/N 是否有权限 如果是视图 0/1表示只读，可读写
                    strSQL += "    [ftype] [varchar] (1) NOT NULL DEFAULT ('M')," '权限名称 M-菜单 V-视图 P-属性 F-功能
                    strSQL += "    [formName] [varchar] (100) NOT NULL DEFAULT ('')," ' 窗体名称fuserid] & '_' & [formname]
                    strSQL += "    [fdisplay] [varchar] (1) NOT NULL DEFAULT ('T')," 'T.显示  F.隐藏
                    strSQL += "    [fdetail] varchar(1) not null default ('F')," 'T.显示  F.隐藏
                    ' fid is an identity key and fuserid is not unique, so one user can own many
                    ' sys_right rows, one for each right.
                    strSQL += " CONSTRAINT pk_sys_right_FID PRIMARY KEY clustered (FID) ON [PRIMARY] )"
                    subExcuteSQL(strSQL)
                End If
            Catch ex As Exception
                Throw New AlterDatabaseException("创建权限信息表失败!", ex)
            End Try

            MakeProgress(3, "Upgrade")

            '创建系统操作日志信息管理表
            Try
                strSQL = "select count(*) from sysobjects where name = 'Sys_log' and " & _
                " xtype = 'U'"
                If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                    strSQL = "CREATE TABLE Sys_log ("
                    strSQL += "fid int primary key identity(1,1),"
                    strSQL += "fxtmc varchar(20) not null default(''),"
                    strSQL += "fgnmk varchar(40) not null default(''),"
                    strSQL += "ffssj smalldatetime not null default(''),"
                    strSQL += "ffsnr varchar(200) not null default(''),"
                    strSQL += "fczy varchar(30) not null default(''),"
                    strSQL += "fbzsm varchar(200) not null default(''))"
                    subExcuteSQL(strSQL)
                End If
            Catch ex As Exception
                Throw New AlterDatabaseException("创建系统操作日志信息管理表失败!", ex)
            End Try

            MakeProgress(4, "Upgrade")

            '创建工作台信息表
            Try
                strSQL = "select count(*) from dbo.sysobjects where id = object_id(N'[dbo].[sys_daywork]') and OBJECTPROPERTY(id, N'IsUserTable') = 1"
                If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                    ' Unlike sys_right, this definition declares no key or unique constraint, so
                    ' identical rows can be inserted.
                    strSQL = "CREATE TABLE [dbo].[sys_daywork] ("
                    strSQL += "    [fid] [int] IDENTITY (1, 1) NOT NULL ,"
                    strSQL += "    [fuserid] [varchar] (8) NOT NULL DEFAULT (''),"  '用户编号 0-普通用户  001,002,003等用户编号-特殊用户
                    strSQL += "    [frightcode] [varchar] (20) NOT NULL DEFAULT ('')," '权限内部编号, 用户=gStrUserId本输入项不管用户权限是多少都允许输入不限制
                    strSQL += "    [frightname] [varchar] (40) NOT NULL DEFAULT ('')," '权限名称
                    strSQL += "    [formName] [varchar] (100) NOT NULL DEFAULT (''))"
                    subExcuteSQL(strSQL)
                End If
            Catch ex As Exception
                Throw New AlterDatabaseException("创建工作台信息表失败!", ex)
            End Try

            MakeProgress(5, "Upgrade")

            '创建短信模板表
            Try
                strSQL = "select count(*) from sysobjects where name = 'Sys_info_model' and " & _
                " xtype = 'U'"
                If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                    strSQL = "CREATE TABLE Sys_info_model ("
                    strSQL += "fid int primary key identity(1,1),"
                    strSQL += "[fcmpno][varchar] (8) NOT NULL DEFAULT (''),"
                    strSQL += "ftype varchar(20) not null default(''),"
                    strSQL += "fsubject varchar(100) not null default(''),"
                    strSQL += "fcontent varchar(400) not null default(''),"
                    strSQL += "fcreatetime smalldatetime not null default(''),"
                    strSQL += "fcreater varchar(30) not null default(''),"
                    strSQL += "fstatus char(2) not null default(''))"
                    subExcuteSQL(strSQL)
                End If
            Catch ex As Exception
                Throw New AlterDatabaseException("创建短信模板表失败!", ex)
            End Try

            MakeProgress(6, "Upgrade")

            '创建短信发送信息表
            Try
                strSQL = "select count(*) from sysobjects where name = 'tb_sendMessage' and " & _
                " xtype = 'U'"
                If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                    ' Altertb later adds the fmcardno and ffslx columns to this table by an
                    ' unqualified name, so it has to exist in the current database before Altertb
                    ' runs.
                    strSQL = "CREATE TABLE tb_sendMessage ("
                    strSQL += "fid int primary key identity(1,1),"
                    strSQL += "[fcmpno][varchar] (8) NOT NULL DEFAULT (''),"
                    strSQL += "ftype varchar(20) not null default(''),"
                    strSQL += "fsubject varchar(100) not null default(''),"
                    strSQL += "fcontent varchar(400) not null default(''),"
                    strSQL += "fsendmobile varchar(30) not null default(''),"   ' 预约时，存车时所用的手机号码
                    strSQL += "fkhmc varchar(100) not null default(''),"
                    strSQL += "fpzh varchar(30) not null default(''),"
                    strSQL += "fdph varchar(30) not null default(''),"          ' 1.预约电话 2.存车单号
                    strSQL += "flxr varchar(100) not null default(''),"
                    strSQL += "flxdh varchar(30) not null default(''),"
                    strSQL += "fmobile varchar(30) not null default(''),"
                    strSQL += "fsendtime smalldatetime not null default(''),"
                    strSQL += "fsendperson varchar(30) not null default(''),"
                    strSQL += "fdxph varchar(30) not null default(''),"
                    strSQL += "fstatus char(2) not null default(''))"
                    subExcuteSQL(strSQL)
                End If
            Catch ex As Exception
                Throw New AlterDatabaseException("创建短信发送信息表失败!", ex)
            End Try

            MakeProgress(7, "Upgrade")

            '修改操作日志中发生内容字段长度
            Try
                ' syscolumns.length is the column size in bytes, which for varchar equals the
                ' declared length. The subquery looks up 'sys_log' while the table was created as
                ' Sys_log, so the match depends on a case-insensitive collation.
                strSQL = "SELECT length FROM syscolumns WHERE name = 'ffsnr'" & _
                    " AND id = (SELECT id FROM sysobjects WHERE name = 'sys_log')"
                ' Example: a freshly created table has ffsnr varchar(200), so length is 200 < 4000
                ' and the ALTER runs. Afterwards length is 4000, so later runs skip it.
                If Convert.ToInt32(GetScalar(strSQL)) < 4000 Then
                    ' NOT NULL is repeated because ALTER COLUMN replaces the whole column
                    ' definition; leaving it out would make the column nullable.
                    strSQL = "alter table sys_log alter column ffsnr varchar(4000) not null"
                    subExcuteSQL(strSQL)
                End If
            Catch ex As Exception
                Throw New AlterDatabaseException("修改操作日志中发生内容字段长度失败!", ex)
            End Try

            ' 100 is passed once all steps have completed, whether or not any DDL actually ran.
            MakeProgress(100, "Upgrade")
        End Sub

    End Class

    ''' <summary>
    ''' Adds columns that later program features read, one idempotent step per column.
    ''' </summary>
    Friend NotInheritable Class AlterTable


        ''' <summary>
        ''' Runs fifteen column additions in order, passing 0 to 14 to MakeProgress before each step
        ''' and 100 at the end. Eleven of them target tables in the database named by
        ''' gPara.gstrSvwName; fmcardno and ffslx target tb_sendMessage in the current database. The
        ''' first failure stops the method with the Chinese message of that step.
        ''' </summary>
        Public Shared Sub Altertb()
            Dim strSQL As String

            MakeProgress(0, "Upgrade")

            Try
                ' Both syscolumns and object_id are qualified with the same database because
                ' object ids are unique only within one database. An unqualified syscolumns would
                ' look up the id in the wrong catalog and return 0.
                strSQL = "SELECT count(*) FROM " + gPara.gstrSvwName.Trim() + ".dbo.syscolumns where name='fhyjb' and id=object_id(N'" + gPara.gstrSvwName.Trim() + ".[dbo].[tb_cl]')" '2010-07-23
                If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                    ' Adding a NOT NULL column to a table that already has rows only succeeds with
                    ' a DEFAULT; SQL Server fills existing rows with it, here '-1'.
                    strSQL = "ALTER TABLE " + gPara.gstrSvwName.Trim() + ".[dbo].[tb_cl] add fhyjb varchar(20) not null default('-1')" '2010-07-23
                    subExcuteSQL(strSQL)
                End If
            Catch ex As Exception
                Throw New AlterDatabaseException("增加会员级别信息失败!", ex)
            End Try

            MakeProgress(1, "Upgrade")

            Try
                strSQL = "SELECT count(*) FROM " + gPara.gstrSvwName.Trim() + ".dbo.syscolumns where name='fdefault' and id=object_id(N'" + gPara.gstrSvwName.Trim() + ".[dbo].[tb_carpp]')" '2010-07-23
                If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                    strSQL = "ALTER TABLE " + gPara.gstrSvwName.Trim() + ".[dbo].[tb_carpp] add fdefault varchar(1) not null default('F')" '2010-07-23
                    subExcuteSQL(strSQL)
                End If
            Catch ex As Exception
                Throw New AlterDatabaseException("增加默认品牌信息失败!", ex)
            End Try

            MakeProgress(2, "Upgrade")

            Try
                ' Unqualified names resolve in the current database, where Addtb creates
                ' tb_sendMessage. If that table were missing, object_id would give NULL, the count
                ' 0, and the ALTER would fail.
                strSQL = "SELECT count(*) FROM syscolumns where name='fmcardno' and id=object_id(N'[tb_sendMessage]')" '2010-07-23
                If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                    strSQL = "ALTER TABLE [tb_sendMessage] add fmcardno varchar(30) not null default('')" '2010-07-23
                    subExcuteSQL(strSQL)
                End If
            Catch ex As Exception
                Throw New AlterDatabaseException("短信表增加IC卡号失败!", ex)
            End Try

            MakeProgress(3, "Upgrade")
            '20110308
            Try
                ' Matches by object_name(id) instead of object_id; this also resolves in the
                ' current database and yields 0 when the column is absent.
                strSQL = "SELECT count(*) FROM syscolumns where name='ffslx' and object_name(id)='tb_sendMessage'"
                If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                    ' WITH VALUES makes SQL Server write the default 0 into rows that already
                    ' exist; for a NOT NULL column this happens anyway, so both forms give the
                    ' same result.
                    strSQL = "ALTER TABLE [dbo].[tb_sendMessage] add ffslx int not null default(0) with values "
                    subExcuteSQL(strSQL)
                End If
            Catch ex As Exception
                Throw New AlterDatabaseException("短信表中增加短信发送方式字段失败!", ex)
            End Try

            MakeProgress(4, "Upgrade")
            '20110411
            Try
                strSQL = "SELECT count(*) FROM " + gPara.gstrSvwName.Trim() + ".dbo.syscolumns where name='fbxgsmc' and id=object_id(N'" + gPara.gstrSvwName.Trim() + ".[dbo].[tb_cl]')" '2010-07-23
                If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                    strSQL = "ALTER TABLE " + gPara.gstrSvwName.Trim() + ".[dbo].[tb_cl] add fbxgsmc varchar(100) not null default('')" '2010-07-23
                    subExcuteSQL(strSQL)
                End If
            Catch ex As Exception
                Throw New AlterDatabaseException("车辆表增加保险公司名称字段失败!", ex)
            End Try

            MakeProgress(5, "Upgrade")

            Try
                strSQL = "SELECT count(*) FROM " + gPara.gstrSvwName.Trim() + ".dbo.syscolumns where name='fxsclyhl' and id=object_id(N'" + gPara.gstrSvwName.Trim() + ".[dbo].[tb_jswts]')" '2010-07-23
                If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                    ' numeric(5,2) holds values from -999.99 to 999.99; existing rows start at 0.
                    strSQL = "ALTER TABLE " + gPara.gstrSvwName.Trim() + ".[dbo].[tb_jswts] add fxsclyhl numeric(5,2) not null default(0)" '2010-07-23
                    subExcuteSQL(strSQL)
                End If
            Catch ex As Exception
                Throw New AlterDatabaseException("结算委托书表增加销售材料优惠率!", ex)
            End Try

            MakeProgress(6, "Upgrade")

            Try
                strSQL = "SELECT count(*) FROM " + gPara.gstrSvwName.Trim() + ".dbo.syscolumns where name='fql' and id=object_id(N'" + gPara.gstrSvwName.Trim() + ".[dbo].[tb_jszxx]')" '2010-07-23
                If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                    ' numeric(18,2) keeps two decimal places, so a stored value such as 12.345 is
                    ' rounded to 12.35.
                    strSQL = "ALTER TABLE " + gPara.gstrSvwName.Trim() + ".[dbo].[tb_jszxx] add fql numeric(18,2) not null default(0.00)" '2010-07-23
                    subExcuteSQL(strSQL)
                End If
            Catch ex As Exception
                Throw New AlterDatabaseException("结算总信息增加去零字段失败!", ex)
            End Try

            MakeProgress(7, "Upgrade")

            Try
                strSQL = "SELECT count(*) FROM " + gPara.gstrSvwName.Trim() + ".dbo.syscolumns where name='fjslx' and id=object_id(N'" + gPara.gstrSvwName.Trim() + ".[dbo].[tb_jszxx]')" '2010-07-23
                If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                    strSQL = "ALTER TABLE " + gPara.gstrSvwName.Trim() + ".[dbo].[tb_jszxx] add fjslx int not null default(0)" '2010-07-23
                    subExcuteSQL(strSQL)
                End If
            Catch ex As Exception
                Throw New AlterDatabaseException("结算总信息增加结算类型失败!", ex)
            End Try

            MakeProgress(8, "Upgrade")

            Try
                strSQL = "SELECT count(*) FROM " + gPara.gstrSvwName.Trim() + ".dbo.syscolumns where name='ffjssm' and id=object_id(N'" + gPara.gstrSvwName.Trim() + ".[dbo].[tb_jszxx]')" '2010-07-23
                If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                    strSQL = "ALTER TABLE " + gPara.gstrSvwName.Trim() + ".[dbo].[tb_jszxx] add ffjssm varchar(1000) not null default('')" '2010-07-23
                    subExcuteSQL(strSQL)
                End If
            Catch ex As Exception
                Throw New AlterDatabaseException("结算总信息表增加负结算说明失败!", ex)
            End Try

            MakeProgress(9, "Upgrade")

            Try
                strSQL = "select count(*) FROM " + gPara.gstrSvwName.Trim() + ".dbo.syscolumns where name='fmobilemsg' and id=object_id(N'" + gPara.gstrSvwName.Trim() + ".[dbo].[tb_cl]')" '2010-07-23
                If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                    strSQL = "ALTER TABLE " + gPara.gstrSvwName.Trim() + ".[dbo].[tb_cl] add fmobilemsg varchar(30) not null default('')" '2010-07-23
                    subExcuteSQL(strSQL)
                End If
            Catch ex As Exception
                Throw New AlterDatabaseException("车辆表增加短信发送手机号码失败!", ex)
            End Try

            MakeProgress(10, "Upgrade")

            Try
                strSQL = "SELECT count(*) FROM " + gPara.gstrSvwName.Trim() + ".dbo.syscolumns where name='fclsno' and id=object_id(N'" + gPara.gstrSvwName.Trim() + ".[dbo].[tb_icjsxx]')" '2010-07-23
                If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                    ' Existing rows receive -1 rather than 0 through the default.
                    strSQL = "ALTER TABLE " + gPara.gstrSvwName.Trim() + ".[dbo].[tb_icjsxx] add fclsno int not null default(-1)" '2010-07-23
                    subExcuteSQL(strSQL)
                End If
            Catch ex As Exception
                Throw New AlterDatabaseException("ic结算信息表增加会员级别字段失败!", ex)
            End Try

            MakeProgress(11, "Upgrade")

            Try
                strSQL = "SELECT count(*) FROM " + gPara.gstrSvwName.Trim() + ".dbo.syscolumns where name='fcardjf_sjsy' and id=object_id(N'" + gPara.gstrSvwName.Trim() + ".[dbo].[tb_jszxx]')" '2010-07-23
                If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                    strSQL = "ALTER TABLE " + gPara.gstrSvwName.Trim() + ".[dbo].[tb_jszxx] add fcardjf_sjsy numeric(18,2) not null default(0.00)" '2010-07-23
                    subExcuteSQL(strSQL)
                End If
            Catch ex As Exception
                Throw New AlterDatabaseException("结算总信息增加去使用前积分字段失败!", ex)
            End Try

            MakeProgress(12, "Upgrade")

            Try
                ' & and + are mixed in this concatenation; since every operand is a String, both
                ' produce the same text.
                strSQL = "SELECT count(*) FROM " + gPara.gstrSvwName.Trim() + ".dbo.syscolumns where name='fcyzk_gsf' and id=object_id(N'" & gPara.gstrSvwName.Trim() + ".[dbo].[tb_jszxx]')"
                If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                    strSQL = "alter table " + gPara.gstrSvwName.Trim() + ".[dbo].[tb_jszxx] add fcyzk_gsf numeric(18,2) not null default(0.00) "
                    subExcuteSQL(strSQL)
                End If
            Catch ex As Exception
                Throw New AlterDatabaseException("结算委托书表增加参与折扣工时费字段失败!", ex)
            End Try

            MakeProgress(13, "Upgrade")

            Try
                strSQL = "SELECT count(*) FROM " + gPara.gstrSvwName.Trim() + ".dbo.syscolumns where name='fcyzk_clf' and id=object_id(N'" & gPara.gstrSvwName.Trim() + ".[dbo].[tb_jszxx]')"
                If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                    strSQL = "alter table " + gPara.gstrSvwName.Trim() + ".[dbo].[tb_jszxx] add fcyzk_clf numeric(18,2) not null default(0) "
                    subExcuteSQL(strSQL)
                End If
            Catch ex As Exception
                Throw New AlterDatabaseException("结算委托书表增加参与折扣材料费字段失败!", ex)
            End Try

            MakeProgress(14, "Upgrade")

            Try
                strSQL = "SELECT count(*) FROM " + gPara.gstrSvwName.Trim() + ".dbo.syscolumns where name='fyhje' and id=object_id(N'" & gPara.gstrSvwName.Trim() + ".[dbo].[tb_jszxx]')"
                If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                    strSQL = "ALTER TABLE " + gPara.gstrSvwName.Trim() + ".[dbo].[tb_jszxx] add fyhje numeric(18,2) not null default(0.00)"
                    subExcuteSQL(strSQL)
                End If
            Catch ex As Exception
                Throw New AlterDatabaseException("结算总信息增加优惠金额失败!", ex)
            End Try

            ' The final 100 follows the step counter 0 to 14, so the progress values are not
            ' percentages of the work done.
            MakeProgress(100, "Upgrade")
        End Sub
    End Class
End Class

''' <summary>
''' Signals a failed upgrade step; the message is a Chinese description of the step that failed.
''' </summary>
Public Class AlterDatabaseException
    Inherits Exception

    ''' <summary>
    ''' Used by UpdateVersion, where no underlying exception is kept.
    ''' </summary>
    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub

    ''' <summary>
    ''' Used by every step in the nested classes, so the original database error stays available as
    ''' InnerException.
    ''' </summary>
    Public Sub New(ByVal message As String, ByVal inner As Exception)
        MyBase.New(message, inner)
    End Sub

End Class
