''' <summary>
''' Registers this module's permission codes in sys_right and provides helpers to rename, recode or
''' delete them. funAddSecure walks a fixed catalogue in order and calls funAdd for each code.
''' funAdd skips a code that already exists; otherwise it writes one row for a template user and one
''' row per sys_user operator, each with fright 'N'. Every helper shows a message box and returns -1
''' when its statement reports a result below 1, and funAddSecure stops at the first negative
''' result. The bulk helpers treat the first three characters of a code as its group.
''' </summary>
Module modSecure
    ''' <summary>
    ''' Returns 0 when the code already exists, 1 after both inserts succeed, and -1 on any failure.
    ''' When the optional arguments are omitted, sType is "M", sDetail is "F", formName is empty and
    ''' fdisplay is "T".
    ''' </summary>
    Private Function funAdd(ByVal sCode As String, ByVal sName As String, Optional ByVal sType As String = "M", Optional ByVal sDetail As String = "F", Optional ByVal formName As String = "", Optional ByVal fdisplay As String = "T") As Integer
        Dim sSQL As String
        Dim ds As DataSet
        Dim sUser As String

        ' The existence check only counts rows whose fuserid is at least six characters long, so
        ' rows for shorter ids do not stop a new insert.
        sSQL = "select top 1 fuserid,frightcode,frightname,formName,fdisplay from sys_right with(nolock) where len(fuserid)>=6 and frightcode = '" & Replace(sCode, "'", "''") & "' "
        ds = funGetDataSet(sSQL)

        ' A Nothing dataset means the query itself failed, which aborts the add before anything is
        ' written.
        If ds Is Nothing Then
            MsgBox("操作员权限基础信息有误!", MsgBoxStyle.Critical, "系统提示")
            Return -1
        End If

        ' Callers only stop on a negative result, so 0 lets a repeated run pass over codes that
        ' are already installed.
        If ds.Tables(0).Rows.Count > 0 Then Return 0

        ' Chooses the user id for the first insert. If exactly one distinct id of six or more
        ' characters exists, that id is used. With zero or several such ids, for example "A12345"
        ' and "B12345", the code falls back to "123456".
        sSQL = "select distinct fuserid from sys_right where len(fuserid)>=6"
        ds = funGetDataSet(sSQL)

        If ds.Tables(0).Rows.Count = 1 Then
            sUser = ds.Tables(0).Rows(0).Item("fuserid").ToString.Trim
        Else
            sUser = "123456"
        End If

        ' Every text value has its single quotes doubled before it is embedded, so a name like
        ' O'Neil is written as O''Neil inside the literal.
        sSQL = "insert into sys_right(fuserid,frightcode,frightname,fright,ftype,fdetail,formName,fdisplay) values("
        sSQL = sSQL & "'" & Replace(sUser, "'", "''") & "',"
        sSQL = sSQL & "'" & Replace(sCode, "'", "''") & "',"
        sSQL = sSQL & "'" & Replace(sName, "'", "''") & "',"
        ' New rights are always stored with fright 'N'.
        sSQL = sSQL & "'N',"
        sSQL = sSQL & "'" & Replace(sType, "'", "''") & "',"
        sSQL = sSQL & "'" & Replace(sDetail, "'", "''") & "',"
        sSQL = sSQL & "'" & Replace(formName, "'", "''") & "',"
        sSQL = sSQL & "'" & Replace(fdisplay, "'", "''") & "')"

        If funExcuteSQL(sSQL) < 1 Then
            MsgBox("插入超级用户权限信息失败!", MsgBoxStyle.Critical, "系统提示")
            Return -1
        End If

        ' The second insert copies the same right to every distinct fuserid in sys_user. If this
        ' step returns below 1, the first row is already written. On the next run the check at the
        ' top then finds that row, since "123456" also has six characters, and returns 0 without
        ' adding operator rows.
        sSQL = "insert into sys_right(fuserid,frightcode,frightname,fright,ftype,fdetail,formName,fdisplay) "
        sSQL = sSQL & "select distinct fuserid, "
        sSQL = sSQL & "'" & Replace(sCode, "'", "''") & "',"
        sSQL = sSQL & "'" & Replace(sName, "'", "''") & "',"
        sSQL = sSQL & "'N',"
        sSQL = sSQL & "'" & Replace(sType, "'", "''") & "',"
        sSQL = sSQL & "'" & Replace(sDetail, "'", "''") & "',"
        sSQL = sSQL & "'" & Replace(formName, "'", "''") & "',"
        sSQL = sSQL & "'" & Replace(fdisplay, "'", "''") & "' from sys_user with(nolock) "

        If funExcuteSQL(sSQL) < 1 Then
            MsgBox("插入操作员权限信息失败!", MsgBoxStyle.Critical, "系统提示")
            Return -1
        End If

        Return 1

    End Function
    ''' <summary>
    ''' Returns 1 only if every call in the list returns zero or more, and returns -1 at the first
    ''' failure, leaving the later codes unprocessed. Three-character codes such as C05 are group
    ''' headers with no form name. Their children append digits and name the form to open.
    ''' Button-level codes such as C052010 pass sDetail "T" and no form.
    ''' </summary>
    Public Function funAddSecure() As Integer

        If funAdd("C05", "会员档案管理") < 0 Then Return -1
        ' Skipped arguments keep their defaults "M" and "F", so this call stores the same values
        ' as the explicit "M", "F" calls.
        If funAdd("C0510", "客户车辆信息导入", , , "MC.frmCardImports") < 0 Then Return -1
        If funAdd("C0520", "车辆信息管理", , , "MC.frmCarManage") < 0 Then Return -1
        If funAdd("C052010", "新建", "M", "T") < 0 Then Return -1
        If funAdd("C052015", "修改", "M", "T") < 0 Then Return -1
        If funAdd("C052020", "删除", "M", "T") < 0 Then Return -1
        If funAdd("C052025", "导出", "M", "T") < 0 Then Return -1

        If funAdd("C10", "会员卡管理") < 0 Then Return -1
        If funAdd("C1010", "发卡", "M", "F", "MC.FrmIcOperateFK") < 0 Then Return -1
        ' Deletion needs both the code and the name to match, and a result below 1 from the delete
        ' stops the whole catalogue run.
        If RemoveSecure("C1015", "发卡4428") < 0 Then Return -1
        If funAdd("C1020", "挂失", "M", "F", "MC.FrmIcOperateGS") < 0 Then Return -1
        If funAdd("C1030", "解挂", "M", "F", "MC.FrmIcOperateJG") < 0 Then Return -1
        If funAdd("C1040", "作废", "M", "F", "MC.FrmIcOperateZF") < 0 Then Return -1
        If funAdd("C1050", "续卡", , , "MC.FrmIcOperateXK") < 0 Then Return -1
        If funAdd("C1060", "换卡", "M", "F", "MC.FrmIcOperateHK") < 0 Then Return -1

        If funAdd("C1070", "退卡", "M", "F", "MC.FrmIcOperateTK") < 0 Then Return -1


        If funAdd("C20", "会员业务管理") < 0 Then Return -1
        If funAdd("C2005", "牌照变更", , , "MC.frmPzhChange") < 0 Then Return -1
        If funAdd("C2010", "级别变更", "M", "F", "MC.FrmIcClassChangeNew") < 0 Then Return -1
        If funAdd("C2015", "客户介绍", "M", "F", "MC.frmIcRecm_Opertion") < 0 Then Return -1
        If funAdd("C2020", "套餐发放", "M", "F", "MC.FrmIcDepositRegister") < 0 Then Return -1
        If funAdd("C2021", "快捷套餐", "M", "F", "MC.FrmIcDepositRegister_Handle") < 0 Then Return -1
        If funAdd("C2022", "套餐退回", "M", "F", "MC.FrmIcMemberTcth") < 0 Then Return -1
        If funAdd("C2025", "储值登记", "M", "F", "MC.frmIChycz") < 0 Then Return -1
        If funAdd("C2030", "套餐领取", "M", "F", "MC.FrmIcMemberTclq") < 0 Then Return -1
        If funAdd("C2040", "套餐兑换", "M", "F", "MC.FrmIcMemberXmdh") < 0 Then Return -1
        If funAdd("C2050", "奖励扣分", "M", "F", "MC.FrmIcMemberJlkf") < 0 Then Return -1


        If funAdd("C30", "财务结算管理") < 0 Then Return -1
        If funAdd("C3020", "财务结算", "M", "F", "MC.FrmIcYwjs") < 0 Then Return -1
        If funAdd("C3040", "撤销结算", "M", "F", "MC.FrmIcFYwjs") < 0 Then Return -1
        If funAdd("C3050", "财务结算(无卡)", "M", "F", "MC.FrmIcYwjs_WK") < 0 Then Return -1
        If funAdd("C3060", "撤销结算(无卡)", "M", "F", "MC.FrmIcFYwjs_WK") < 0 Then Return -1

        If funAdd("C3070", "结算单打印", "M", "F", "MC.frmIcJsdbdy") < 0 Then Return -1

        If funAdd("C40", "会员业务查询") < 0 Then Return -1

        If funAdd("C4010", "会员信息查询", "M", "F", "MC.FrmIcMerberCheck") < 0 Then Return -1
        If funAdd("C401010", "修改", "M", "T") < 0 Then Return -1
        If funAdd("C401015", "导出", "M", "T") < 0 Then Return -1
        If funAdd("C4012", "会员优惠查看", "M", "F", "MC.frmIcMemberQuery") < 0 Then Return -1
        If funAdd("C4015", "升级会员提醒", "M", "F", "MC.FrmIcMerberUpCheck") < 0 Then Return -1
        If funAdd("C4020", "套餐到期预警", "M", "F", "MC.frmIcItemValidateQuary") < 0 Then Return -1
        If funAdd("C402010", "有效期设置", "M", "T") < 0 Then Return -1
        If funAdd("C4030", "卡内套餐查询", "M", "F", "MC.FrmIcItemCheck") < 0 Then Return -1
        If funAdd("C4040", "优惠情况查询", "M", "F", "MC.FrmIcMemberDiscQuery") < 0 Then Return -1

        If funAdd("C4050", "储值兑换单据", "M", "F", "MC.FrmIcMemberczdjCheck") < 0 Then Return -1
        If funAdd("C4060", "储值兑换明细", "M", "F", "MC.FrmIcMemberCzdhmxCheck") < 0 Then Return -1

        If funAdd("C4070", "储值兑换日报", "M", "F", "MC.FrmIcCwDayReport") < 0 Then Return -1
        If funAdd("C4080", "客户介绍情况", "M", "F", "MC.FrmIcRecm_OperationCheck") < 0 Then Return -1

        If funAdd("C4085", "业务操作日志", "M", "F", "MC.FrmIcOperHistory") < 0 Then Return -1

        If funAdd("C50", "会员业务分析") < 0 Then Return -1
        If funAdd("C5010", "新增会员分析", "M", "F", "MC.frmIcMemberNewFX") < 0 Then Return -1
        If funAdd("C5020", "销售员分析", "M", "F", "MC.frmIcMemberSalerFX") < 0 Then Return -1
        If funAdd("C5030", "服务顾问分析", "M", "F", "MC.frmIcMemberFwgwFX") < 0 Then Return -1
        If funAdd("C5040", "业务介绍分析", "M", "F", "MC.frmIcMemberYwjsFX") < 0 Then Return -1
        If funAdd("C5050", "会员贡献分析", "M", "F", "MC.frmIcMemberHygxFX") < 0 Then Return -1

        If funAdd("C55", "增值报表统计") < 0 Then Return -1
        If funAdd("C5510", "工时券", "M", "F", "MC.frmReport_GS") < 0 Then Return -1
        If funAdd("C5520", "代金券", "M", "F", "MC.frmReport_DJQ") < 0 Then Return -1
        If funAdd("C5530", "积分", "M", "F", "MC.frmReport_JF") < 0 Then Return -1
        If funAdd("C5540", "现金", "M", "F", "MC.frmReport_XJ") < 0 Then Return -1
        If funAdd("C5550", "礼品", "M", "F", "MC.frmReport_LP") < 0 Then Return -1

        If funAdd("C60", "会员制度管理") < 0 Then Return -1
        If funAdd("C6005", "基本参数设置", "M", "F", "MC.frmParaSet") < 0 Then Return -1
        If funAdd("C6010", "读卡器初始化", "M", "F", "MC.FrmIcInit_New") < 0 Then Return -1
        If funAdd("C6015", "密码器初始化", "M", "F", "MC.FrmIcKeyInit") < 0 Then Return -1
        If funAdd("C6018", "会员卡初始化", "M", "F", "MC.frmIcCsh") < 0 Then Return -1
        If funAdd("C6020", "会员卡号授权", "M", "F", "MC.FrmIcInitRegisterNew") < 0 Then Return -1
        If funAdd("C6030", "发卡环节定义", "M", "F", "MC.FrmIcInitFkhj") < 0 Then Return -1
        If funAdd("C6040", "会员级别定义", "M", "F", "MC.FrmIcInitHyjb") < 0 Then Return -1
        If funAdd("C6050", "积分规则定义", "M", "F", "MC.frmIcDiscrule") < 0 Then Return -1
        If funAdd("C6060", "优惠规则定义", "M", "F", "MC.frmIcDiscount") < 0 Then Return -1
        If funAdd("C6070", "套餐发放环节", "M", "F", "MC.FrmIcInitTcyw") < 0 Then Return -1
        If funAdd("C6075", "礼品信息定义", "M", "F", "MC.frmIcItem") < 0 Then Return -1
        If funAdd("C6080", "套餐信息定义", "M", "F", "MC.frmIcPackage") < 0 Then Return -1
        If funAdd("C6085", "入会套餐定义", "M", "F", "MC.frmIcPackage_New") < 0 Then Return -1
        If funAdd("C6090", "兑换信息定义", "M", "F", "MC.FrmIcExchangeItem") < 0 Then Return -1
        If funAdd("C6095", "积分兑换定义", "M", "F", "MC.frmIcjfkfsz") < 0 Then Return -1

        If funAdd("C6097", "积分消费规则", "M", "F", "MC.frmParaJfxfgz") < 0 Then Return -1
        If funAdd("C6098", "工时券消费规则", "M", "F", "MC.frmParaGsqxfgz") < 0 Then Return -1
        If funAdd("C6099", "代金券消费规则", "M", "F", "MC.frmParaDjqxfgz") < 0 Then Return -1

        If funAdd("C70", "会员短信管理") < 0 Then Return -1
        If funAdd("C7020", "短信帐号维护", "M", "F", "MC.frmParaDxzh") < 0 Then Return -1
        If funAdd("C7030", "短信发送环节", "M", "F", "MC.frmDxfshj") < 0 Then Return -1
        If funAdd("C7040", "短信模板定义", "M", "F", "MC.frmParaDxmb") < 0 Then Return -1
        If funAdd("C7050", "综合短信发送", "M", "F", "MC.FrmZhtx") < 0 Then Return -1
        If funAdd("C7052", "临时短信发送", "M", "F", "MC.FrmSendMessageTemp") < 0 Then Return -1
        If funAdd("C7055", "失败短信补发", "M", "F", "MC.frmSmsReissue") < 0 Then Return -1

        If funAdd("C7060", "已发短信查询", "M", "F", "MC.frmDxcx") < 0 Then Return -1
        If funAdd("C7070", "短信余额查询", "M", "F", "SendMessage.DXYE") < 0 Then Return -1


        If funAdd("C80", "系统管理") < 0 Then Return -1

        ' C8005 is added and then deleted by code and name straight away, so once both calls
        ' succeed no C8005 row remains. The registration form stays reachable through C8055, which
        ' names the same form.
        If funAdd("C8005", "新系统注册", "M", "F", "MiteFen.frmRegisterDB2") < 0 Then Return -1
        If RemoveSecure("C8005", "新系统注册") < 0 Then Return -1

        If funAdd("C8010", "品牌信息定义", "M", "F", "MC.frmParaPP_sale") < 0 Then Return -1
        If funAdd("C8020", "车型大类定义", "M", "F", "MC.frmParaCxdl") < 0 Then Return -1
        If funAdd("C8021", "车辆类型定义", "M", "F", "MC.frmParaCllx") < 0 Then Return -1
        If funAdd("C8022", "修理类型定义", "M", "F", "MC.frmParaXLLX") < 0 Then Return -1

        If funAdd("C8024", "客户职业定义", "M", "F", "MC.frmParaKfzy") < 0 Then Return -1
        If funAdd("C8027", "兴趣爱好定义", "M", "F", "MC.frmParaXqah") < 0 Then Return -1

        If funAdd("C8030", "提醒权限设置", , , "MC.frmParabase") < 0 Then Return -1

        If funAdd("C8040", "操作权限设置", , , "MC.frmParaSecure") < 0 Then Return -1

        If funAdd("C8045", "数据安全备份", , , "MC.frmDBBack") < 0 Then Return -1

        If funAdd("C8050", "系统日志查询", , , "MC.frmQueryCZRZ") < 0 Then Return -1

        ' The final "F" overrides fdisplay's default of "T". C8055, C8060 and C8065 share one
        ' display name but each opens a different form.
        If funAdd("C8055", "维修系统注册", , , "MiteFen.frmRegisterDB2", "F") < 0 Then Return -1

        If funAdd("C8060", "维修系统注册", , , "VALRABEX.frmRegisterDMS", "F") < 0 Then Return -1

        If funAdd("C8065", "维修系统注册", , , "BRADETO.frmRegisterDMS", "F") < 0 Then Return -1
        If funAdd("C8070", "Crs系统注册", , , "Crs.frmRegisterDMS", "F") < 0 Then Return -1

        Return 1

    End Function
    ''' <summary>
    ''' Renames the code on every row that carries it, across all users, without changing the code
    ''' itself.
    ''' </summary>
    Private Function ModiSecure(ByVal sCode As String, ByVal sName As String) As Integer
        Dim sSQL As String
        sSQL = "update sys_right set frightname='" & Replace(sName, "'", "''") & "' where frightcode='" & Replace(sCode, "'", "''") & "'"
        If funExcuteSQL(sSQL) < 1 Then
            MsgBox("修改权限信息失败!", MsgBoxStyle.Critical, "系统提示")
            Return -1
        End If
        Return 1
    End Function
    ''' <summary>
    ''' Returns 0 without changing anything if any row already uses the new code, so two different
    ''' rights are never merged under one code. Otherwise it moves every row from the old code to
    ''' the new code and gives them the new name.
    ''' </summary>
    Private Function ModiSecure(ByVal sCodeOld As String, ByVal sCodeNew As String, ByVal sName As String) As Integer
        Dim sSQL As String
        If Convert.ToInt32(GetScalar("select count(*) from sys_right where frightcode='" & Replace(sCodeNew, "'", "''") & "'")) > 0 Then Return 0

        sSQL = "update sys_right set frightcode='" & Replace(sCodeNew, "'", "''") & "',frightname='" & Replace(sName, "'", "''") & "' where frightcode='" & Replace(sCodeOld, "'", "''") & "'"
        If funExcuteSQL(sSQL) < 1 Then
            MsgBox("修改权限信息失败!", MsgBoxStyle.Critical, "系统提示")
            Return -1
        End If
        Return 1
    End Function
    ''' <summary>
    ''' Only rows that match both the code and the name are deleted, so a code stored with a
    ''' different name is left alone. The failure message is the same one the modify helpers use.
    ''' </summary>
    Private Function RemoveSecure(ByVal sCode As String, ByVal sName As String) As Integer
        Dim sSQL As String
        sSQL = "delete from sys_right where frightcode='" & Replace(sCode, "'", "''") & "' and frightname='" & Replace(sName, "'", "''") & "'"
        If funExcuteSQL(sSQL) < 1 Then
            MsgBox("修改权限信息失败!", MsgBoxStyle.Critical, "系统提示")
            Return -1
        End If
        Return 1
    End Function

    ''' <summary>
    ''' Deletes every row whose code, after leading spaces are removed, starts with the given three
    ''' characters. For example, "C10" removes C10, C1010 and C1060 for all users. An argument
    ''' longer than three characters can never match, because left(...,3) yields at most three
    ''' characters.
    ''' </summary>
    Private Function RemoveSecureAll(ByVal sCode As String) As Integer
        Dim sSQL As String

        sSQL = "delete from sys_right where left(ltrim(frightcode),3)='" & Replace(sCode, "'", "''") & "' "

        If funExcuteSQL(sSQL) < 1 Then
            MsgBox("修改权限信息失败!", MsgBoxStyle.Critical, "系统提示")
            Return -1
        End If
        Return 1
    End Function
    ''' <summary>
    ''' Returns 0 without updating when any code already begins with the new prefix, so the renamed
    ''' group cannot collide with an existing one. This check, like the update's where clause,
    ''' compares the untrimmed left three characters, unlike RemoveSecureAll, which trims leading
    ''' spaces first.
    ''' </summary>
    Private Function ModiSecureAll(ByVal sCodeOld As String, ByVal sCodeNew As String) As Integer
        Dim sSQL As String
        If Convert.ToInt32(GetScalar("select count(*) from sys_right with(nolock) where left(frightcode,3)='" & Replace(sCodeNew, "'", "''") & "'")) > 0 Then Return 0

        ' Rebuilds each code as the trimmed new prefix plus everything after the first three
        ' characters of the right-trimmed old code. For example, with old "C10" and new "C15",
        ' "C1060" becomes "C15" + "60" = "C1560", and the bare "C10" becomes "C15".
        sSQL = "update sys_right set frightcode='" & Replace(sCodeNew.Trim, "'", "''") & "'+ Right(RTrim(frightcode), Len(RTrim(frightcode)) - 3) where left(frightcode,3)='" & Replace(sCodeOld, "'", "''") & "'"
        If funExcuteSQL(sSQL) < 1 Then
            MsgBox("修改权限信息失败!", MsgBoxStyle.Critical, "系统提示")
            Return -1
        End If
        Return 1
    End Function

End Module
