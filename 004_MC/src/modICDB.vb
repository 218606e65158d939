''' <summary>
''' Brings a SQL Server database up to the schema used for IC cards and members, and seeds rows in
''' the tb_ywcs parameter table of the database named by gPara.gstrSvwName. AddICTable runs a fixed
''' sequence of steps. Most of them query the system catalogs or tb_ywcs and issue CREATE TABLE,
''' ALTER TABLE or INSERT only when the table, column or row is missing, so a rerun skips what is
''' already present. Each statement is built in the shared strSQL field and sent through GetScalar
''' or subExcuteSQL. A failing step is rethrown as AlterDatabaseException, which ends the run. The
''' station number read from tb_ywcs goes last to InsertIcDefaultValue.
''' </summary>
Module modICDB
    ''' <summary>
    ''' Statement buffer shared by every step of AddICTable. Each step resets it with plain
    ''' assignment before appending fragments with +=, so no text from one step reaches the next.
    ''' The finished text goes to GetScalar or subExcuteSQL, and the following step then overwrites
    ''' it.
    ''' </summary>
    Private strSQL As String
    ''' <summary>
    ''' Holds the name of the primary-key constraint found on Tb_card_packagedetail. The name is
    ''' looked up at run time, so the DROP CONSTRAINT below works whatever name the key carries. It
    ''' is Nothing when the lookup returns Nothing.
    ''' </summary>
    Private str_name As String
    Private str_pkname As String
    ''' <summary>
    ''' Runs every step in source order and returns nothing, so a caller learns of failure only
    ''' through the exception. Order matters: the ALTER steps on tb_card_member, tb_card_itemdetail,
    ''' Tb_card_JFXf and the others assume the CREATE steps above them have run, and
    ''' InsertIcDefaultValue comes after all schema work. No transaction is opened here. When a step
    ''' throws, whatever subExcuteSQL has already executed stays in place, and a rerun detects those
    ''' finished steps and skips them.
    ''' </summary>
    Public Sub AddICTable()
        ' Progress is reported before each step, so the number passed belongs to the step about to
        ' run. The numbers are literals chosen per step, not computed from a step count.
        MakeProgress(0, "Upgrade")
        '判断站编号表中是否存在Tb_card_regist,如不存在则添加，添加IC卡号注册表
        Try
            ' object_id gives NULL for an unknown name, and OBJECTPROPERTY(...,'IsUserTable')
            ' keeps only user tables, so count(*) is 0 exactly when dbo.Tb_card_regist does not
            ' exist as a table. Because count(*) always returns one row, the conversion below
            ' always receives a number. The same check guards every CREATE TABLE below.
            strSQL = "select count(*) from dbo.sysobjects where id = object_id(N'[dbo].[Tb_card_regist]') and OBJECTPROPERTY(id, N'IsUserTable') = 1"
            ' When the table exists, the whole CREATE is skipped and its columns are left as they
            ' are. The syscolumns checks further down are what add newer columns to a table that
            ' is already present.
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                ' The DDL is assembled one column per fragment. Each fragment ends in a comma so
                ' the CONSTRAINT clause can follow the last column directly. All five columns are
                ' NOT NULL with a default, so an INSERT may leave any of them out; an omitted
                ' Fbeginno, for example, becomes ''.
                strSQL = "CREATE TABLE [dbo].[Tb_card_regist] ("
                strSQL += "    [fcmpno]   [varchar] (8) NOT NULL DEFAULT (''),"
                strSQL += "    [Fregno]    [varchar] (8) NOT NULL DEFAULT (''),"
                strSQL += "    [Fbeginno]    [varchar] (30) NOT NULL DEFAULT (''),"
                strSQL += "    [Fendno]     [varchar] (30) NOT NULL DEFAULT (''),"
                strSQL += "    [Fserial]  [varchar] (12) NOT NULL DEFAULT ('')," 'CLUB序列号
                ' The clustered key (Fregno, Fcmpno) allows each Fregno once per Fcmpno. Inserting
                ' ('R1','C1') twice fails with a key violation, while ('R1','C2') is accepted. ON
                ' [PRIMARY] places the clustered index, and with it the table data, on the default
                ' filegroup.
                strSQL += " CONSTRAINT pk_Tb_card_regist PRIMARY KEY clustered (Fregno,Fcmpno) ON [PRIMARY] )"
                ' Runs the finished CREATE TABLE. Any exception from it, or from the count query
                ' above, lands in the Catch below.
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            ' Rethrows with a fixed message and keeps the original exception as InnerException, so
            ' the SQL error text is still available to the caller. Throwing leaves AddICTable at
            ' once, so none of the later tables or columns are checked in that run.
            Throw New AlterDatabaseException("创建IC卡号注册表失败!", ex)
        End Try
        MakeProgress(1, "Upgrade")
        '判断站编号表中是否存在Tb_card_member,如不存在则添加，添加会员信息表
        Try
            strSQL = "select count(*) from dbo.sysobjects where id = object_id(N'[dbo].[Tb_card_member]') and OBJECTPROPERTY(id, N'IsUserTable') = 1"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                strSQL = "CREATE TABLE [dbo].[Tb_card_member] ("
                ' fmcardno is half of the key declared at the end of this table, together with
                ' fcmpno, so each card number is stored once per fcmpno value. fcardnoold is a
                ' plain column with no uniqueness of its own.
                strSQL += "    [fmcardno]   [varchar] (30) NOT NULL DEFAULT (''),"
                strSQL += "    [fcardnoold]    [varchar] (30) NOT NULL DEFAULT (''),"
                strSQL += "    [Fclsno]    [int] NOT NULL DEFAULT (0),"
                ' smalldatetime keeps whole minutes and rounds the seconds: a getdate() of
                ' 10:30:29 is stored as 10:30, and one of 10:30:30 as 10:31. Its range ends at
                ' 2079-06-06, so later dates cannot be written to fissudate or fvaliddate.
                strSQL += "    [fissudate]     [smalldatetime]  NOT NULL DEFAULT (getdate()),"
                strSQL += "    [fvaliddate]  [smalldatetime]  NOT NULL DEFAULT (getdate()),"
                ' ffree and fdeposit are one-character flags. A member row inserted without them
                ' gets 'T' and 'F' respectively, and varchar(1) has no room for longer text such
                ' as 'True'.
                strSQL += "    [ffree]  [varchar] (1) NOT NULL DEFAULT ('T')," '是否免费
                ' numeric(18,2) holds up to 16 digits before the point and two after. On insert,
                ' 12.345 is rounded to 12.35 and 0.005 becomes 0.01. fdpstmoney and the other
                ' money columns of this table use the same type.
                strSQL += "    [Fcardmoney] numeric(18,2) NOT NULL DEFAULT (0),"
                strSQL += "    [fdeposit] [varchar] (1) NOT NULL DEFAULT ('F')," '是否保证金
                strSQL += "    [fdpstmoney] numeric(18,2) NOT NULL DEFAULT (0),"
                strSQL += "    [fprocess] [varchar] (20) NOT NULL DEFAULT (''),"
                strSQL += "    [fywy] [varchar] (30)  NOT NULL DEFAULT (''),"
                strSQL += "    [fintroduser]   [varchar] (30) NOT NULL DEFAULT (''),"
                strSQL += "    [fstate]    [varchar] (10) NOT NULL DEFAULT (''),"
                strSQL += "    [fuser]    [varchar] (30) NOT NULL DEFAULT (''),"
                strSQL += "    [fpzh]     [varchar]  (14) NOT NULL DEFAULT (''),"
                strSQL += "    [fdph]    [varchar] (17) NOT NULL DEFAULT (''),"
                strSQL += "    [ffdjh]    [varchar] (16) NOT NULL DEFAULT (''),"
                strSQL += "    [fcllx]     [varchar]  (30) NOT NULL DEFAULT (''),"
                ' An empty string converted to smalldatetime is 1900-01-01 00:00. A member
                ' inserted without flzrq therefore holds that date rather than NULL, and code
                ' reading the column sees 1900-01-01 where no date was entered.
                strSQL += "    [flzrq]  [smalldatetime]  NOT NULL DEFAULT (''),"
                strSQL += "    [fkhmc]  [varchar] (120) NOT NULL DEFAULT (''),"
                strSQL += "    [Flxr] [varchar] (30)  NOT NULL DEFAULT (''),"
                strSQL += "    [fdhqh]   [varchar] (4) NOT NULL DEFAULT (''),"
                strSQL += "    [Flxdh]    [varchar] (30) NOT NULL DEFAULT (''),"
                strSQL += "    [Fmobile]    [varchar] (12) NOT NULL DEFAULT (''),"
                strSQL += "    [Fdz]     [varchar]  (100) NOT NULL DEFAULT (''),"
                strSQL += "    [Fyb]    [varchar] (6) NOT NULL DEFAULT (''),"
                strSQL += "    [Femail]    [varchar] (30) NOT NULL DEFAULT (''),"
                strSQL += "    [Fsfzh]     [varchar]  (18) NOT NULL DEFAULT (''),"
                ' Fbirthday, and fPWDDateTime further down, use the same '' default, so both also
                ' read 1900-01-01 00:00 when never set.
                strSQL += "    [Fbirthday]  smalldatetime not null default(''),"
                strSQL += "    [Fregion]    [varchar] (20) NOT NULL DEFAULT (''),"
                strSQL += "    [fresidence]     [varchar]  (60) NOT NULL DEFAULT (''),"
                strSQL += "    [fdistance]    [int]  NOT NULL DEFAULT (0),"
                strSQL += "    [Fsex]    [varchar] (2) NOT NULL DEFAULT (''),"
                ' Fmarried is created at 200 characters here. The length check near the end of
                ' AddICTable compares syscolumns.length with 200, so on a table created by this
                ' step it finds 200 and leaves the column alone.
                strSQL += "    [Fmarried]     [varchar]  (200) NOT NULL DEFAULT (''),"
                strSQL += "    [Fchildnum] [int] NOT NULL DEFAULT (0)," '子女数
                strSQL += "    [fcontime] [varchar] (50)  NOT NULL DEFAULT (''),"
                ' fconway, like Fmarried, is already varchar(200) on a freshly created table, so
                ' its later widening step changes nothing there.
                strSQL += "    [fconway]   [varchar] (200) NOT NULL DEFAULT (''),"
                strSQL += "    [fzy]    [varchar] (60) NOT NULL DEFAULT ('')," '专业
                strSQL += "    [fposition]    [varchar] (20) NOT NULL DEFAULT (''),"
                strSQL += "    [fhobby]     [varchar]  (200) NOT NULL DEFAULT (''),"
                strSQL += "    [fsrsp]    [varchar] (20) NOT NULL DEFAULT (''),"
                strSQL += "    [fremark]    [varchar] (200) NOT NULL DEFAULT (''),"
                strSQL += "    [fcmpno]     [varchar]  (8) NOT NULL DEFAULT (''),"
                strSQL += "    [Fgsmoney] numeric(18,2) NOT NULL DEFAULT (0)," '工时券金额
                strSQL += "    [Fdjmoney] numeric(18,2) NOT NULL DEFAULT (0)," '代金券金额
                strSQL += "    [fljfy] numeric(18,2) NOT NULL DEFAULT (0)," '旅游基金可用余额
                strSQL += "    [Fpoint] numeric(18,2) NOT NULL DEFAULT (0)," '积分
                ' Fmoney, Fpoint, Fgsmoney, Fdjmoney and fljfy are kept on the member row itself.
                ' Tb_card_operate has columns of the same names for Fmoney, Fpoint, Fgsmoney and
                ' Fdjmoney, but no trigger or constraint in this module ties the two tables
                ' together.
                strSQL += "    [Fmoney] numeric(18,2) NOT NULL DEFAULT (0)," 'IC卡可用余额
                strSQL += "    [fseller]    [varchar] (30) NOT NULL DEFAULT (''),"
                strSQL += "    [Ffwgw]    [varchar] (30) NOT NULL DEFAULT (''),"
                strSQL += "    [fpassword]    [varchar] (100) NOT NULL DEFAULT (''),"
                strSQL += "    [fPWDPerson]   [varchar] (30) NOT NULL DEFAULT (''),"
                strSQL += "    [fPWDDateTime] smalldatetime NOT NULL DEFAULT (''),"
                strSQL += " CONSTRAINT pk_Tb_card_member PRIMARY KEY clustered (fmcardno,fcmpno) ON [PRIMARY] )"
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("创建会员信息表失败!", ex)
        End Try
        MakeProgress(2, "Upgrade")
        '判断站编号表中是否存在Tb_card_state,如不存在则添加，添加IC卡状态表
        Try
            strSQL = "select count(*) from dbo.sysobjects where id = object_id(N'[dbo].[Tb_card_state]') and OBJECTPROPERTY(id, N'IsUserTable') = 1"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                strSQL = "CREATE TABLE [dbo].[Tb_card_state] ("
                strSQL += "    [fcmpno]   [varchar] (8) NOT NULL DEFAULT (''),"
                ' fno is an ordinary int with default 0 and is not part of the key, so two states
                ' with the same fcmpno may share an fno value.
                strSQL += "    [fno]    int NOT NULL DEFAULT (0),"
                strSQL += "    [fstate]    [varchar] (10) NOT NULL DEFAULT (''),"
                strSQL += "    [Fremark]     [varchar] (200) NOT NULL DEFAULT (''),"
                ' The key (fstate, fcmpno) makes the state text itself the identifier. A given
                ' state text can be stored once per fcmpno, and renaming a state means changing a
                ' key column.
                strSQL += " CONSTRAINT pk_Tb_card_state PRIMARY KEY clustered (fstate,fcmpno) ON [PRIMARY] )"
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("创建IC卡状态表失败!", ex)
        End Try
        MakeProgress(10, "Upgrade")
        '判断站编号表中是否存在Tb_card_operation,如不存在则添加，添加IC卡系统业务名称表
        Try
            strSQL = "select count(*) from dbo.sysobjects where id = object_id(N'[dbo].[Tb_card_operation]') and OBJECTPROPERTY(id, N'IsUserTable') = 1"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                strSQL = "CREATE TABLE [dbo].[Tb_card_operation] ("
                strSQL += "    [fopername]   [varchar] (20) NOT NULL DEFAULT (''),"
                strSQL += "    [fcmpno]    [varchar] (8) NOT NULL DEFAULT (''),"
                strSQL += "    [fno]    [int]  NOT NULL DEFAULT (0),"
                ' fIsNeedDjh and fDataSource carry text defaults, '是' and '手工录入'. An operation row
                ' inserted without them gets exactly those strings, so code testing these columns
                ' has to compare against the same text.
                strSQL += "    [fIsNeedDjh]    [char] (2) NOT NULL DEFAULT ('是'),"
                strSQL += "    [Fremark]     [varchar] (200) NOT NULL DEFAULT (''),"
                strSQL += "    [fDataSource]     [varchar] (200) NOT NULL DEFAULT ('手工录入'),"
                strSQL += "    [fsuitablePerson]     [varchar] (500) NOT NULL DEFAULT (''),"
                ' Rows are keyed by (fopername, fcmpno), so the operation name itself identifies a
                ' row. fno lies outside the key and may repeat.
                strSQL += " CONSTRAINT pk_Tb_card_operation PRIMARY KEY clustered (fopername,fcmpno) ON [PRIMARY] )"
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("创建IC卡系统业务名称表失败!", ex)
        End Try
        MakeProgress(11, "Upgrade")
        '判断站编号表中是否存在Tb_card_operate,如不存在则添加，添加IC卡操作业务表
        Try
            strSQL = "select count(*) from dbo.sysobjects where id = object_id(N'[dbo].[Tb_card_operate]') and OBJECTPROPERTY(id, N'IsUserTable') = 1"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                strSQL = "CREATE TABLE [dbo].[Tb_card_operate] ("
                strSQL += "    [fmcardno]   [varchar] (30) NOT NULL DEFAULT (''),"
                ' Foperno is limited to 11 characters and, together with fcmpno, forms the key at
                ' the end, so each operation number occurs once per fcmpno. fmcardno is not in the
                ' key, so one card can have any number of operation rows.
                strSQL += "    [Foperno]    [varchar] (11) NOT NULL DEFAULT (''),"
                strSQL += "    [fxllx]    [varchar] (30) NOT NULL DEFAULT (''),"
                ' The money columns default to 0.00. An operation row that records only Fmoney
                ' leaves fConsumeMoney, fgsf, fzje and the rest at zero rather than NULL, so sums
                ' over them need no NULL handling.
                strSQL += "    [fConsumeMoney] numeric(18,2) NOT NULL DEFAULT (0.00)," '消费金额
                strSQL += "    [fgsf] numeric(18,2) NOT NULL DEFAULT (0.00)," '工时费
                strSQL += "    [fzje] numeric(18,2) NOT NULL DEFAULT (0.00)," '折扣金额
                strSQL += "    [fclf] numeric(18,2) NOT NULL DEFAULT (0.00)," '材料费
                strSQL += "    [fxse] numeric(18,2) NOT NULL DEFAULT (0.00)," '销售额
                strSQL += "    [fdpstmoney] numeric(18,2) NOT NULL DEFAULT (0.00)," '放弃保证金金额
                strSQL += "    [fsxf] numeric(18,2) NOT NULL DEFAULT (0.00)," '手续费
                strSQL += "    [fdpstType]     [varchar] (20) NOT NULL DEFAULT (''),"
                ' ftjcs is a whole-number count (int), unlike the numeric(18,2) amounts around it.
                strSQL += "    [ftjcs] [int]          not null default(0)," '退卡次数
                strSQL += "    [Fcardnonew]     [varchar] (30) NOT NULL DEFAULT (''),"
                strSQL += "    [Fopertype]    [varchar] (20) NOT NULL DEFAULT (''),"
                ' Fdate defaults to the insert time rounded to the minute. Operations inserted
                ' within the same minute carry equal Fdate values and cannot be ordered by Fdate
                ' alone.
                strSQL += "    [Fdate]    smalldatetime NOT NULL DEFAULT (getdate()),"
                strSQL += "    [Fuser]     [varchar] (30) NOT NULL DEFAULT (''),"
                strSQL += "    [Freason]     [varchar] (200) NOT NULL DEFAULT (''),"
                strSQL += "    [Fdjh]    [varchar] (11) NOT NULL DEFAULT (''),"
                strSQL += "    [fcmpno]    [varchar] (8) NOT NULL DEFAULT (''),"
                strSQL += "    [Fmoney] numeric(18,2) NOT NULL DEFAULT (0.00)," '操作金额
                strSQL += "    [Fclsno] [int] NOT NULL DEFAULT (0)," '会员级别
                strSQL += "    [fvaliddate]  [smalldatetime]  NOT NULL DEFAULT (getdate())," '会员有效期
                strSQL += "    [Fgsmoney] numeric(18,2) NOT NULL DEFAULT (0.00)," '工时券金额
                strSQL += "    [Fdjmoney] numeric(18,2) NOT NULL DEFAULT (0.00)," '代金券金额
                strSQL += "    [Fpoint] numeric(18,2) NOT NULL DEFAULT (0.00)," '积分
                strSQL += "    [Fknmoney] numeric(18,2) NOT NULL DEFAULT (0.00)," '抠款金额
                strSQL += "    [Fremark]     [varchar] (200) NOT NULL DEFAULT (''),"
                strSQL += " CONSTRAINT pk_Tb_card_operate PRIMARY KEY clustered (Foperno,fcmpno) ON [PRIMARY] )"
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("创建IC卡操作业务表失败!", ex)
        End Try
        MakeProgress(13, "Upgrade")
        '判断站编号表中是否存在Tb_card_process,如不存在则添加，添加IC卡开卡环节表
        Try
            strSQL = "select count(*) from dbo.sysobjects where id = object_id(N'[dbo].[Tb_card_process]') and OBJECTPROPERTY(id, N'IsUserTable') = 1"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                strSQL = "CREATE TABLE [dbo].[Tb_card_process] ("
                strSQL += "    [Fprocess]   [varchar] (20) NOT NULL DEFAULT (''),"
                ' Tb_card_process, Tb_card_consumeType and Tb_card_state share one layout: a name
                ' column keyed together with fcmpno, an int fno outside the key, and a remark. fno
                ' defaults to 0, so rows inserted without it all read 0.
                strSQL += "    [fno]    int NOT NULL DEFAULT (0),"
                strSQL += "    [fcmpno]    [varchar] (8) NOT NULL DEFAULT (''),"
                strSQL += "    [Fremark]     [varchar] (200) NOT NULL DEFAULT (''),"
                strSQL += " CONSTRAINT pk_Tb_card_process PRIMARY KEY clustered (Fprocess,fcmpno) ON [PRIMARY] )"
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("创建IC卡开卡环节表失败!", ex)
        End Try
        MakeProgress(14, "Upgrade")
        '判断站编号表中是否存在Tb_card_consumeType,如不存在则添加，添加消费业务类型表
        Try
            strSQL = "select count(*) from dbo.sysobjects where id = object_id(N'[dbo].[Tb_card_consumeType]') and OBJECTPROPERTY(id, N'IsUserTable') = 1"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                strSQL = "CREATE TABLE [dbo].[Tb_card_consumeType] ("
                strSQL += "    [fconsumetype]   [varchar] (20) NOT NULL DEFAULT (''),"
                strSQL += "    [fno]    int NOT NULL DEFAULT (0),"
                strSQL += "    [fcmpno]    [varchar] (8) NOT NULL DEFAULT (''),"
                strSQL += "    [Fremark]     [varchar] (200) NOT NULL DEFAULT (''),"
                strSQL += " CONSTRAINT pk_Tb_card_consumeType PRIMARY KEY clustered (fconsumetype,fcmpno) ON [PRIMARY] )"
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("创建消费业务类型表失败!", ex)
        End Try
        MakeProgress(15, "Upgrade")
        '判断站编号表中是否存在Tb_card_class,如不存在则添加，添加IC卡会员级别表
        Try
            strSQL = "select count(*) from dbo.sysobjects where id = object_id(N'[dbo].[Tb_card_class]') and OBJECTPROPERTY(id, N'IsUserTable') = 1"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                strSQL = "CREATE TABLE [dbo].[Tb_card_class] ("
                ' Fclsno is an int key here, and an int in Tb_card_member, Tb_card_operate and
                ' tb_card_discountMx. Tb_card_discountrule, Tb_card_package,
                ' Tb_card_packagedetail, Tb_card_packagesetdetail and Tb_card_discrule declare a
                ' column of the same name as varchar(30), so matching those against this key needs
                ' a conversion between the two types.
                strSQL += "    [Fclsno]   int NOT NULL DEFAULT (0),"
                strSQL += "    [fupcore]   int NOT NULL DEFAULT (0),"
                strSQL += "    [fcmpno]    [varchar] (8) NOT NULL DEFAULT (''),"
                strSQL += "    [Fclsname]     [varchar] (20) NOT NULL DEFAULT (''),"
                ' ffwgw is a two-character text flag defaulting to '否', not the 'T'/'F' style of
                ' the varchar(1) flags elsewhere, so readers of this table test it against that
                ' text.
                strSQL += "    [ffwgw]     [varchar] (2) NOT NULL DEFAULT ('否')," '是否是服务顾问
                strSQL += " CONSTRAINT pk_Tb_card_class PRIMARY KEY clustered (Fclsno,fcmpno) ON [PRIMARY] )"
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("创建IC卡会员级别表失败!", ex)
        End Try
        MakeProgress(16, "Upgrade")
        '判断站编号表中是否存在Tb_card_discountrule,如不存在则添加，添加IC卡维修结算折扣定义表
        Try
            strSQL = "select count(*) from dbo.sysobjects where id = object_id(N'[dbo].[Tb_card_discountrule]') and OBJECTPROPERTY(id, N'IsUserTable') = 1"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                strSQL = "CREATE TABLE [dbo].[Tb_card_discountrule] ("
                strSQL += "    [Fruleno]    [varchar] (11) NOT NULL DEFAULT (''),"
                strSQL += "    [Fclsno]     [varchar] (30) NOT NULL DEFAULT (''),"
                strSQL += "    [Fxllx]     [varchar] (500) NOT NULL DEFAULT (''),"
                strSQL += "    [Fcllx]     [varchar] (200) NOT NULL DEFAULT (''),"
                strSQL += "    [fjsgs]     [varchar] (100) NOT NULL DEFAULT (''),"
                strSQL += "    [Fgsdisc]     [numeric] (18,2) NOT NULL DEFAULT (0),"
                strSQL += "    [fwxcldisc]     [numeric] (18,2) NOT NULL DEFAULT (0)," '五小材料折扣
                strSQL += "    [fxscldisc]     [numeric] (18,2) NOT NULL DEFAULT (0)," '销售材料折扣
                strSQL += "    [Fremark]     [varchar] (200) NOT NULL DEFAULT (''),"
                ' Fisvalid defaults to 'F'. Fvalidbegin and Fvalidend default to '', so until they
                ' are set a rule's window reads 1900-01-01 00:00 to 1900-01-01 00:00.
                strSQL += "    [Fisvalid]    [varchar] (1) NOT NULL DEFAULT ('F'),"
                strSQL += "    [Fvalidbegin]  smalldatetime NOT NULL DEFAULT (''),"
                strSQL += "    [Fvalidend]    smalldatetime NOT NULL DEFAULT (''),"
                strSQL += "    [Fcmpno]     [varchar] (8) NOT NULL DEFAULT (''),"
                strSQL += " CONSTRAINT pk_Tb_card_discountrule PRIMARY KEY clustered (Fruleno,fcmpno) ON [PRIMARY] )"
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("创建IC卡维修结算折扣定义表失败!", ex)
        End Try
        MakeProgress(18, "Upgrade")
        '判断站编号表中是否存在Tb_card_item,如不存在则添加，添加IC卡项目信息定义表
        Try
            strSQL = "select count(*) from dbo.sysobjects where id = object_id(N'[dbo].[Tb_card_item]') and OBJECTPROPERTY(id, N'IsUserTable') = 1"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                strSQL = "CREATE TABLE [dbo].[Tb_card_item] ("
                strSQL += "    [Fitemno]    [varchar] (20) NOT NULL DEFAULT (''),"
                strSQL += "    [Fitemname]     [varchar] (40) NOT NULL DEFAULT (''),"
                strSQL += "    [Fitempydm]     [varchar] (30) NOT NULL DEFAULT (''),"
                strSQL += "    [Fitemtype]     [varchar] (10) NOT NULL DEFAULT (''),"
                strSQL += "    [Fgwh]    [varchar] (200) NOT NULL DEFAULT (''),"
                strSQL += "    [Fpjdm]     [varchar] (500) NOT NULL DEFAULT (''),"
                strSQL += "    [Fremark]     [varchar] (200) NOT NULL DEFAULT (''),"
                strSQL += "    [Fcmpno]     [varchar] (8) NOT NULL DEFAULT (''),"
                ' Fsetbz defaults to '' rather than 'T' or 'F', so an item inserted without it
                ' matches neither value.
                strSQL += "    [Fsetbz]     [varchar] (1) NOT NULL DEFAULT('')," '是否为套餐标识
                strSQL += " CONSTRAINT pk_Tb_card_item PRIMARY KEY clustered (Fitemno,fcmpno) ON [PRIMARY] )"
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("创建IC卡项目信息定义表失败!", ex)
        End Try
        MakeProgress(19, "Upgrade")
        '判断站编号表中是否存在Tb_card_package,如不存在则添加，添加IC卡套餐定义表
        Try
            strSQL = "select count(*) from dbo.sysobjects where id = object_id(N'[dbo].[Tb_card_package]') and OBJECTPROPERTY(id, N'IsUserTable') = 1"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                strSQL = "CREATE TABLE [dbo].[Tb_card_package] ("
                strSQL += "    [Fpackno]    [varchar] (11) NOT NULL DEFAULT (''),"
                strSQL += "    [Fpackname]     [varchar] (100) NOT NULL DEFAULT (''),"
                strSQL += "    [Fuser]     [varchar] (30) NOT NULL DEFAULT (''),"
                strSQL += "    [Fdate]    smalldatetime NOT NULL DEFAULT (getdate()),"
                ' The validity defaults here differ from those of Tb_card_discountrule.
                ' Fvalidbegin and Fvalidend both default to getdate(), so a package inserted
                ' without dates gets begin and end both equal to the minute of the insert.
                strSQL += "    [Fisvalid]    [varchar] (1) NOT NULL DEFAULT ('F')," '是否启用
                strSQL += "    [Fvalidbegin]    smalldatetime NOT NULL DEFAULT (getdate()),"
                strSQL += "    [Fvalidend]    smalldatetime NOT NULL DEFAULT (getdate()),"
                strSQL += "    [Foperater]    [varchar] (500) NOT NULL DEFAULT ('')," '适用业务类型
                strSQL += "    [Fclsno]     [varchar] (30) NOT NULL DEFAULT (''),"
                strSQL += "    [Factiveno]     [varchar] (10) NOT NULL DEFAULT (''),"
                strSQL += "    [Fcllx]     [varchar] (2000) NOT NULL DEFAULT (''),"
                strSQL += "    [fopername]     [varchar] (200) NOT NULL DEFAULT (''),"
                strSQL += "    [Fremark]     [varchar] (200) NOT NULL DEFAULT (''),"
                strSQL += "    [Fcmpno]     [varchar] (8) NOT NULL DEFAULT (''),"
                strSQL += " CONSTRAINT pk_Tb_card_package PRIMARY KEY clustered (Fpackno,fcmpno) ON [PRIMARY] )"
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("创建IC卡套餐定义表失败!", ex)
        End Try
        MakeProgress(20, "Upgrade")
        '判断站编号表中是否存在Tb_card_packagedetail,如不存在则添加，添加IC卡套餐明细表
        Try
            strSQL = "select count(*) from dbo.sysobjects where id = object_id(N'[dbo].[Tb_card_packagedetail]') and OBJECTPROPERTY(id, N'IsUserTable') = 1"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                strSQL = "CREATE TABLE [dbo].[Tb_card_packagedetail] ("
                ' IDENTITY(1,1) numbers rows 1, 2, 3 in insert order. An INSERT must leave Fno out
                ' unless IDENTITY_INSERT is switched on. Numbers freed by deletes are not reused,
                ' and a failed insert can still consume a number and leave a gap.
                strSQL += "    [Fno] [int] IDENTITY (1, 1) NOT NULL,"
                strSQL += "    [Fpackno]    [varchar] (11) NOT NULL DEFAULT (''),"
                strSQL += "    [Fpackname]     [varchar] (100) NOT NULL DEFAULT (''),"
                strSQL += "    [Fitemno]     [varchar] (20) NOT NULL DEFAULT (''),"
                strSQL += "    [Fitemtype]     [varchar] (10) NOT NULL DEFAULT (''),"
                strSQL += "    [Fitemname]     [varchar] (40) NOT NULL DEFAULT (''),"
                strSQL += "    [Fprice]     [numeric] (18,2) NOT NULL DEFAULT (0),"
                ' Fqty defaults to 1 here, as in Tb_card_packagesetdetail. Tb_card_itemset,
                ' Tb_card_giftDetail, Tb_card_ItemDetail and its flow table default Fqty to 0, so
                ' a line inserted without a quantity counts as one unit only in the two package
                ' tables.
                strSQL += "    [Fqty]     [numeric] (18,2) NOT NULL DEFAULT (1),"
                strSQL += "    [Fbmoney]     [numeric] (18,2) NOT NULL DEFAULT (0),"
                strSQL += "    [Fdiscrate]     [numeric] (18,2) NOT NULL DEFAULT (0),"
                strSQL += "    [Fdiscmoney]     [numeric] (18,2) NOT NULL DEFAULT (0),"
                strSQL += "    [Famoney]     [numeric] (18,2) NOT NULL DEFAULT (0),"
                strSQL += "    [Fcalctype]     [varchar] (10) NOT NULL DEFAULT (''),"
                strSQL += "    [Fcalcmoney]     [numeric] (18,2) NOT NULL DEFAULT (0)," '结算材料费
                strSQL += "    [Fcalcrate]     [numeric] (18,2) NOT NULL DEFAULT (0),"
                strSQL += "    [Fremark]     [varchar] (200) NOT NULL DEFAULT (''),"
                strSQL += "    [Fcmpno]     [varchar] (8) NOT NULL DEFAULT (''),"
                ' Fvalidlimit 'F', Flimittype '变动日期' and Fvaliddays 0 are the defaults for these
                ' limit columns. The same three columns, with the same defaults, recur in
                ' Tb_card_packagesetdetail.
                strSQL += "    [Fvalidlimit]    [varchar] (1) NOT NULL DEFAULT ('F'),"
                strSQL += "    [Flimittype]     [varchar] (10) NOT NULL DEFAULT ('变动日期'),"
                strSQL += "    [Fvaliddays]    int NOT NULL DEFAULT (0),"
                strSQL += "    [fjesx]    int NOT NULL DEFAULT (0)," '金额上线
                strSQL += "    [fjexx]    int NOT NULL DEFAULT (0)," '金额下线
                strSQL += "    [Flimitdate]    smalldatetime NOT NULL DEFAULT (getdate()),"
                strSQL += "    [Fopername]     [varchar] (200) NOT NULL DEFAULT (''),"
                strSQL += "    [Fxllx]     [varchar] (500) NOT NULL DEFAULT (''),"
                strSQL += "    [Fclsno]    [varchar] (30) NOT NULL DEFAULT (''),"
                strSQL += "    [Fminmoney]   int NOT NULL DEFAULT (0),"
                strSQL += "    [Fmaxmoney]    int NOT NULL DEFAULT (0),"
                ' This key on fno exists only until the step right after this block, which drops
                ' whatever primary key the table has.
                strSQL += " CONSTRAINT pk_Tb_card_packagedetail PRIMARY KEY clustered (fno) ON [PRIMARY] )"
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("创建IC卡套餐明细表失败!", ex)
        End Try

        ' This step runs on every call, not only after the CREATE above. Whatever primary key
        ' Tb_card_packagedetail carries is looked up and dropped, so from here on the table has no
        ' primary key, and dropping the clustered key also leaves it without a clustered index.
        Try
            ' sysobjects lists key constraints with xtype 'PK' and parent_obj set to the owning
            ' table's id, so this query yields the key's name. Once the key has been dropped,
            ' later runs find no such row.
            str_name = CStr(GetScalar("select name from sysobjects where xtype='PK' and parent_obj = (select id from sysobjects where name ='Tb_card_packagedetail')"))
            ' A Nothing name means no key was found, and the ALTER is not sent.
            If str_name IsNot Nothing Then
                ' The constraint name is placed into the statement exactly as it was read. The
                ' trailing vbCrLf is whitespace that SQL Server ignores.
                strSQL = "ALTER TABLE [dbo].[Tb_card_packagedetail] drop constraint " & str_name & vbCrLf
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("修改IC卡套餐明细表主键失败!", ex)
        End Try
        MakeProgress(21, "Upgrade")
        '判断站编号表中是否存在Tb_card_packagesetdetail,如不存在则添加，添加IC卡套餐项目集明细表
        Try
            strSQL = "select count(*) from dbo.sysobjects where id = object_id(N'[dbo].[Tb_card_packagesetdetail]') and OBJECTPROPERTY(id, N'IsUserTable') = 1"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                strSQL = "CREATE TABLE [dbo].[Tb_card_packagesetdetail] ("
                ' Fno is numbered by identity the same way as in Tb_card_packagedetail, but this
                ' table never receives a key constraint at all.
                strSQL += "    [Fno] [int] IDENTITY (1, 1) NOT NULL,"
                strSQL += "    [Fpackno]    [varchar] (11) NOT NULL DEFAULT (''),"
                strSQL += "    [Fpackname]     [varchar] (100) NOT NULL DEFAULT (''),"
                strSQL += "    [Fitemno]     [varchar] (20) NOT NULL DEFAULT (''),"
                strSQL += "    [Fitemtype]     [varchar] (10) NOT NULL DEFAULT (''),"
                strSQL += "    [Fitemname]     [varchar] (40) NOT NULL DEFAULT (''),"
                ' Fgwh and Fpjdm are varchar(8) and varchar(20) here, far narrower than the
                ' varchar(200) and varchar(500) columns of the same names in Tb_card_item and
                ' Tb_card_ItemDetail. A value copied from those tables must fit these limits.
                strSQL += "    [Fgwh]      [varchar] (8) NOT NULL DEFAULT (''),"
                strSQL += "    [Fpjdm]      [varchar] (20) NOT NULL DEFAULT (''),"
                strSQL += "    [Fprice]     [numeric] (18,2) NOT NULL DEFAULT (0),"
                strSQL += "    [Fqty]     [numeric] (18,2) NOT NULL DEFAULT (1),"
                strSQL += "    [Fbmoney]     [numeric] (18,2) NOT NULL DEFAULT (0),"
                strSQL += "    [Fdiscrate]     [numeric] (18,2) NOT NULL DEFAULT (0),"
                strSQL += "    [Fdiscmoney]     [numeric] (18,2) NOT NULL DEFAULT (0),"
                strSQL += "    [Famoney]     [numeric] (18,2) NOT NULL DEFAULT (0),"
                strSQL += "    [Fcalctype]     [varchar] (10) NOT NULL DEFAULT (''),"
                strSQL += "    [Fcalcmoney]     [numeric] (18,2) NOT NULL DEFAULT (0)," '结算材料费
                strSQL += "    [Fcalcrate]     [numeric] (18,2) NOT NULL DEFAULT (0),"
                strSQL += "    [fjesx]    int NOT NULL DEFAULT (0)," '金额上线
                strSQL += "    [fjexx]    int NOT NULL DEFAULT (0)," '金额下线
                strSQL += "    [Fremark]     [varchar] (200) NOT NULL DEFAULT (''),"
                ' fxgbz is a char(1) flag defaulting to 'F'. The same column, with the same
                ' default, appears in Tb_card_itemset.
                strSQL += "    [fxgbz]     [char] (1) NOT NULL DEFAULT ('F')," '新标志
                strSQL += "    [Fcmpno]     [varchar] (8) NOT NULL DEFAULT (''),"
                strSQL += "    [Fvalidlimit]    [varchar] (1) NOT NULL DEFAULT ('F'),"
                strSQL += "    [Flimittype]     [varchar] (10) NOT NULL DEFAULT ('变动日期'),"
                strSQL += "    [Fvaliddays]    int NOT NULL DEFAULT (0),"
                strSQL += "    [Flimitdate]    smalldatetime NOT NULL DEFAULT (getdate()),"
                strSQL += "    [Fopername]     [varchar] (200) NOT NULL DEFAULT (''),"
                strSQL += "    [Fxllx]      [varchar] (500) NOT NULL DEFAULT (''),"
                strSQL += "    [Fclsno]     [varchar] (30) NOT NULL DEFAULT (''),"
                strSQL += "    [Fminmoney]    int NOT NULL DEFAULT (0),"
                strSQL += "    [Fmaxmoney]    int NOT NULL DEFAULT (0),"
                ' The column list closes without a CONSTRAINT clause, so the table has no primary
                ' key and no clustered index; it is a heap. Fsetno ties its rows to
                ' Tb_card_itemset only by matching values, because no foreign key is declared
                ' anywhere in this module.
                strSQL += "    [Fsetno]     [varchar] (20) NOT NULL DEFAULT (''))"
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("创建IC卡套餐项目集明细表失败!", ex)
        End Try
        MakeProgress(22, "Upgrade")
        '判断站编号表中是否存在Tb_card_itemset,如不存在则添加，添加IC卡套餐项目集定义表
        Try
            strSQL = "select count(*) from dbo.sysobjects where id = object_id(N'[dbo].[Tb_card_itemset]') and OBJECTPROPERTY(id, N'IsUserTable') = 1"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                strSQL = "CREATE TABLE [dbo].[Tb_card_itemset] ("
                ' fno is an identity column but lies outside the key. Rows are identified by
                ' (Fsetno, Fitemno, fcmpno), so an item appears at most once in a given set per
                ' fcmpno.
                strSQL += "    [fno]    int IDENTITY (1, 1) NOT NULL ,"
                strSQL += "    [Fsetno]    [varchar] (20) NOT NULL DEFAULT (''),"
                strSQL += "    [Fsetname]     [varchar] (40) NOT NULL DEFAULT (''),"
                strSQL += "    [Fitemno]     [varchar] (20) NOT NULL DEFAULT (''),"
                strSQL += "    [Fitemtype]    [varchar] (10) NOT NULL DEFAULT (''),"
                strSQL += "    [Fitemname]     [varchar] (40) NOT NULL DEFAULT (''),"
                strSQL += "    [FPrice]    [numeric] (18,2) NOT NULL DEFAULT (0.00)," '单价
                ' Fqty defaults to 0 here, unlike the 1 used in Tb_card_packagedetail and
                ' Tb_card_packagesetdetail.
                strSQL += "    [Fqty]     [numeric] (18,2) NOT NULL DEFAULT (0),"
                strSQL += "    [Fbmoney]     [numeric] (18,2) NOT NULL DEFAULT (0),"
                strSQL += "    [Fdiscrate]     [numeric] (18,2) NOT NULL DEFAULT (0),"
                strSQL += "    [Fdiscmoney]     [numeric] (18,2) NOT NULL DEFAULT (0),"
                strSQL += "    [famoney]     [numeric] (18,2) NOT NULL DEFAULT (0)," '折后金额
                strSQL += "    [Fremark]     [varchar] (200) NOT NULL DEFAULT (''),"
                strSQL += "    [fxgbz]     [char] (1) NOT NULL DEFAULT ('F')," '新标志
                strSQL += "    [Fcmpno]     [varchar] (8) NOT NULL DEFAULT (''),"
                strSQL += " CONSTRAINT pk_Tb_card_itemset PRIMARY KEY clustered (Fsetno,Fitemno,fcmpno) ON [PRIMARY] )"
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("创建IC卡套餐项目集定义表失败!", ex)
        End Try

        MakeProgress(27, "Upgrade")
        '判断站编号表中是否存在Tb_card_discrule,如不存在则添加，添加IC卡维修积分规则表
        Try
            strSQL = "select count(*) from dbo.sysobjects where id = object_id(N'[dbo].[Tb_card_discrule]') and OBJECTPROPERTY(id, N'IsUserTable') = 1"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                strSQL = "CREATE TABLE [dbo].[Tb_card_discrule] ("
                strSQL += "    [Fruleno]     [varchar] (11) NOT NULL DEFAULT (''),"
                strSQL += "    [Frulemc]     [varchar] (40) NOT NULL DEFAULT (''),"
                strSQL += "    [Fopername]    [varchar] (200) NOT NULL DEFAULT (''),"
                strSQL += "    [Fstoredtype]     [varchar] (10) NOT NULL DEFAULT (''),"
                strSQL += "    [Fclsno]     [varchar] (30) NOT NULL DEFAULT (''),"
                ' Fminmoney and Fmaxmoney are numeric(18,2) in this rule table. The columns of the
                ' same names in Tb_card_packagedetail and Tb_card_packagesetdetail are int, and
                ' converting numeric to int truncates, so 99.50 written there becomes 99.
                strSQL += "    [Fminmoney]     [numeric] (18,2) NOT NULL DEFAULT (0),"
                strSQL += "    [Fmaxmoney]     [numeric] (18,2) NOT NULL DEFAULT (0),"
                strSQL += "    [Fcanusemon]     [numeric] (18,2) NOT NULL DEFAULT (0),"
                strSQL += "    [fcalcmoney]     [numeric] (18,2) NOT NULL DEFAULT (0),"
                strSQL += "    [fCalcMoneyLow]     [numeric] (18,2) NOT NULL DEFAULT (0),"
                strSQL += "    [fCalcMoneyHigh]     [numeric] (18,2) NOT NULL DEFAULT (0),"
                ' fyxts defaults to 365 and fjfsl to 0. A rule inserted without them carries those
                ' values, not NULL.
                strSQL += "    [fyxts]     [Int] NOT NULL DEFAULT (365)," '有效天数
                strSQL += "    [Fremark]     [varchar] (200) NOT NULL DEFAULT (''),"
                strSQL += "    [Fcmpno]     [varchar] (8) NOT NULL DEFAULT (''),"
                strSQL += "    [fjfsl]    [numeric] (18,2) NOT NULL DEFAULT (0)," '积分上限
                strSQL += "    [fyhtj]    [varchar] (10) NOT NULL DEFAULT ('')," '优惠条件
                strSQL += "    [fxllx]    [varchar] (500) NOT NULL DEFAULT ('')," '适用业务类型
                strSQL += "    [Fcllx]     [varchar] (2000) NOT NULL DEFAULT ('')," '适用车辆类型
                strSQL += "    [fjsgs]     [varchar] (100) NOT NULL DEFAULT ('')," '结算公司
                strSQL += " CONSTRAINT pk_Tb_card_discrule PRIMARY KEY clustered (Fruleno,fcmpno) ON [PRIMARY] )"
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("创建IC卡维修积分规则表失败!", ex)
        End Try
        MakeProgress(28, "Upgrade")
        '判断站编号表中是否存在Tb_card_gift,如不存在则添加，添加IC卡消费单据表
        Try
            strSQL = "select count(*) from dbo.sysobjects where id = object_id(N'[dbo].[Tb_card_gift]') and OBJECTPROPERTY(id, N'IsUserTable') = 1"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                strSQL = "CREATE TABLE [dbo].[Tb_card_gift] ("
                ' FGiftNo together with fcmpno keys this header table. Tb_card_giftDetail repeats
                ' FGiftNo on each of its rows, and that shared value is the only link between the
                ' two tables.
                strSQL += "    [FGiftNo]     [varchar] (11) NOT NULL DEFAULT (''),"
                strSQL += "    [Forderno]     [varchar] (11) NOT NULL DEFAULT (''),"
                strSQL += "    [Fconstype]    [varchar] (20) NOT NULL DEFAULT (''),"
                strSQL += "    [fmcardno]     [varchar] (30) NOT NULL DEFAULT (''),"
                strSQL += "    [Fpzh]    [varchar] (14) NOT NULL DEFAULT (''),"
                strSQL += "    [Fcondate]    smalldatetime NOT NULL DEFAULT (getdate()),"
                strSQL += "    [Fgsmoney]     [numeric] (18,2) NOT NULL DEFAULT (0),"
                strSQL += "    [Fwxclmoney]     [numeric] (18,2) NOT NULL DEFAULT (0),"
                strSQL += "    [Fxsclmoney]     [numeric] (18,2) NOT NULL DEFAULT (0),"
                strSQL += "    [Fothermoney]     [numeric] (18,2) NOT NULL DEFAULT (0),"
                strSQL += "    [Famount]     [numeric] (18,2) NOT NULL DEFAULT (0),"
                strSQL += "    [Fdiscmoney]     [numeric] (18,2) NOT NULL DEFAULT (0),"
                strSQL += "    [Fopername]     [varchar] (20) NOT NULL DEFAULT (''),"
                strSQL += "    [Foperbill]     [varchar] (11) NOT NULL DEFAULT (''),"
                strSQL += "    [Fywy]    [varchar] (30) NOT NULL DEFAULT (''),"
                strSQL += "    [Fuser]     [varchar] (30) NOT NULL DEFAULT (''),"
                strSQL += "    [Fregdate]    smalldatetime NOT NULL DEFAULT (getdate()),"
                strSQL += "    [Fremark]     [varchar] (200) NOT NULL DEFAULT (''),"
                strSQL += "    [Fcmpno]     [varchar] (8) NOT NULL DEFAULT (''),"
                strSQL += " CONSTRAINT pk_Tb_card_gift PRIMARY KEY clustered (FGiftNo,fcmpno) ON [PRIMARY] )"
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("创建IC卡消费单据表失败!", ex)
        End Try
        MakeProgress(29, "Upgrade")
        '判断站编号表中是否存在Tb_card_giftDetail,如不存在则添加，添加IC卡消费明细表
        Try
            strSQL = "select count(*) from dbo.sysobjects where id = object_id(N'[dbo].[Tb_card_giftDetail]') and OBJECTPROPERTY(id, N'IsUserTable') = 1"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                strSQL = "CREATE TABLE [dbo].[Tb_card_giftDetail] ("
                strSQL += "    [Fno] [int] IDENTITY (1, 1) NOT NULL,"
                ' Detail rows have their own identity key, Fno, under constraint
                ' pk_Tb_card_giftDetail_id. One FGiftNo can therefore own any number of lines, and
                ' the schema accepts a line whose FGiftNo has no header row.
                strSQL += "    [FGiftNo]     [varchar] (11) NOT NULL DEFAULT (''),"
                strSQL += "    [Fpackno]     [varchar] (11) NOT NULL DEFAULT (''),"
                strSQL += "    [Fpackname]   [varchar] (100) NOT NULL DEFAULT (''),"
                strSQL += "    [Forderno]     [varchar] (11) NOT NULL DEFAULT (''),"
                strSQL += "    [fconsserial]    [varchar] (11) NOT NULL DEFAULT (''),"
                strSQL += "    [Fitemno]    [varchar] (20) NOT NULL DEFAULT (''),"
                strSQL += "    [Fitemtype]    [varchar] (10) NOT NULL DEFAULT (''),"
                strSQL += "    [Fitemname]    [varchar] (40) NOT NULL DEFAULT (''),"
                strSQL += "    [Fprice]     [numeric] (18,2) NOT NULL DEFAULT (0)," '单价
                strSQL += "    [Fqty]     [numeric] (18,2) NOT NULL DEFAULT (0)," '数量
                strSQL += "    [Fsetno]     [varchar] (20) NOT NULL DEFAULT (''),"
                strSQL += "    [Fcalctype]     [varchar] (10) NOT NULL DEFAULT (''),"
                strSQL += "    [Fbmoney]     [numeric] (18,2) NOT NULL DEFAULT (0),"
                strSQL += "    [Fdiscrate]     [numeric] (18,2) NOT NULL DEFAULT (0),"
                strSQL += "    [Fdiscmoney]     [numeric] (18,2) NOT NULL DEFAULT (0),"
                strSQL += "    [Famoney]     [numeric] (18,2) NOT NULL DEFAULT (0)," '折后金额
                strSQL += "    [Fcmpno]     [varchar] (8) NOT NULL DEFAULT (''),"
                strSQL += " CONSTRAINT pk_Tb_card_giftDetail_id PRIMARY KEY clustered (Fno) ON [PRIMARY] )"
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("创建IC卡消费明细表失败!", ex)
        End Try
        MakeProgress(32, "Upgrade")
        '判断表Tb_card_ItemDetail是否存在，如果不存在则创建
        Try
            strSQL = "select count(*) from dbo.sysobjects where id = object_id(N'[dbo].[Tb_card_ItemDetail]') and OBJECTPROPERTY(id, N'IsUserTable') = 1"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                strSQL = "CREATE TABLE [dbo].[Tb_card_ItemDetail] ("
                ' Tb_card_ItemDetail and Tb_card_ItemDetail_flow share most of their columns. Each
                ' row is keyed only by its own identity Fno, and Fdjh, Fmcardno, Fpackno and
                ' Fitemno are plain columns with no uniqueness, so one card can hold several rows
                ' for the same item.
                strSQL += "    [Fno] [int] IDENTITY (1, 1) NOT NULL,"
                strSQL += "    [Fdjh]     [varchar] (11) NOT NULL DEFAULT (''),"
                strSQL += "    [Fpackno]     [varchar] (11) NOT NULL DEFAULT (''),"
                strSQL += "    [Fpackname]   [varchar] (100) NOT NULL DEFAULT (''),"
                strSQL += "    [Fmcardno]     [varchar] (30) NOT NULL DEFAULT (''),"
                strSQL += "    [Fitemno]    [varchar] (20) NOT NULL DEFAULT (''),"
                strSQL += "    [flimittype]    [varchar] (10) NOT NULL DEFAULT (''),"
                strSQL += "    [fvaliddays]    int  NOT NULL DEFAULT (0),"
                ' fsetNum is an int count, while Fqty in the same row is numeric(18,2) and can
                ' hold fractions such as 1.50.
                strSQL += "    [fsetNum]    int  NOT NULL DEFAULT (0)," ''套餐数量
                strSQL += "    [fopername]    [varchar] (200) NOT NULL DEFAULT (''),"
                strSQL += "    [fxllx]    [varchar] (500) NOT NULL DEFAULT (''),"
                strSQL += "    [fminmoney]     [numeric] (18,2) NOT NULL DEFAULT (0),"
                strSQL += "    [fmaxmoney]     [numeric] (18,2) NOT NULL DEFAULT (0),"
                strSQL += "    [fcalctype]     [varchar] (10) NOT NULL DEFAULT (''),"
                strSQL += "    [fcalcmoney]     [numeric] (18,2) NOT NULL DEFAULT (0),"
                strSQL += "    [fcalcrate]     [numeric] (18,2) NOT NULL DEFAULT (0),"
                strSQL += "    [Fitemtype]    [varchar] (10) NOT NULL DEFAULT (''),"
                strSQL += "    [Fitemname]    [varchar] (40) NOT NULL DEFAULT (''),"
                strSQL += "    [Fprice]     [numeric] (18,2) NOT NULL DEFAULT (0)," '单价
                strSQL += "    [Fqty]     [numeric] (18,2) NOT NULL DEFAULT (0)," '数量
                strSQL += "    [Fbmoney]     [numeric] (18,2) NOT NULL DEFAULT (0),"
                strSQL += "    [Fdiscrate]     [numeric] (18,2) NOT NULL DEFAULT (0),"
                strSQL += "    [Fdiscmoney]     [numeric] (18,2) NOT NULL DEFAULT (0),"
                strSQL += "    [Famoney]     [numeric] (18,2) NOT NULL DEFAULT (0)," ''折后金额
                strSQL += "    [Fremark]     [varchar] (200) NOT NULL DEFAULT (''),"
                strSQL += "    [Fcmpno]     [varchar] (8) NOT NULL DEFAULT (''),"
                strSQL += "    [Fgwh]    [varchar] (200) NOT NULL DEFAULT (''),"
                strSQL += "    [Fpjdm]     [varchar] (500) NOT NULL DEFAULT (''),"
                strSQL += "    [Fsetno]    [varchar] (20) NOT NULL DEFAULT (''),"
                strSQL += "    [Fvalidlimit]     [varchar] (1) NOT NULL DEFAULT ('F'),"
                strSQL += "    [Flimitdate]    smalldatetime NOT NULL DEFAULT (getdate()),"
                strSQL += " CONSTRAINT pk_Tb_card_ItemDetail PRIMARY KEY clustered (fno) ON [PRIMARY] )"
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("创建IC卡内购买明细表失败!", ex)
        End Try

        MakeProgress(33, "Upgrade")
        '判断站编号表中是否存在tb_card_ItemDetail_flow,如不存在则添加，添加消费使用流向表
        Try
            strSQL = "select count(*) from dbo.sysobjects where id = object_id(N'[dbo].[Tb_card_ItemDetail_flow]') and OBJECTPROPERTY(id, N'IsUserTable') = 1"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                strSQL = "CREATE TABLE [dbo].[Tb_card_ItemDetail_flow] ("
                strSQL += "    [Fno] [int] IDENTITY (1, 1) NOT NULL,"
                strSQL += "    [Fdjh]     [varchar] (11) NOT NULL DEFAULT (''),"
                strSQL += "    [Fpackno]     [varchar] (11) NOT NULL DEFAULT (''),"
                strSQL += "    [Fpackname]   [varchar] (100) NOT NULL DEFAULT (''),"
                strSQL += "    [Fmcardno]     [varchar] (30) NOT NULL DEFAULT (''),"
                strSQL += "    [Fitemno]    [varchar] (20) NOT NULL DEFAULT (''),"
                strSQL += "    [flimittype]    [varchar] (10) NOT NULL DEFAULT (''),"
                ' fczy, fconsumeType and fconsumetime are the columns this flow table has beyond
                ' the Tb_card_ItemDetail layout. fconsumetime defaults to the minute of the
                ' insert.
                strSQL += "    [fczy]    [varchar] (30) NOT NULL DEFAULT (''),"
                strSQL += "    [fconsumeType]    [varchar] (20) NOT NULL DEFAULT (''),"
                strSQL += "    [fconsumetime]    smalldatetime NOT NULL DEFAULT (getdate())," ''消费时间
                strSQL += "    [fvaliddays]    int  NOT NULL DEFAULT (0),"
                strSQL += "    [fopername]    [varchar] (200) NOT NULL DEFAULT (''),"
                strSQL += "    [fxllx]    [varchar] (500) NOT NULL DEFAULT (''),"
                strSQL += "    [fminmoney]     [numeric] (18,2) NOT NULL DEFAULT (0),"
                strSQL += "    [fmaxmoney]     [numeric] (18,2) NOT NULL DEFAULT (0),"
                strSQL += "    [fcalctype]     [varchar] (10) NOT NULL DEFAULT (''),"
                strSQL += "    [fcalcmoney]     [numeric] (18,2) NOT NULL DEFAULT (0),"
                strSQL += "    [fcalcrate]     [numeric] (18,2) NOT NULL DEFAULT (0),"
                strSQL += "    [Fitemtype]    [varchar] (10) NOT NULL DEFAULT (''),"
                strSQL += "    [Fitemname]    [varchar] (40) NOT NULL DEFAULT (''),"
                strSQL += "    [Fprice]     [numeric] (18,2) NOT NULL DEFAULT (0)," '单价
                strSQL += "    [Fqty]     [numeric] (18,2) NOT NULL DEFAULT (0)," '数量
                strSQL += "    [Fbmoney]     [numeric] (18,2) NOT NULL DEFAULT (0),"
                strSQL += "    [Fdiscrate]     [numeric] (18,2) NOT NULL DEFAULT (0),"
                strSQL += "    [Fdiscmoney]     [numeric] (18,2) NOT NULL DEFAULT (0),"
                strSQL += "    [Famoney]     [numeric] (18,2) NOT NULL DEFAULT (0)," ''折后金额
                strSQL += "    [Fremark]     [varchar] (200) NOT NULL DEFAULT (''),"
                strSQL += "    [Fcmpno]     [varchar] (8) NOT NULL DEFAULT (''),"
                strSQL += "    [Fgwh]    [varchar] (200) NOT NULL DEFAULT (''),"
                strSQL += "    [Fpjdm]     [varchar] (500) NOT NULL DEFAULT (''),"
                strSQL += "    [Fvalidlimit]     [varchar] (1) NOT NULL DEFAULT ('F'),"
                strSQL += "    [Fsetno]    [varchar] (20) NOT NULL DEFAULT (''),"
                strSQL += "    [Flimitdate]    smalldatetime NOT NULL DEFAULT (getdate()),"
                strSQL += " CONSTRAINT pk_Tb_card_ItemDetail_flow PRIMARY KEY clustered (fno) ON [PRIMARY] )"
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("创建IC卡的消费使用流向表失败!", ex)
        End Try

        MakeProgress(34, "Upgrade")
        '判断CRM业务参数表中是否存在IC卡类型,如不存在则添加
        Try
            ' The parameter row lives in tb_ywcs of the database named by gPara.gstrSvwName,
            ' reached with a three-part name. WITH(NOLOCK) reads without waiting on locks, so
            ' uncommitted rows may be counted. Only fcsmc is tested, so a row with this fcsmc
            ' under any fcstype prevents the insert.
            strSQL = "select count(*) from " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs with(nolock) where fcsmc='IC卡类型'"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                ' The new row stores 'T' as its value, with fcstype 'CRM', and puts in fsm a
                ' description of what 'T' and 'F' mean.
                strSQL = "insert into " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs (fcstype,fcsmc,fcsvalue,fsm) values ('CRM','IC卡类型','T','T代表接触式或F代表非接触式')"
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("插入CRMIC卡类型参数信息失败!", ex)
        End Try
        MakeProgress(36, "Upgrade")
        '判断是否存在业务操作介绍登记表
        Try
            strSQL = "select count(*) from dbo.sysobjects where id = object_id(N'[dbo].[Tb_card_Recm_Operation]') and OBJECTPROPERTY(id, N'IsUserTable') = 1"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                strSQL = "CREATE TABLE [dbo].[Tb_card_Recm_Operation] ("
                strSQL += "    [fOperationId]    [varchar] (11) NOT NULL DEFAULT (''),"
                strSQL += "    [fOperationType]    [varchar] (20) NOT NULL DEFAULT (''),"
                strSQL += "    [fRegister]     [varchar] (30) NOT NULL DEFAULT (''),"
                ' FRegisteDate and FConcDate both default to the minute of the insert. A
                ' registration inserted without a conclusion date therefore carries an FConcDate
                ' equal to its FRegisteDate, not an empty date.
                strSQL += "    [FRegisteDate]    smalldatetime NOT NULL DEFAULT (getdate()),"
                strSQL += "    [fRecmPzh]    [varchar] (14) NOT NULL DEFAULT (''),"
                strSQL += "    [fRecmPerson]    [varchar] (30) NOT NULL DEFAULT (''),"
                strSQL += "    [fRecmCustomName]     [varchar] (40) NOT NULL DEFAULT (''),"
                strSQL += "    [fConcId]     [varchar] (11) NOT NULL DEFAULT (''),"
                strSQL += "    [Fdealmoney]     [numeric] (18,2) NOT NULL DEFAULT (0),"
                strSQL += "    [FConcDate]    smalldatetime NOT NULL DEFAULT (getdate()),"
                strSQL += "    [fConcPerson]    [varchar] (30) NOT NULL DEFAULT (''),"
                strSQL += "    [fSalesMan]    [varchar] (30) NOT NULL DEFAULT (''),"
                strSQL += "    [fConcPzh]    [varchar] (14) NOT NULL DEFAULT (''),"
                strSQL += "    [fConcVin]    [varchar] (17) NOT NULL DEFAULT (''),"
                strSQL += "    [fcmpno]  [varchar] (8) not null default(''),"
                strSQL += "    [fConcCustomName]    [varchar] (40) NOT NULL DEFAULT (''),"
                strSQL += "    [fbzsm]    [varchar] (200) NOT NULL DEFAULT (''),"
                strSQL += "    [flxdh]    [varchar] (30) NOT NULL DEFAULT (''),"
                strSQL += "    [fcontract]    [varchar] (40) NOT NULL DEFAULT (''),"

                ' The key is (fOperationId, fcmpno). fOperationId is limited to 11 characters, the
                ' same width as Foperno, FGiftNo and Fdjh.
                strSQL += " CONSTRAINT pk_Tb_card_Recm_Operation PRIMARY KEY clustered (fOperationId,fcmpno) ON [PRIMARY] )"
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("业务介绍登记表失败!", ex)
        End Try
        MakeProgress(37, "Upgrade")
        '判断站编号表中是否存在Tb_card_ItemType,如不存在则添加，添加项目类型表
        Try
            strSQL = "select count(*) from dbo.sysobjects where id = object_id(N'[dbo].[Tb_card_ItemType]') and OBJECTPROPERTY(id, N'IsUserTable') = 1"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                strSQL = "CREATE TABLE [dbo].[Tb_card_ItemType] ("
                strSQL += "    [fcmpno]   [varchar] (8) NOT NULL DEFAULT (''),"
                ' fpxh is text of at most two characters. Under the key (fItemType, fcmpno) it is
                ' the type name, not fpxh, that must be unique per fcmpno, so two types may share
                ' an fpxh. Tb_card_OperateType below uses the same layout.
                strSQL += "    [fpxh]    [varchar] (2) NOT NULL DEFAULT (''),"
                strSQL += "    [fItemType]    [varchar] (20) NOT NULL DEFAULT (''),"
                strSQL += "    [fbzsm]     [varchar] (200) NOT NULL DEFAULT (''),"
                strSQL += " CONSTRAINT pk_Tb_card_ItemType PRIMARY KEY clustered (fitemtype,fcmpno) ON [PRIMARY] )"
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("项目类型表创建失败!", ex)
        End Try
        MakeProgress(38, "Upgrade")
        '判断站编号表中是否存在Tb_card_OperateType,如不存在则添加，添加Ic操作类型表
        Try
            strSQL = "select count(*) from dbo.sysobjects where id = object_id(N'[dbo].[Tb_card_OperateType]') and OBJECTPROPERTY(id, N'IsUserTable') = 1"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                strSQL = "CREATE TABLE [dbo].[Tb_card_OperateType] ("
                strSQL += "    [fcmpno]   [varchar] (8) NOT NULL DEFAULT (''),"
                strSQL += "    [fpxh]    [varchar] (2) NOT NULL DEFAULT (''),"
                strSQL += "    [fOperateType]    [varchar] (20) NOT NULL DEFAULT (''),"
                strSQL += "    [fbzsm]     [varchar] (200) NOT NULL DEFAULT (''),"
                strSQL += " CONSTRAINT pk_Tb_card_OperateType PRIMARY KEY clustered (fOperateType,fcmpno) ON [PRIMARY] )"
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("Ic操作类型表创建失败!", ex)
        End Try

        MakeProgress(39, "Upgrade")
        '判断站编号表中是否存在tb_card_exchangeitem,如不存在则添加，添加会员兑换项目定义表
        Try
            strSQL = "select count(*) from dbo.sysobjects where id = object_id(N'[dbo].[tb_card_exchangeitem]') and OBJECTPROPERTY(id, N'IsUserTable') = 1"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                strSQL = "CREATE TABLE [dbo].[tb_card_exchangeitem] ("
                strSQL += "    [fid] [int] IDENTITY (1, 1) NOT NULL ,"
                strSQL += "    [fitem]  [varchar] (100) NOT NULL DEFAULT (''),"
                ' fcmpno is char(8) here, and in tb_card_exchange, tb_card_exchangedetail and
                ' tb_card_discountMx, but varchar(8) elsewhere. char pads 'C1' to eight characters
                ' with spaces, and SQL Server ignores trailing spaces in = comparisons, so 'C1'
                ' still matches across the two types.
                strSQL += "    [fcmpno]  [char] (8) NOT NULL DEFAULT (''),"
                strSQL += "    [ftype]  [varchar] (50) NOT NULL DEFAULT (''),"
                strSQL += "    [fvalidlimit]  [char] (1) NOT NULL DEFAULT ('F'),"
                strSQL += "    [fprice]  [numeric](18, 2) NOT NULL DEFAULT (0.00),"
                strSQL += "    [fpercent]  [numeric](18, 2) NOT NULL DEFAULT (0.00)," ''折扣
                ' flimitdate and flimitBegin default to '' and therefore read 1900-01-01 00:00
                ' until set.
                strSQL += "    [flimitdate]  [smalldatetime]  NOT NULL DEFAULT (''),"
                strSQL += "    [flimitBegin]  [smalldatetime]  NOT NULL DEFAULT (''),"
                strSQL += "    [fclsno]  [varchar] (100) NOT NULL DEFAULT (''),"
                strSQL += "    [fMaxBy]  [varchar] (100) NOT NULL DEFAULT (''),"
                strSQL += "    [fxllx]  [varchar] (500) NOT NULL DEFAULT (''),"
                strSQL += "    [fSuitablePerson]  [varchar] (500) NOT NULL DEFAULT (''),"
                ' Unlike most tables here, the key (fitem, ftype) leaves out fcmpno. A given item
                ' and type can be stored only once, even across different fcmpno values.
                strSQL += " CONSTRAINT pk_tb_card_exchangeitem PRIMARY KEY clustered (fitem,ftype) ON [PRIMARY] )"
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("创建会员兑换项目定义表失败!", ex)
        End Try

        MakeProgress(40, "Upgrade")
        '判断站编号表中是否存在tb_card_exchange,如不存在则添加，添加会员兑换单据表
        Try
            strSQL = "select count(*) from dbo.sysobjects where id = object_id(N'[dbo].[tb_card_exchange]') and OBJECTPROPERTY(id, N'IsUserTable') = 1"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                strSQL = "CREATE TABLE [dbo].[tb_card_exchange] ("
                strSQL += "    [fmcardno]  [varchar] (30) NOT NULL DEFAULT (''),"
                strSQL += "    [fcmpno]  [char] (8) NOT NULL DEFAULT (''),"
                strSQL += "    [fpzh]  [varchar] (14) NOT NULL DEFAULT (''),"
                strSQL += "    [fuser]  [varchar] (30) NOT NULL DEFAULT (''),"
                strSQL += "    [fExchangeDate]  [smalldatetime]  NOT NULL DEFAULT (getdate()),"
                strSQL += "    [fconsumeDjh]  [varchar] (11) NOT NULL DEFAULT (''),"
                strSQL += "    [fconsumeType]  [varchar] (20) NOT NULL DEFAULT (''),"
                ' The document table is keyed by fconsumeDjh alone, one row per consumption
                ' document number. tb_card_exchangedetail below repeats fconsumeDjh on its lines
                ' and has its own identity key, fid.
                strSQL += " CONSTRAINT pk_tb_card_exchange PRIMARY KEY clustered (fconsumeDjh) ON [PRIMARY] )"
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("创建会员兑换单据表失败!", ex)
        End Try

        MakeProgress(41, "Upgrade")
        '判断站编号表中是否存在tb_card_para,如不存在则添加，添加基本参数表
        Try
            strSQL = "select count(*) from dbo.sysobjects where id = object_id(N'[dbo].[tb_card_para]') and OBJECTPROPERTY(id, N'IsUserTable') = 1"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                strSQL = "CREATE TABLE [dbo].[tb_card_para] ("
                ' Parameter rows are keyed by an identity fid, and nothing makes (fcmpno,
                ' fparatype, fparaname) unique, so the same parameter can be inserted twice.
                ' forder is text, so sorting on it puts '10' before '9'.
                strSQL += "[fid] [int] IDENTITY (1, 1) NOT NULL ,"
                strSQL += "fcmpno varchar(8) not null default(''),"
                strSQL += "fparatype varchar(16) not null default(''),"
                strSQL += "fparaname varchar(200) not null default(''),"
                strSQL += "fremark varchar(500) not null default(''),"
                strSQL += "forder varchar(10) not null default(''),"
                strSQL += " CONSTRAINT pk_tb_card_para_id PRIMARY KEY clustered (fid) ON [PRIMARY])"
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("创建基本参数表失败!", ex)
        End Try

        '判断站编号表中是否存在tb_card_exchangedetail,如不存在则添加，添加会员兑换明细表
        Try
            strSQL = "select count(*) from dbo.sysobjects where id = object_id(N'[dbo].[tb_card_exchangedetail]') and OBJECTPROPERTY(id, N'IsUserTable') = 1"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                strSQL = "CREATE TABLE [dbo].[tb_card_exchangedetail] ("
                ' Each line holds its own values in columns that mirror tb_card_exchangeitem
                ' (fitem, ftype, fprice, fpercent, flimitdate and the rest), plus fValue, rather
                ' than a reference to the item row.
                strSQL += "    [fid] [int] IDENTITY (1, 1) NOT NULL ,"
                strSQL += "    [fitem]  [varchar] (100) NOT NULL DEFAULT (''),"
                strSQL += "    [fmcardno]  [varchar] (30) NOT NULL DEFAULT (''),"
                strSQL += "    [fcmpno]  [char] (8) NOT NULL DEFAULT (''),"
                strSQL += "    [fpzh]  [varchar] (14) NOT NULL DEFAULT (''),"
                strSQL += "    [ftype]  [varchar] (50) NOT NULL DEFAULT (''),"
                strSQL += "    [fprice]  [numeric](18, 2) NOT NULL DEFAULT (0.00),"
                strSQL += "    [fValue]  [numeric](18, 2) NOT NULL DEFAULT (0.00)," ''金额
                strSQL += "    [fpercent]  [numeric](18, 2) NOT NULL DEFAULT (0.00)," ''折扣
                strSQL += "    [flimitdate]  [smalldatetime]  NOT NULL DEFAULT (''),"
                strSQL += "    [fclsno]  [varchar] (100) NOT NULL DEFAULT (''),"
                strSQL += "    [fMaxBy]  [varchar] (100) NOT NULL DEFAULT (''),"
                strSQL += "    [fxllx]  [varchar] (500) NOT NULL DEFAULT (''),"
                strSQL += "    [fSuitablePerson]  [varchar] (500) NOT NULL DEFAULT (''),"
                strSQL += "    [fExchangeDate]  [smalldatetime]  NOT NULL DEFAULT (getdate()),"
                strSQL += "    [fconsumeDjh]  [varchar] (11) NOT NULL DEFAULT (''),"
                strSQL += "    [fconsumeType]  [varchar] (20) NOT NULL DEFAULT (''),"
                strSQL += " CONSTRAINT pk_tb_card_exchangedetail_id PRIMARY KEY clustered (fid) ON [PRIMARY] )"
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("创建会员兑换明细表失败!", ex)
        End Try

        '判断站编号表中是否存在tb_card_discountMx,如不存在则添加，添加会员折扣明细表
        Try
            strSQL = "select count(*) from dbo.sysobjects where id = object_id(N'[dbo].[tb_card_discountMx]') and OBJECTPROPERTY(id, N'IsUserTable') = 1"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                strSQL = "CREATE TABLE [dbo].[tb_card_discountMx] ("
                ' Fclsno is an int here, matching Tb_card_class. The key is fdiscountDjh alone,
                ' and fDjh, the other document-number column, carries no constraint.
                strSQL += "    [fmcardno]  [varchar] (30) NOT NULL DEFAULT (''),"
                strSQL += "    [Fclsno]    [int] NOT NULL DEFAULT (0)," '会员级别
                strSQL += "    [fcmpno]  [char] (8) NOT NULL DEFAULT (''),"
                strSQL += "    [fpzh]  [varchar] (14) NOT NULL DEFAULT (''),"
                strSQL += "    [fkhmc]  [varchar] (120) NOT NULL DEFAULT (''),"
                strSQL += "    [fuser]  [varchar] (30) NOT NULL DEFAULT (''),"
                strSQL += "    [fdiscountDate]  [smalldatetime]  NOT NULL DEFAULT (getdate())," ''折扣日期
                strSQL += "    [fdiscountDjh]  [varchar] (11) NOT NULL DEFAULT (''),"
                strSQL += "    [fDjh]  [varchar] (11) NOT NULL DEFAULT (''),"
                strSQL += "    [fGsMoney]  [numeric](18, 2) NOT NULL DEFAULT (0.00)," ''工时金额
                strSQL += "    [fWxclMoney]  [numeric](18, 2) NOT NULL DEFAULT (0.00)," ''五小材料金额
                strSQL += "    [fXsclMoney]  [numeric](18, 2) NOT NULL DEFAULT (0.00)," ''销售材料金额
                strSQL += "    [fDisGsMoney]  [numeric](18, 2) NOT NULL DEFAULT (0.00)," ''折扣后工时金额
                strSQL += "    [fDisWxclMoney]  [numeric](18, 2) NOT NULL DEFAULT (0.00)," ''折扣后五小材料金额
                strSQL += "    [fDisXsclMoney]  [numeric](18, 2) NOT NULL DEFAULT (0.00)," ''折扣后销售材料金额
                strSQL += "    [fdiscountType]  [varchar] (11) NOT NULL DEFAULT (''),"
                strSQL += " CONSTRAINT pk_tb_card_discountMx PRIMARY KEY clustered (fdiscountDjh) ON [PRIMARY] )"
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("创建会员折扣明细表失败!", ex)
        End Try
        MakeProgress(78, "Upgrade")
        '判断会员表是否存在fbxxb字段,如不存在则添加
        Try
            ' syscolumns has one row per column, and object_name(id) turns its table id back into
            ' a name. The count is 1 when tb_card_member already has fbxxb and 0 when it does not.
            ' The same kind of check comes before every column added below.
            strSQL = "SELECT count(*) FROM syscolumns where name='fbxxb' and object_name(id)='tb_card_member'"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                ' Adding a NOT NULL column with a default fills every existing row with that
                ' default. Here the default '' converts to 1900-01-01 00:00, so existing members
                ' get that date in fbxxb. WITH VALUES changes the outcome only for nullable
                ' columns.
                strSQL = "ALTER TABLE [dbo].[tb_card_member] add fbxxb smalldatetime not null default('') with values "
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("会员表增加车辆保险续保字段失败!", ex)
        End Try

        MakeProgress(79, "Upgrade")
        '判断会员表是否存在fnjrq字段,如不存在则添加
        Try
            strSQL = "SELECT count(*) FROM syscolumns where name='fnjrq' and object_name(id)='tb_card_member'"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                strSQL = "ALTER TABLE [dbo].[tb_card_member] add fnjrq smalldatetime not null default('') with values "
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("会员表增加车辆年检日期字段失败!", ex)
        End Try
        MakeProgress(80, "Upgrade")
        '判断会员表是否存在flxqq字段,如不存在则添加
        Try
            strSQL = "SELECT count(*) FROM syscolumns where name='flxqq' and object_name(id)='tb_card_member'"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                ' flxqq is text, so existing members get '' rather than the 1900 date of the date
                ' columns around it.
                strSQL = "ALTER TABLE [dbo].[tb_card_member] add flxqq varchar(50) not null default('') with values "
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("会员表增加联系QQ字段失败!", ex)
        End Try
        MakeProgress(81, "Upgrade")
        '判断会员表是否存在fbyrq字段,如不存在则添加
        Try
            strSQL = "SELECT count(*) FROM syscolumns where name='fbyrq' and object_name(id)='tb_card_member'"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                strSQL = "ALTER TABLE [dbo].[tb_card_member] add fbyrq smalldatetime not null default('') with values "
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("会员表增加车辆保养日期字段失败!", ex)
        End Try
        MakeProgress(82, "Upgrade")
        '判断站编号表中是否存在tb_card_member_hobby,如不存在则添加，添加会员兴趣爱好明细表
        Try
            strSQL = "select count(*) from dbo.sysobjects where id = object_id(N'[dbo].[tb_card_member_hobby]') and OBJECTPROPERTY(id, N'IsUserTable') = 1"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                strSQL = "CREATE TABLE [dbo].[tb_card_member_hobby] ("
                ' Hobby rows are keyed by an identity fid and linked to a member only by matching
                ' fmcardno and fcmpno. A member may have any number of rows, including repeats of
                ' the same fhobby.
                strSQL += "[fid] [int] IDENTITY (1, 1) NOT NULL ,"
                strSQL += "fcmpno varchar(8) not null default(''),"
                strSQL += "fmcardno varchar(30) not null default(''),"
                strSQL += "fhobby   varchar(60) not null default(''),"
                ' ftype already exists in tables created by this step, with default '兴趣爱好'. The
                ' later step that adds ftype finds it here and does nothing.
                strSQL += "ftype    varchar(30) not null default('兴趣爱好'),"
                strSQL += " CONSTRAINT pk_tb_card_member_hobby_id PRIMARY KEY clustered (fid) ON [PRIMARY])"
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("创建会员兴趣爱好明细表失败!", ex)
        End Try
        MakeProgress(83, "Upgrade")
        '判断站编号表中是否存在tb_card_member_SB,如不存在则添加，添加会员首保明细表
        Try
            strSQL = "select count(*) from dbo.sysobjects where id = object_id(N'[dbo].[tb_card_member_SB]') and OBJECTPROPERTY(id, N'IsUserTable') = 1"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                strSQL = "CREATE TABLE [dbo].[tb_card_member_SB] ("
                strSQL += "fcmpno varchar(8) not null default(''),"
                strSQL += "fpzh varchar(14) not null default(''),"
                strSQL += "ftxrq datetime not null default(getdate()),"
                strSQL += "ftxr   varchar(30) not null default(''),"
                ' The key allows one row per fpzh per fcmpno. ftxrq is datetime rather than
                ' smalldatetime, so it keeps seconds and fractions instead of rounding to the
                ' minute.
                strSQL += " CONSTRAINT pk_tb_card_member_SB_fpzh PRIMARY KEY clustered (fcmpno,fpzh) ON [PRIMARY])"
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("创建会员首保明细表失败!", ex)
        End Try
        MakeProgress(84, "Upgrade")
        '判断站编号表中是否存在tb_card_member_info,如不存在则添加，添加会员提醒明细表
        Try
            strSQL = "select count(*) from dbo.sysobjects where id = object_id(N'[dbo].[tb_card_member_info]') and OBJECTPROPERTY(id, N'IsUserTable') = 1"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                strSQL = "CREATE TABLE [dbo].[tb_card_member_info] ("
                strSQL += "fcmpno varchar(8) not null default(''),"
                strSQL += "ftype  varchar(20) not null default(''),"
                strSQL += "fpzh   varchar(14) not null default(''),"
                strSQL += "ftxrq  datetime not null default(getdate()),"
                strSQL += "ftxr   varchar(30) not null default(''),"
                ' The key adds ftype, so the same fpzh can have one row per reminder type per
                ' fcmpno. fsstno is added to this table later in AddICTable.
                strSQL += " CONSTRAINT pk_tb_card_member_info PRIMARY KEY clustered (fcmpno,ftype,fpzh) ON [PRIMARY])"
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("创建会员首保明细表失败!", ex)
        End Try

        MakeProgress(85, "Upgrade")
        '判断会员表是否存在fTotalPoint字段,如不存在则添加
        Try
            strSQL = "SELECT count(*) FROM syscolumns where name='fTotalPoint' and object_name(id)='tb_card_member'"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                ' Adding fTotalPoint and seeding it go together: both run only on the pass that
                ' adds the column. fTotalPoint starts equal to each member's current fpoint, so a
                ' member holding 120.50 points starts at 120.50, and later runs never reset it.
                strSQL = "ALTER TABLE [dbo].[tb_card_member] add fTotalPoint numeric(18,2) not null default(0.00) with values "
                subExcuteSQL(strSQL)
                ' Has no WHERE clause, so fpoint is copied into fTotalPoint on every member row
                ' present at that moment.
                strSQL = "update tb_card_member set fTotalPoint=fpoint "
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("会员表增加累计积分字段失败!", ex)
        End Try
        MakeProgress(86, "Upgrade")
        '判断tb_card_packagedetail表是否存在fIsTotalPoint字段,如不存在则添加
        Try
            strSQL = "SELECT count(*) FROM syscolumns where name='fIsTotalPoint' and object_name(id)='tb_card_packagedetail'"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                ' Existing package detail rows get 'F' for fIsTotalPoint. The same column and
                ' default are added to tb_card_packagesetdetail a few steps below.
                strSQL = "ALTER TABLE [dbo].[tb_card_packagedetail] add fIsTotalPoint varchar(1) not null default('F') with values "
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("套餐明细增加是否参与累计积分标识字段失败!", ex)
        End Try
        MakeProgress(87, "Upgrade")
        '判断tb_card_package表是否存在fxllx字段,如不存在则添加
        Try
            strSQL = "SELECT count(*) FROM syscolumns where name='fxllx' and object_name(id)='tb_card_package'"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                strSQL = "ALTER TABLE [dbo].[tb_card_package] add fxllx varchar(500) not null default('') with values "
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("套餐表增加适用修理类型字段失败!", ex)
        End Try

        '判断tb_card_packagesetdetail表是否存在fIsTotalPoint字段,如不存在则添加
        Try
            strSQL = "SELECT count(*) FROM syscolumns where name='fIsTotalPoint' and object_name(id)='tb_card_packagesetdetail'"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                strSQL = "ALTER TABLE [dbo].[tb_card_packagesetdetail] add fIsTotalPoint varchar(1) not null default('F') with values "
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("套餐明细增加是否参与累计积分标识字段失败!", ex)
        End Try
        MakeProgress(88, "Upgrade")
        '判断会员表是否存在fclxz字段,如不存在则添加
        Try
            strSQL = "SELECT count(*) FROM syscolumns where name='fclxz' and object_name(id)='tb_card_member'"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                strSQL = "ALTER TABLE [dbo].[tb_card_member] add fclxz varchar(30) not null default('') with values "
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("会员表增加车辆行至字段失败!", ex)
        End Try
        MakeProgress(89, "Upgrade")
        '判断兑换信息表是否存在finventory字段,如不存在则添加
        Try
            strSQL = "SELECT count(*) FROM syscolumns where name='finventory' and object_name(id)='tb_card_exchangeitem'"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                ' This ALTER omits WITH VALUES, but because finventory is NOT NULL every existing
                ' exchange item still gets 0.
                strSQL = "ALTER TABLE [dbo].[tb_card_exchangeitem] add finventory numeric(18, 2) not null default(0) "
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("兑换信息表增加库存数量字段失败!", ex)
        End Try

        '判断流向表是否存在fxmid字段,如不存在则添加
        MakeProgress(90, "Upgrade")
        Try
            strSQL = "SELECT count(*) FROM syscolumns where name='fxmid' and object_name(id)='tb_card_itemdetail_flow'"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                ' fxmid and fkjtc on the flow table, and fkjtc on tb_card_itemdetail, are int
                ' columns defaulting to 0, so existing rows read 0 after the upgrade.
                strSQL = "ALTER TABLE [dbo].[tb_card_itemdetail_flow] add fxmid int not null default(0) with values "
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("会员表增加车辆保险续保字段失败!", ex)
        End Try
        '判断流向表是否存在fkjtc字段,如不存在则添加
        MakeProgress(91, "Upgrade")
        Try
            strSQL = "SELECT count(*) FROM syscolumns where name='fkjtc' and object_name(id)='tb_card_itemdetail_flow'"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                strSQL = "ALTER TABLE [dbo].[tb_card_itemdetail_flow] add fkjtc int not null default(0) with values "
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("流向表增加是否是快捷套餐表示字段失败!", ex)
        End Try
        '判断项目表是否存在fkjtc字段,如不存在则添加
        MakeProgress(92, "Upgrade")
        Try
            strSQL = "SELECT count(*) FROM syscolumns where name='fkjtc' and object_name(id)='tb_card_itemdetail'"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                strSQL = "ALTER TABLE [dbo].[tb_card_itemdetail] add fkjtc int not null default(0) with values "
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("项目表增加是否是快捷套餐表示字段失败!", ex)
        End Try
        MakeProgress(93, "Upgrade")
        '判断项目表是否存在ftxzt字段,如不存在则添加
        Try
            strSQL = "SELECT count(*) FROM syscolumns where name='ftxzt' and object_name(id)='tb_card_itemdetail'"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                ' ftxzt is added as varchar(1) with default 'F', so every existing itemdetail row
                ' reads 'F' afterward.
                strSQL = "ALTER TABLE [dbo].[tb_card_itemdetail] add ftxzt varchar(1) not null default('F') with values "
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("项目表增加是否是短息提醒表示字段失败!", ex)
        End Try
        MakeProgress(94, "Upgrade")
        ' fcmpno receives the station number, read and trimmed on the next line from the tb_ywcs
        ' row whose fcsmc is '维修站编号'. That read sits outside any Try, so a failure there reaches
        ' the caller as the original exception rather than as an AlterDatabaseException. The value
        ' is used only at the end, by InsertIcDefaultValue.
        Dim fcmpno As String = ""
        '读取站编号
        fcmpno = GetScalar("select fcsvalue from " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs with(nolock) where fcsmc='维修站编号'").ToString.Trim
        MakeProgress(95, "Upgrade")
        '判断项目表是否存在ftxzt字段,如不存在则添加
        Try
            strSQL = "SELECT count(*) FROM syscolumns where name='ftxzt' and object_name(id)='tb_card_itemdetail'"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                strSQL = "ALTER TABLE [dbo].[tb_card_itemdetail] add ftxzt varchar(1) not null default('F') with values "
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("项目表增加是否是短息提醒表示字段失败!", ex)
        End Try
        MakeProgress(96, "Upgrade")
        '新增短信开关值，如果没有，插入业务参数表
        Try
            ' Only the first SMS parameter, '会员新入会', is tested. When it exists, none of the eleven
            ' inserts below runs; when it is missing, all eleven are sent together in one batch.
            strSQL = "select count(*) from " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs with(nolock) where fcstype='短信' and fcsmc='会员新入会'"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                ' The inserts are concatenated into one string separated by spaces. SQL Server
                ' accepts several INSERT statements in one batch without semicolons, so a single
                ' subExcuteSQL call sends them all.
                strSQL = "insert into " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs (fcstype,fcsmc,fcsvalue,fsm) values ('短信','会员新入会','F','是否启用：T代表启用会员新入会短信提醒') "
                strSQL += "insert into " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs (fcstype,fcsmc,fcsvalue,fsm) values ('短信','会员结算','F','是否启用：T代表启用会员结算短信提醒') "
                strSQL += "insert into " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs (fcstype,fcsmc,fcsvalue,fsm) values ('短信','综合提醒','T','是否启用：T代表启用综合提醒短信提醒') "
                ' From this row on, fcsvalue packs four fields separated by colons, as the fsm
                ' text describes. 'F:1:8:20' means not enabled, send mode 1 (manual), start 8 and
                ' end 20. The three rows before this one store a bare 'T' or 'F' instead.
                strSQL += "insert into " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs (fcstype,fcsmc,fcsvalue,fsm) values ('短信','积分到期','F:1:8:20','是否启用:T代表启用短信提醒,F不启用;发送方式:1手动,2自动,3手动+自动；开始时间;结束时间') "
                strSQL += "insert into " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs (fcstype,fcsmc,fcsvalue,fsm) values ('短信','工时券到期','F:1:8:20','是否启用:T代表启用短信提醒,F不启用;发送方式:1手动,2自动,3手动+自动;开始时间(时);结束时间') "
                strSQL += "insert into " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs (fcstype,fcsmc,fcsvalue,fsm) values ('短信','生日祝福','F:1:8:20','是否启用:T代表启用,F不启用;发送方式:1手动,2自动,3手动+自动;发送开始时间;结束时间') "
                strSQL += "insert into " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs (fcstype,fcsmc,fcsvalue,fsm) values ('短信','代办年审','F:1:8:20','是否启用:T代表启用,F不启用;发送方式:1手动,2自动,3手动+自动;发送开始时间;结束时间') "
                strSQL += "insert into " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs (fcstype,fcsmc,fcsvalue,fsm) values ('短信','会员升级','F:1:8:20','是否启用:T代表启用,F不启用;发送方式:1手动,2自动,3手动+自动;发送开始时间;结束时间') "
                strSQL += "insert into " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs (fcstype,fcsmc,fcsvalue,fsm) values ('短信','保险到期','F:1:8:20','是否启用:T代表启用,F不启用;发送方式:1手动,2自动,3手动+自动;发送开始时间;结束时间') "
                strSQL += "insert into " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs (fcstype,fcsmc,fcsvalue,fsm) values ('短信','质保到期','F:1:8:20','是否启用:T代表启用,F不启用;发送方式:1手动,2自动,3手动+自动;发送开始时间;结束时间') "
                strSQL += "insert into " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs (fcstype,fcsmc,fcsvalue,fsm) values ('短信','代金券到期','F:1:8:20','是否启用:T代表启用,F不启用;发送方式:1手动,2自动,3手动+自动;发送开始时间;结束时间') "
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("插入短信发送是否启用环节信息失败!", ex)
        End Try
        MakeProgress(97, "Upgrade")
        Try
            ' Like the CRM check earlier, this tests fcsmc only. It inserts the row under fcstype
            ' 'CLUB' with value 'T:1000' and an empty fsm.
            strSQL = "select count(*) from " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs with(nolock) where fcsmc='短信余额提醒'"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                strSQL = "insert into " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs (fcstype,fcsmc,fcsvalue,fsm) values ('CLUB','短信余额提醒','T:1000','') "
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("业务参数表插入短信余额提醒失败!", ex)
        End Try
        MakeProgress(98, "Upgrade")
        Try
            strSQL = "select count(*) from " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs with(nolock) where fcsmc='销售电话'"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                ' The sales phone parameter is created under fcstype '基本' with an empty fcsvalue
                ' and an empty fsm, so it holds no number until one is written.
                strSQL = "insert into " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs (fcstype,fcsmc,fcsvalue,fsm) values ('基本','销售电话','','') "
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("业务参数表插入销售电话失败!", ex)
        End Try
        MakeProgress(99, "Upgrade")
        '判断提醒表是否存在fsstno字段,如不存在则添加
        Try
            strSQL = "SELECT count(*) FROM syscolumns where name='fsstno' and object_name(id)='tb_card_member_info'"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                ' fsstno is added as varchar(20) with default '', so existing reminder rows get
                ' ''.
                strSQL = "ALTER TABLE [dbo].[tb_card_member_info] add fsstno varchar(20) not null default('') with values "
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("提醒表添加站编号字段失败!", ex)
        End Try
        MakeProgress(100, "Upgrade")
        '------------------------------------------------------------------------------------
        '会员表增加短信发送手机号码字段
        '------------------------------------------------------------------------------------
        MakeProgress(0, "Upgrade")
        ' The progress value was reset to 0 just before this Try, after the 100 reported above, so
        ' this second group of steps reports its own numbers from there.
        Try
            ' This check finds the table through object_id rather than object_name, but the result
            ' means the same thing: count(*) is 0 when tb_card_member has no fmobilemsg column.
            ' The ALTER below also names the table without dbo.
            strSQL = "select count(*) FROM syscolumns where name='fmobilemsg' and id=object_id(N'[tb_card_member]')"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                strSQL = "ALTER TABLE [tb_card_member] add fmobilemsg varchar(30) not null default('')"
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("会员表增加短信发送手机号码失败!", ex)
        End Try

        MakeProgress(1, "Upgrade")
        '------------------------------------------------------------------------------------
        'tb_card_ItemDetail表增加ftxzt字段
        '------------------------------------------------------------------------------------
        Try
            strSQL = "SELECT count(*) FROM syscolumns where name='ftxzt' and object_name(id)='Tb_card_itemdetail'"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                strSQL = "ALTER TABLE [dbo].[Tb_card_itemdetail] add ftxzt char(2) not null default('F') with values "
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("套餐明显表中增加到期提醒状态字段失败!", ex)
        End Try

        MakeProgress(2, "Upgrade")
        '------------------------------------------------------------------------------------
        '增加tb_card_ItemDetail表中的fqtyBack字段
        '------------------------------------------------------------------------------------
        Try
            strSQL = "SELECT count(*) FROM syscolumns where name='fqtyBack' and object_name(id)='Tb_card_ItemDetail'"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                ' fqtyBack is numeric(18,2), matching Fqty in the same table, and starts at 0.00
                ' on every existing row.
                strSQL = "ALTER TABLE [dbo].[Tb_card_ItemDetail] add fqtyBack numeric(18,2) not null default(0.00) with values "
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("会员套餐项目表增加积分清零备份字段失败!", ex)
        End Try

        MakeProgress(3, "Upgrade")
        '------------------------------------------------------------------------------------
        '增加Tb_card_discrule规则表表中的fHighTotal字段
        '------------------------------------------------------------------------------------
        Try
            strSQL = "SELECT count(*) FROM syscolumns where name='fHighTotal' and object_name(id)='tb_card_discrule'"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                ' Rules already in the table get 100000.00 for fHighTotal, so the new column
                ' starts at a large value rather than 0 for them.
                strSQL = "ALTER TABLE [dbo].[tb_card_discrule] add fHighTotal numeric(18,2) not null default(100000.00) with values "
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("积分规则表增加单次最高积分字段失败!", ex)
        End Try

        MakeProgress(4, "Upgrade")
        '------------------------------------------------------------------------------------
        '增加表Tb_card_jfdhfs积分兑换方式
        '------------------------------------------------------------------------------------
        Try
            strSQL = "select count(*) from dbo.sysobjects where id = object_id(N'[dbo].[Tb_card_jfdhfs]') and OBJECTPROPERTY(id, N'IsUserTable') = 1"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                ' Redemption methods are keyed by an identity fid. fjf_b and fjf_e form a numeric
                ' pair, and nothing in the DDL requires fjf_b to be at most fjf_e.
                strSQL = "CREATE TABLE [dbo].[Tb_card_jfdhfs] ("
                strSQL += "[fid] [int] IDENTITY (1, 1) NOT NULL,"
                strSQL += "fcmpno varchar(8) not null default(''),"
                strSQL += "fjf_b  numeric(18,2) not null default(0.00),"
                strSQL += "fjf_e  numeric(18,2) not null default(0.00),"
                strSQL += "fdhfs  varchar(30) not null default(''),"
                strSQL += "fdj    numeric(18,2) not null default(0.00),"
                ' fday defaults to 365, the same default fyxts has in Tb_card_discrule.
                strSQL += "fday   int not null default(365),"
                strSQL += "fperson varchar(500) not null default(''),"
                strSQL += "fhyjb   varchar(200) not null default(''),"
                strSQL += "fremark varchar(300) not null default(''),"
                strSQL += "CONSTRAINT pk_Tb_card_jfdhfs PRIMARY KEY clustered (fid) ON [PRIMARY])"
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("增加积分兑换方式表失败!", ex)
        End Try
        MakeProgress(5, "Upgrade")
        '------------------------------------------------------------------------------------
        '增加Tb_card_discountrule折扣表中的fageB和fageE字段
        '------------------------------------------------------------------------------------
        Try
            strSQL = "SELECT count(*) FROM syscolumns where name='fageB' and object_name(id)='Tb_card_discountrule'"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                ' fageB and fageE are added in separate steps, each with its own existence check.
                ' Existing discount rules get 0 and 120, so after the upgrade every existing rule
                ' spans 0 through 120.
                strSQL = "ALTER TABLE [dbo].[Tb_card_discountrule] add fageB int not null default(0) with values "
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("折扣表增加车辆范围（开始）字段失败!", ex)
        End Try
        MakeProgress(6, "Upgrade")
        Try
            strSQL = "SELECT count(*) FROM syscolumns where name='fageE' and object_name(id)='Tb_card_discountrule'"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                strSQL = "ALTER TABLE [dbo].[Tb_card_discountrule] add fageE int not null default(120) with values "
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("折扣表增加车辆范围（结束）字段失败!", ex)
        End Try

        '------------------------------------------------------------------------------------
        '增加车辆信息表
        '------------------------------------------------------------------------------------
        MakeProgress(7, "Upgrade")
        Try
            strSQL = "select count(*) from dbo.sysobjects where id = object_id(N'[dbo].[Tb_card_car]') and OBJECTPROPERTY(id, N'IsUserTable') = 1"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                ' Cars are keyed by (fcmpno, fmcardno, fdph), so one card may list several cars
                ' but each fdph only once per card and fcmpno. fpzh is not in the key, so two rows
                ' may share a plate value.
                strSQL = "CREATE TABLE [dbo].[Tb_card_car] ("
                strSQL += "[fid] [int] IDENTITY (1, 1) NOT NULL,"
                strSQL += "fcmpno varchar(8) not null default(''),"
                strSQL += "fmcardno varchar(30) not null default(''),"
                strSQL += "fdph   varchar(30) not null default(''),"
                strSQL += "fpzh   varchar(30) not null default(''),"
                strSQL += "ffdjh   varchar(30) not null default(''),"
                ' flzrq is datetime here, not smalldatetime as in Tb_card_member, and its ''
                ' default reads 1900-01-01 00:00:00.000. fjlrq defaults to the full insert time,
                ' seconds included.
                strSQL += "flzrq  datetime not null default(''),"
                strSQL += "fcllx   varchar(30) not null default(''),"
                strSQL += "flxr   varchar(30) not null default(''),"
                strSQL += "fmobile   varchar(30) not null default(''),"
                strSQL += "flxdh   varchar(100) not null default(''),"
                strSQL += "fbzsm   varchar(300) not null default(''),"
                strSQL += "fjlrq  datetime not null default(getdate()),"
                strSQL += "fjlr   varchar(30) not null default(''),"
                strSQL += "CONSTRAINT pk_Tb_card_car PRIMARY KEY clustered (fcmpno,fmcardno,fdph) ON [PRIMARY])"
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("增加积分兑换方式表失败!", ex)
        End Try

        MakeProgress(8, "Upgrade")
        '------------------------------------------------------------------------------------
        '增加tb_card_exchangeitem表中的fpydm字段
        '------------------------------------------------------------------------------------
        Try
            strSQL = "SELECT count(*) FROM syscolumns where name='fpydm' and object_name(id)='tb_card_exchangeitem'"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                ' fpydm is added as varchar(100) with default '', so existing exchange items have
                ' an empty fpydm until it is filled.
                strSQL = "ALTER TABLE [dbo].[tb_card_exchangeitem] add fpydm varchar(100) not null default('') with values "
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("兑换项目表中增加拼音代码字段失败!", ex)
        End Try

        MakeProgress(9, "Upgrade")
        '------------------------------------------------------------------------------------
        '增加工时券消费规则表
        '------------------------------------------------------------------------------------
        Try
            strSQL = "select count(*) from dbo.sysobjects where id = object_id(N'[dbo].[Tb_card_GsqXf]') and OBJECTPROPERTY(id, N'IsUserTable') = 1"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                ' Tb_card_DjqXf, created further down, has the identical layout: identity fid,
                ' fcmpno, fgzmc, fhyjb and a numeric fbl defaulting to 0.00.
                strSQL = "CREATE TABLE [dbo].[Tb_card_GsqXf] ("
                strSQL += "[fid] [int] IDENTITY (1, 1) NOT NULL,"
                strSQL += "fcmpno varchar(8) not null default(''),"
                strSQL += "fgzmc  varchar(100) not null default(''),"
                strSQL += "fhyjb  varchar(100) not null default(''),"
                strSQL += "fbl    numeric(18,2) not null default(0.00),"
                strSQL += "CONSTRAINT pk_Tb_card_GsqXf PRIMARY KEY clustered (fid) ON [PRIMARY])"
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("增加工时券消费规则表表失败!", ex)
        End Try
        MakeProgress(10, "Upgrade")
        '------------------------------------------------------------------------------------
        '增加积分消费规则表
        '------------------------------------------------------------------------------------
        Try
            strSQL = "select count(*) from dbo.sysobjects where id = object_id(N'[dbo].[Tb_card_JFXf]') and OBJECTPROPERTY(id, N'IsUserTable') = 1"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                strSQL = "CREATE TABLE [dbo].[Tb_card_JFXf] ("
                strSQL += "[fid] [int] IDENTITY (1, 1) NOT NULL,"
                strSQL += "fcmpno varchar(8) not null default(''),"
                strSQL += "fgzmc  varchar(100) not null default(''),"
                strSQL += "fhyjb  varchar(100) not null default(''),"
                ' fgssy is a varchar(1) flag defaulting to 'T', and fdhdj is a numeric(18,2)
                ' amount. Neither has a counterpart in Tb_card_GsqXf.
                strSQL += "fgssy  varchar(1) not null default('T'),"
                strSQL += "fdhdj  numeric(18,2) not null default(0.00),"
                strSQL += "fbl    numeric(18,2) not null default(0.00),"
                strSQL += "CONSTRAINT pk_Tb_card_JFXf PRIMARY KEY clustered (fid) ON [PRIMARY])"
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("增加积分消费规则表失败!", ex)
        End Try

        MakeProgress(11, "Upgrade")
        '------------------------------------------------------------------------------------
        '增加积分消费规则表适用车型字段
        '------------------------------------------------------------------------------------
        Try
            strSQL = "SELECT count(*) FROM syscolumns where name='fcllx' and object_name(id)='Tb_card_JFXf'"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                ' Tb_card_JFXf as created just above has neither fcllx nor fclxz. On a fresh
                ' database this step and the next therefore add both columns in the same run, and
                ' existing rules get ''.
                strSQL = "ALTER TABLE [dbo].[Tb_card_JFXf] add fcllx varchar(2000) not null default('') with values "
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("积分消费规则表增加适用车型失败!", ex)
        End Try
        MakeProgress(12, "Upgrade")
        '------------------------------------------------------------------------------------
        '增加积分消费规则表适用车辆性质字段
        '------------------------------------------------------------------------------------
        Try
            strSQL = "SELECT count(*) FROM syscolumns where name='fclxz' and object_name(id)='Tb_card_JFXf'"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                strSQL = "ALTER TABLE [dbo].[Tb_card_JFXf] add fclxz varchar(100) not null default('') with values "
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("积分消费规则表增加适用车辆性质失败!", ex)
        End Try
        MakeProgress(13, "Upgrade")
        '------------------------------------------------------------------------------------
        '兴趣爱好表Tb_card_member_hobby增加类型字段
        '------------------------------------------------------------------------------------
        Try
            strSQL = "SELECT count(*) FROM syscolumns where name='ftype' and object_name(id)='tb_card_member_hobby'"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                ' Adds ftype with the same definition the CREATE above uses, so a
                ' tb_card_member_hobby that lacks the column ends up matching one created by that
                ' step. Existing rows are tagged '兴趣爱好'.
                strSQL = "ALTER TABLE [dbo].[tb_card_member_hobby] add ftype varchar(30) not null default('兴趣爱好') with values "
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("兴趣爱好表增加类型字段失败!", ex)
        End Try
        MakeProgress(14, "Upgrade")
        '------------------------------------------------------------------------------------
        '修改会员表中婚姻状况字段长度且不为空
        '------------------------------------------------------------------------------------
        Try
            strSQL = "SELECT length FROM syscolumns WHERE name = 'Fmarried' AND id = (SELECT id FROM sysobjects WHERE name = 'tb_card_member')"
            ' syscolumns.length is the declared size in bytes, which for varchar equals the
            ' character count. A Fmarried of varchar(50) gives 50 and is widened; the varchar(200)
            ' of a freshly created table gives 200 and is left alone.
            If Convert.ToInt32(GetScalar(strSQL)) < 200 Then
                ' ALTER COLUMN restates NOT NULL. Widening a varchar leaves every stored value
                ' unchanged.
                strSQL = "alter table tb_card_member alter column Fmarried varchar(200) not null"
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("修改会员表中婚姻状况字段长度失败!", ex)
        End Try
        MakeProgress(15, "Upgrade")
        '------------------------------------------------------------------------------------
        '修改会员表中期望联系方式字段长度且不为空
        '------------------------------------------------------------------------------------
        Try
            strSQL = "SELECT length FROM syscolumns WHERE name = 'fconway' AND id = (SELECT id FROM sysobjects WHERE name = 'tb_card_member')"
            If Convert.ToInt32(GetScalar(strSQL)) < 200 Then
                ' fconway follows the same rule: below 200 it is widened to varchar(200),
                ' otherwise it is left untouched.
                strSQL = "alter table tb_card_member alter column fconway varchar(200) not null"
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("修改会员表中期望联系方式长度失败!", ex)
        End Try
        MakeProgress(16, "Upgrade")
        '------------------------------------------------------------------------------------
        '会员表增加学历字段
        '------------------------------------------------------------------------------------
        Try
            strSQL = "SELECT count(*) FROM syscolumns where name='feducation' and object_name(id)='tb_card_member'"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                ' feducation and the six member columns added after it (fmicroletter,
                ' fusefrequency, fwebpurpose, fjoinactivity, fjoinactivitytime, fpreferential)
                ' follow one pattern: varchar of 50 to 500 characters, NOT NULL, default ''.
                ' Existing members get empty strings in all of them.
                strSQL = "ALTER TABLE [dbo].[tb_card_member] add feducation varchar(50) not null default('') with values "
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("会员表增加学历字段失败!", ex)
        End Try
        MakeProgress(17, "Upgrade")
        '------------------------------------------------------------------------------------
        '会员表增加微信字段
        '------------------------------------------------------------------------------------
        Try
            strSQL = "SELECT count(*) FROM syscolumns where name='fmicroletter' and object_name(id)='tb_card_member'"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                strSQL = "ALTER TABLE [dbo].[tb_card_member] add fmicroletter varchar(100) not null default('') with values "
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("会员表增加微信字段失败!", ex)
        End Try
        MakeProgress(18, "Upgrade")
        '------------------------------------------------------------------------------------
        '会员表增加车辆使用频率字段
        '------------------------------------------------------------------------------------
        Try
            strSQL = "SELECT count(*) FROM syscolumns where name='fusefrequency' and object_name(id)='tb_card_member'"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                strSQL = "ALTER TABLE [dbo].[tb_card_member] add fusefrequency varchar(50) not null default('') with values "
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("会员表增加车辆使用频率字段失败!", ex)
        End Try
        MakeProgress(19, "Upgrade")
        '------------------------------------------------------------------------------------
        '会员表增加上网目的字段
        '------------------------------------------------------------------------------------
        Try
            strSQL = "SELECT count(*) FROM syscolumns where name='fwebpurpose' and object_name(id)='tb_card_member'"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                strSQL = "ALTER TABLE [dbo].[tb_card_member] add fwebpurpose varchar(200) not null default('') with values "
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("会员表增加上网目的字段失败!", ex)
        End Try
        MakeProgress(20, "Upgrade")
        '------------------------------------------------------------------------------------
        '会员表增加希望参与的活动
        '------------------------------------------------------------------------------------
        Try
            strSQL = "SELECT count(*) FROM syscolumns where name='fjoinactivity' and object_name(id)='tb_card_member'"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                strSQL = "ALTER TABLE [dbo].[tb_card_member] add fjoinactivity varchar(500) not null default('') with values "
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("会员表增加希望参与的活动字段失败!", ex)
        End Try
        MakeProgress(21, "Upgrade")
        '------------------------------------------------------------------------------------
        '会员表增加希望参与的活动时间
        '------------------------------------------------------------------------------------
        Try
            strSQL = "SELECT count(*) FROM syscolumns where name='fjoinactivitytime' and object_name(id)='tb_card_member'"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                strSQL = "ALTER TABLE [dbo].[tb_card_member] add fjoinactivitytime varchar(500) not null default('') with values "
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("会员表增加希望参与的活动时间字段失败!", ex)
        End Try
        MakeProgress(22, "Upgrade")
        '------------------------------------------------------------------------------------
        '会员表增加希望享受的优惠
        '------------------------------------------------------------------------------------
        Try
            strSQL = "SELECT count(*) FROM syscolumns where name='fpreferential' and object_name(id)='tb_card_member'"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                strSQL = "ALTER TABLE [dbo].[tb_card_member] add fpreferential varchar(500) not null default('') with values "
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("会员表增加希望享受的优惠字段失败!", ex)
        End Try
        MakeProgress(23, "Upgrade")
        '------------------------------------------------------------------------------------
        '增加Tb_card_DjqXf消费规则表
        '------------------------------------------------------------------------------------
        Try
            strSQL = "select count(*) from dbo.sysobjects where id = object_id(N'[dbo].[Tb_card_DjqXf]') and OBJECTPROPERTY(id, N'IsUserTable') = 1"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                strSQL = "CREATE TABLE [dbo].[Tb_card_DjqXf] ("
                strSQL += "[fid] [int] IDENTITY (1, 1) NOT NULL,"
                strSQL += "fcmpno varchar(8) not null default(''),"
                strSQL += "fgzmc  varchar(100) not null default(''),"
                strSQL += "fhyjb  varchar(100) not null default(''),"
                strSQL += "fbl    numeric(18,2) not null default(0.00),"
                strSQL += "CONSTRAINT pk_Tb_card_DjqXf PRIMARY KEY clustered (fid) ON [PRIMARY])"
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("增加工时券消费规则表表失败!", ex)
        End Try
        MakeProgress(24, "Upgrade")
        '------------------------------------------------------------------------------------
        '套餐表增加发放时项目可选字段
        '------------------------------------------------------------------------------------
        Try
            strSQL = "SELECT count(*) FROM syscolumns where name='ftckx' and object_name(id)='tb_card_package'"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                ' ftckx is a varchar(1) flag, and existing packages get 'F'.
                strSQL = "ALTER TABLE [dbo].[tb_card_package] add ftckx varchar(1) not null default('F') with values "
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("套餐增加发放时项目可选字段失败!", ex)
        End Try
        MakeProgress(25, "Upgrade")
        '------------------------------------------------------------------------------------
        '新增Tb_Card_Package_New
        '------------------------------------------------------------------------------------
        Try
            strSQL = "select count(*) from dbo.sysobjects where id = object_id(N'[dbo].[Tb_Card_Package_New]') and OBJECTPROPERTY(id, N'IsUserTable') = 1"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                strSQL = "CREATE TABLE Tb_Card_Package_New"
                strSQL += "(" & vbTab
                ' Fpackno is varchar(13) in this table and in its detail table, two characters
                ' wider than the Fpackno of Tb_card_package and the other package tables.
                strSQL += "    Fpackno varchar(13) not null default('')," & vbCrLf
                strSQL += "    Fclsno varchar(30) not null default(''), " & vbCrLf
                strSQL += "    FCreatedUserName varchar(30) not null default(''), " & vbCrLf
                strSQL += "    FCreateTime datetime not null default(getdate()), " & vbCrLf
                strSQL += "    Fremark varchar(200) not null default(''),  " & vbCrLf
                strSQL += "    Fenabled varchar(1) not null default('T'),     " & vbCrLf
                ' The vbTab and vbCrLf pieces only format the text; SQL Server reads them as
                ' whitespace, so the statement amounts to CREATE TABLE Tb_Card_Package_New ( ...
                ' CONSTRAINT ... PRIMARY KEY CLUSTERED (Fpackno) ) ON [PRIMARY]. The key is
                ' Fpackno alone, with no fcmpno.
                strSQL += vbTab & "CONSTRAINT [pk_Tb_Card_Package_New] PRIMARY KEY CLUSTERED"
                strSQL += vbTab & "("
                strSQL += vbTab & vbTab & "Fpackno"
                strSQL += vbTab & ")"
                strSQL += ")ON [PRIMARY]"
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("增加会员新入会套餐信息表失败!", ex)
        End Try
        MakeProgress(25, "Upgrade")
        '------------------------------------------------------------------------------------
        '新增Tb_Card_Packagedetail_New
        '------------------------------------------------------------------------------------
        Try
            strSQL = "select count(*) from dbo.sysobjects where id = object_id(N'[dbo].[Tb_Card_Packagedetail_New]') and OBJECTPROPERTY(id, N'IsUserTable') = 1"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                strSQL = "CREATE TABLE Tb_Card_Packagedetail_New"
                strSQL += "(" & vbTab
                ' Detail lines are keyed by an identity Fno and point to their package only
                ' through Fpackno. Fqty defaults to 0, and Flimittype defaults to '' rather than
                ' the '变动日期' used in Tb_card_packagedetail.
                strSQL += "    Fno int IDENTITY(1, 1) not null," & vbCrLf
                strSQL += "    Fpackno varchar(13) not null default('')," & vbCrLf
                strSQL += "    Fitemtype varchar(50) not null default(''), " & vbCrLf
                strSQL += "    FitemName varchar(100) not null default(''), " & vbCrLf
                strSQL += "    Fqty numeric(18,2) not null default(0), " & vbCrLf
                strSQL += "    Flimittype varchar(10) not null default(''), " & vbCrLf
                strSQL += "    Flimitdate datetime not null default(getdate()), " & vbCrLf
                strSQL += "    Fvaliddays int not null default(0), " & vbCrLf
                strSQL += "    Fremark varchar(200) not null default(''),  " & vbCrLf
                strSQL += vbTab & "CONSTRAINT [pk_Tb_Card_Packagedetail_New] PRIMARY KEY CLUSTERED"
                strSQL += vbTab & "("
                strSQL += vbTab & vbTab & "Fno"
                strSQL += vbTab & ")"
                strSQL += ")ON [PRIMARY]"
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("增加会员新入会套餐明细表失败!", ex)
        End Try

        MakeProgress(39, "Upgrade")
        '------------------------------------------------------------------------------------
        '会员表新增MCHome登录密码字段fHomePwd
        '------------------------------------------------------------------------------------
        Try
            strSQL = "SELECT count(*) from syscolumns where name='fHomePwd' and object_name(id)='tb_card_member'"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                ' fHomePwd is varchar(100) with default '', so existing members get an empty
                ' value.
                strSQL = "ALTER TABLE [dbo].[tb_card_member] add fHomePwd varchar(100) not null default('') with values "
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("增加MCHome登录密码字段失败!", ex)
        End Try

        MakeProgress(40, "Upgrade")
        '------------------------------------------------------------------------------------
        'Home_Menu菜单表
        '------------------------------------------------------------------------------------
        Try
            strSQL = "select count(*) from dbo.sysobjects where id = object_id(N'[dbo].[Home_Menu]') and OBJECTPROPERTY(id, N'IsUserTable') = 1"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                strSQL = "CREATE TABLE Home_Menu " & vbCrLf
                strSQL += "(" & vbTab & " " & vbCrLf
                strSQL += "    MenuID int IDENTITY (1, 1) not null," & vbCrLf
                strSQL += "    MenuName varchar(100) not null default('')," & vbCrLf
                ' MenuID is generated from 1 upward, so 0, the default of ParentMenuID, is never
                ' generated as a menu id. CreateTime defaults to '' and therefore reads
                ' 1900-01-01.
                strSQL += "    ParentMenuID int not null default(0)," & vbCrLf
                strSQL += "    ImgPath varchar(1000) not null default('')," & vbCrLf
                strSQL += "    FormPath varchar(1000) not null default('')," & vbCrLf
                strSQL += "    Description varchar(1000) not null default('')," & vbCrLf
                strSQL += "    OrderNumber int not null default(0)," & vbCrLf
                strSQL += "    CreateTime datetime not null default('')," & vbCrLf
                strSQL += "    CreatedUserID int not null default(0),  " & vbCrLf
                strSQL += vbTab & "CONSTRAINT [pk_Home_Menu] PRIMARY KEY CLUSTERED " & vbCrLf
                strSQL += vbTab & "( " & vbCrLf
                strSQL += vbTab & vbTab & "MenuID " & vbCrLf
                strSQL += vbTab & ") " & vbCrLf
                strSQL += ")ON [PRIMARY] " & vbCrLf
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("增加MCHome菜单表失败!", ex)
        End Try

        MakeProgress(41, "Upgrade")
        '------------------------------------------------------------------------------------
        'Home_User用户表
        '------------------------------------------------------------------------------------
        Try
            strSQL = "select count(*) from dbo.sysobjects where id = object_id(N'[dbo].[Home_User]') and OBJECTPROPERTY(id, N'IsUserTable') = 1"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                strSQL = "CREATE TABLE Home_User"
                strSQL += "(" & vbTab
                strSQL += "    UserID int IDENTITY(1, 1) not null," & vbCrLf
                strSQL += "    UserName varchar(200) not null default(''), " & vbCrLf
                strSQL += "    UserCode varchar(50) not null default(''), " & vbCrLf
                ' Password holds at most 16 characters, against 100 for fHomePwd on
                ' tb_card_member. LastLoginTime defaults to '' and reads 1900-01-01 until a value
                ' is written.
                strSQL += "    Password varchar(16) not null default(''), " & vbCrLf
                strSQL += "    CreateTime datetime not null default(''),  " & vbCrLf
                strSQL += "    CreatedUserID int not null default(0),     " & vbCrLf
                strSQL += "    LastLoginTime datetime not null default('')," & vbCrLf
                strSQL += "    LastLoginIP varchar(50) not null default('')," & vbCrLf
                strSQL += vbTab & "CONSTRAINT [pk_Home_User] PRIMARY KEY CLUSTERED"
                strSQL += vbTab & "("
                strSQL += vbTab & vbTab & "UserID"
                strSQL += vbTab & ")"
                strSQL += ")ON [PRIMARY]"
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("增加MCHome用户表失败!", ex)
        End Try

        MakeProgress(42, "Upgrade")
        '------------------------------------------------------------------------------------
        'Home_User_Menu用户菜单权限表
        '------------------------------------------------------------------------------------
        Try
            strSQL = "select count(*) from dbo.sysobjects where id = object_id(N'[dbo].[Home_User_Menu]') and OBJECTPROPERTY(id, N'IsUserTable') = 1"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                strSQL = "CREATE TABLE Home_User_Menu"
                strSQL += "(" & vbTab & "   "
                ' Each grant is a (UserID, MenuID) pair under an identity key. No unique
                ' constraint covers the pair, so the same menu can be granted to a user twice.
                strSQL += vbTab & "UserMenuID int IDENTITY(1, 1) not null," & vbCrLf
                strSQL += "    UserID int not null default(0)," & vbCrLf
                strSQL += "    MenuID int not null default(0)," & vbCrLf
                strSQL += "    CreateTime datetime not null default('')," & vbCrLf
                strSQL += vbTab & "CONSTRAINT [pk_Home_User_Menu] PRIMARY KEY CLUSTERED"
                strSQL += vbTab & "("
                strSQL += vbTab & vbTab & "UserMenuID"
                strSQL += vbTab & ")"
                strSQL += ")ON [PRIMARY]"

                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("增加MCHome用户菜单权限表失败!", ex)
        End Try

        MakeProgress(43, "Upgrade")
        '------------------------------------------------------------------------------------
        'Home_Activity活动表
        '------------------------------------------------------------------------------------
        Try
            strSQL = "select count(*) from dbo.sysobjects where id = object_id(N'[dbo].[Home_Activity]') and OBJECTPROPERTY(id, N'IsUserTable') = 1"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                strSQL = "CREATE TABLE Home_Activity"
                strSQL += "(" & vbTab & "   "
                strSQL += "    ActivityId int IDENTITY(1, 1) not null," & vbCrLf
                ' OrderNumber is the only non-identity column in this table without a default, so
                ' every INSERT into Home_Activity must supply it or fail the NOT NULL rule.
                strSQL += "    OrderNumber int not null," & vbCrLf
                strSQL += "    ActivityName nvarchar(50) not null default('')," & vbCrLf
                strSQL += "    Url varchar(500) not null default('')," & vbCrLf
                strSQL += "    PicUrl varchar(500) not null default('')," & vbCrLf
                ' Content uses the text type with a '' default. text cannot be compared with =, so
                ' a query has to convert it to varchar before such a comparison; the same holds
                ' for Content in Home_Gift.
                strSQL += "    Content text not null default('')," & vbCrLf
                strSQL += "    CreateId int not null default(0)," & vbCrLf
                strSQL += "    CreateDate datetime not null default('')," & vbCrLf
                strSQL += "    UpdateId int not null default(0)," & vbCrLf
                strSQL += "    UpdateDate datetime not null default('')," & vbCrLf
                strSQL += vbTab & "CONSTRAINT [pk_Home_Activity] PRIMARY KEY CLUSTERED"
                strSQL += vbTab & "("
                strSQL += vbTab & vbTab & "ActivityId"
                strSQL += vbTab & ")"
                strSQL += ")ON [PRIMARY]"
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("增加MCHome活动表失败!", ex)
        End Try

        MakeProgress(44, "Upgrade")
        '------------------------------------------------------------------------------------
        'Home_Gift礼品表
        '------------------------------------------------------------------------------------
        Try
            strSQL = "select count(*) from dbo.sysobjects where id = object_id(N'[dbo].[Home_Gift]') and OBJECTPROPERTY(id, N'IsUserTable') = 1"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                strSQL = "CREATE TABLE Home_Gift" & vbCrLf
                strSQL += "(" & vbCrLf
                strSQL += "    GiftId int IDENTITY(1, 1) not null," & vbCrLf
                strSQL += "    GiftName nvarchar(50) not null default('')," & vbCrLf
                strSQL += "    Price numeric(18,2) not null default(0)," & vbCrLf
                strSQL += "    PicUrl_Home varchar(500) not null default('')," & vbCrLf
                strSQL += "    PicUrl_Detail varchar(500) not null default('')," & vbCrLf
                strSQL += "    PicUrl_Center varchar(500) not null default('')," & vbCrLf
                strSQL += "    Stock numeric(18,2) not null default(0)," & vbCrLf
                ' Stock and BlockedStock are both numeric(18,2) defaulting to 0, so a new gift
                ' starts with nothing in stock and nothing blocked.
                strSQL += "    BlockedStock numeric(18,2) not null default(0)," & vbCrLf
                strSQL += "    Content text not null default('')," & vbCrLf
                strSQL += "    Status int not null default(0)," & vbCrLf
                strSQL += "    CreateId int not null default(0)," & vbCrLf
                strSQL += "    CreateDate datetime not null default('')," & vbCrLf
                strSQL += "    UpdateId int not null default(0)," & vbCrLf
                strSQL += "    UpdateDate datetime not null default('')," & vbCrLf
                strSQL += vbTab & "CONSTRAINT [pk_Home_Gift] PRIMARY KEY CLUSTERED" & vbCrLf
                strSQL += vbTab & "(" & vbCrLf
                strSQL += vbTab & vbTab & "GiftId" & vbCrLf
                strSQL += vbTab & ")" & vbCrLf
                strSQL += ")ON [PRIMARY]" & vbCrLf
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("增加MCHome礼品表失败!", ex)
        End Try

        MakeProgress(45, "Upgrade")
        '------------------------------------------------------------------------------------
        'Home_Order礼品兑换信息表
        '------------------------------------------------------------------------------------
        Try
            strSQL = "select count(*) from dbo.sysobjects where id = object_id(N'[dbo].[Home_Order]') and OBJECTPROPERTY(id, N'IsUserTable') = 1"
            If Convert.ToInt32(GetScalar(strSQL)) = 0 Then
                strSQL = "CREATE TABLE Home_Order"
                strSQL += "(" & vbTab & "   "
                strSQL += vbTab & "   OrderId int IDENTITY(1, 1) not null," & vbCrLf
                strSQL += "    CardNo varchar(50) not null default('')," & vbCrLf
                strSQL += "    GiftId int not null default(0)," & vbCrLf
                strSQL += "    Price numeric(18,2) not null default(0)," & vbCrLf
                strSQL += "    Num numeric(18,2) not null default(0)," & vbCrLf
                strSQL += "    Status int not null default(0)," & vbCrLf
                strSQL += "    CreateId int not null default(0)," & vbCrLf
                strSQL += "    CreateDate datetime not null default('')," & vbCrLf
                strSQL += "    AuditID varchar(50) not null default('')," & vbCrLf
                strSQL += "    AuditDate datetime not null default('')," & vbCrLf
                ' CancelDate defaults to the number 0, which SQL Server converts to the datetime
                ' 1900-01-01 00:00. That is the same value the '' defaults of AuditDate and
                ' CreateDate produce.
                strSQL += "    CancelDate datetime not null default(0)," & vbCrLf
                strSQL += "    CancelDescription nvarchar(1000) not null default('')," & vbCrLf
                strSQL += "    FailDescription nvarchar(1000) not null default('')," & vbCrLf
                strSQL += "    Remark nvarchar(1000) not null default('')," & vbCrLf
                strSQL += ""
                strSQL += vbTab & "CONSTRAINT [pk_Home_Order] PRIMARY KEY CLUSTERED"
                strSQL += vbTab & "("
                strSQL += vbTab & vbTab & "OrderId"
                strSQL += vbTab & ")"
                strSQL += ")ON [PRIMARY]"
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("增加MCHome礼品兑换订单表失败!", ex)
        End Try

        MakeProgress(24, "Upgrade")
        '-----------------------------------------------------------------------
        '修改业务参数表字段值长度
        '-----------------------------------------------------------------------
        Try
            ' Reads the type name of tb_ywcs.fcsvalue in the other database by joining that
            ' database's SysObjects, SysColumns and SysTypes. For a varchar column the result is
            ' 'varchar'.
            strSQL = "select c.Name " & vbCrLf
            strSQL = strSQL + "From " & gPara.gstrSvwName & ".dbo.SysObjects a    " & vbCrLf
            strSQL = strSQL + "Left Outer Join " & gPara.gstrSvwName & ".dbo.SysColumns b On a.[Id]=b.[Id]  " & vbCrLf
            strSQL = strSQL + "Left Outer Join " & gPara.gstrSvwName & ".dbo.SysTypes c On b.xUserType=c.xUserType  " & vbCrLf
            strSQL += "Where a.Name='tb_ywcs' AND b.name='fcsvalue' " & vbCrLf

            ' Only 'char' and 'varchar' are handled. Any other type name, such as nvarchar,
            ' matches neither Case, and the column is left as it is. GetScalar's object result is
            ' compared with the string directly.
            Select Case GetScalar(strSQL)
                Case "char"
                    ' This second query returns syscolumns.length, the declared byte size. For
                    ' char and varchar it equals the declared length, so char(100) yields 100.
                    strSQL = "select b.Length " & vbCrLf
                    strSQL = strSQL + "From " & gPara.gstrSvwName & ".dbo.SysObjects a    " & vbCrLf
                    strSQL = strSQL + "Left Outer Join " & gPara.gstrSvwName & ".dbo.SysColumns b On a.[Id]=b.[Id]  " & vbCrLf
                    strSQL = strSQL + "Left Outer Join " & gPara.gstrSvwName & ".dbo.SysTypes c On b.xUserType=c.xUserType  " & vbCrLf
                    strSQL += "Where a.Name='tb_ywcs' and b.name='fcsvalue' " & vbCrLf
                    ' Widening keeps the declared type, at 500: char stays char. A char(100)
                    ' column becomes char(500), and char pads every stored value with trailing
                    ' spaces to the full width, so reads of fcsvalue need trimming, as the
                    ' station-number read above does.
                    If Convert.ToInt32(GetScalar(strSQL)) < 500 Then
                        strSQL = "alter table " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs alter column fcsvalue char(500) not null "
                        subExcuteSQL(strSQL)
                    End If
                Case "varchar"
                    strSQL = "select b.Length " & vbCrLf
                    strSQL = strSQL + "From " & gPara.gstrSvwName & ".dbo.SysObjects a    " & vbCrLf
                    strSQL = strSQL + "Left Outer Join " & gPara.gstrSvwName & ".dbo.SysColumns b On a.[Id]=b.[Id]  " & vbCrLf
                    strSQL = strSQL + "Left Outer Join " & gPara.gstrSvwName & ".dbo.SysTypes c On b.xUserType=c.xUserType  " & vbCrLf
                    strSQL += "Where a.Name='tb_ywcs' and b.name='fcsvalue' " & vbCrLf
                    ' The same threshold applies to varchar. A varchar(200) fcsvalue gives 200 and
                    ' is widened to varchar(500); a column already at 500 or more is left alone.
                    If Convert.ToInt32(GetScalar(strSQL)) < 500 Then
                        strSQL = "alter table " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs alter column fcsvalue varchar(500) not null "
                        subExcuteSQL(strSQL)
                    End If
            End Select
        Catch ex As Exception
            Throw New AlterDatabaseException("修改业务参数表字段长度失败!", ex)
        End Try

        MakeProgress(25, "Upgrade")
        '-----------------------------------------------------------------------
        '假如CLUB序列号为旧序列号，置为空
        '-----------------------------------------------------------------------
        Try
            ' LEN ignores trailing spaces, so even when fcsvalue is a padded char column, the
            ' length counts only the characters actually stored.
            strSQL = "select len(fcsvalue) from " & gPara.gstrSvwName.ToString & ".dbo.tb_ywcs with(nolock) where fcsmc='CLUB序列号' "
            ' Only a value whose length is exactly 16 is cleared; any other length leaves CLUB序列号
            ' unchanged. The update is not limited by fcstype, so it blanks every row with that
            ' fcsmc.
            If Convert.ToInt32(GetScalar(strSQL)) = 16 Then
                strSQL = "update " & gPara.gstrSvwName.ToString & ".dbo.tb_ywcs set fcsvalue='' where fcsmc='CLUB序列号'  "
                subExcuteSQL(strSQL)
            End If
        Catch ex As Exception
            Throw New AlterDatabaseException("旧序列号置为空失败!", ex)
        End Try
        '插入IC卡默认数值
        InsertIcDefaultValue(fcmpno)
        ' This line runs only after every step above has succeeded and InsertIcDefaultValue has
        ' received the station number read earlier. An exception from that call skips this final
        ' report of 100.
        MakeProgress(100, "Upgrade")
    End Sub
End Module
