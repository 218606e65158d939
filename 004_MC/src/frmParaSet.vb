''' <summary>
''' Form that loads, edits and saves a set of named parameters in the tb_ywcs table of the database
''' named by gPara.gstrSvwName. Each parameter is a row keyed by fcsmc, with its value held in
''' fcsvalue. init reads each row into a checkbox (where "T" means checked), into the link-system
''' combo or into the year box. For each missing row it queues an insert with a default, and it runs
''' all the queued inserts in one batch. cmdDone validates the input and calls Save, which writes
''' every control back between subBeginTransaction and subEndTransaction, sets the display flags of
''' four sys_right codes from the chosen link system, and then copies values into Pstr_Icream,
''' Pstr_Icream_Name and PInt_ValidYear.
''' </summary>
Public Class frmParaSet
    Private Sub frmParaSet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Running init on load makes the controls show the stored values and creates any missing
        ' parameter rows before the user edits anything.
        Me.init()
    End Sub

    Private Sub cmdDone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDone.Click
        ' The combo is only required when linking is checked. When the box is unchecked, an empty
        ' combo is accepted and saved as it is.
        If chkIcream.Checked Then
            If cmbIcream.Text = "" Then
                MsgBox("请选择对接的维修系统类型", MsgBoxStyle.Information, "系统提示")
                cmbIcream.Focus()
                Exit Sub
            End If
        End If

        ' Any exception raised while Save runs, including one from the SQL helpers, becomes the
        ' failure message. The shared variables are assigned at the very end of Save, so an
        ' exception before that point leaves them unchanged.
        Try
            Call Save()
            MsgBox("提醒权限保存成功！", MsgBoxStyle.Information, "系统提示")
        Catch ex As Exception
            MsgBox("提醒权限保存失败！", MsgBoxStyle.Exclamation, "系统提示")
        End Try
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Cancel reloads every control from the table, so edits made since the last save are
        ' discarded. It also re-queues inserts for any parameter rows that have disappeared in the
        ' meantime.
        Me.init()
    End Sub

    ''' <summary>
    ''' Every parameter follows the same pattern. It selects by fcsmc, reads fcsvalue from the first
    ''' returned row if there is one, and otherwise appends an insert with a default value. On a
    ''' database that has none of the 15 rows, all 15 inserts are batched together. The controls for
    ''' missing rows keep whatever they already show, because the defaults being inserted are not
    ''' copied into them.
    ''' </summary>
    Public Sub init()
        Dim sstr As String
        Dim dsTemp As DataSet
        ' sComfirm collects the insert statements back to back, so the missing rows are created by
        ' a single ExecuteSQLCommand call after all the reads.
        Dim sComfirm As String = ""

        ' The reads use with(nolock), so they do not wait on locks. Only Rows(0) is used, so if
        ' the same fcsmc appears more than once, the first row returned decides the value.
        sstr = "select * from " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs with(nolock) where fcsmc='启用新系统对接'"
        dsTemp = GetDataset(sstr)
        If dsTemp.Tables(0).Rows.Count > 0 Then
            ' Only the exact text "T", after trimming, checks the box. "F", an empty value or any
            ' other text leaves it unchecked.
            Me.chkIcream.Checked = IIf(dsTemp.Tables(0).Rows(0)("fcsvalue").ToString.Trim = "T", True, False)
        Else
            sComfirm &= "insert into " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs(fcstype,fcsmc,fcsvalue,fsm) values('CLUB','启用新系统对接','F','T：代表使用和新系统对接，需要注册到新系统')"
        End If

        sstr = "select * from " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs with(nolock) where fcsmc='对接DMS系统'"
        dsTemp = GetDataset(sstr)
        If dsTemp.Tables(0).Rows.Count > 0 Then
            ' The combo text is set to the stored string as it is. Because this runs after the
            ' checkbox is set, the combo can show a stored name even while linking is unchecked.
            Me.cmbIcream.Text = dsTemp.Tables(0).Rows(0)("fcsvalue").ToString.Trim
        Else
            ' The default link type written for a new row is ICREAM, while the link checkbox
            ' default inserted earlier is 'F'.
            sComfirm &= "insert into " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs(fcstype,fcsmc,fcsvalue,fsm) values('CLUB','对接DMS系统','ICREAM','对接DMS系统类型')"
        End If

        sstr = "select * from " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs with(nolock) where fcsmc='累计积分升级'"
        dsTemp = GetDataset(sstr)
        If dsTemp.Tables(0).Rows.Count > 0 Then
            Me.chkLjjf.Checked = IIf(dsTemp.Tables(0).Rows(0)("fcsvalue").ToString.Trim = "T", True, False)
        Else
            sComfirm &= "insert into " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs (fcstype,fcsmc,fcsvalue,fsm) values ('CLUB','累计积分升级','F','')"
        End If

        sstr = "select * from " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs with(nolock) where fcsmc='工时券一次使用'"
        dsTemp = GetDataset(sstr)
        If dsTemp.Tables(0).Rows.Count > 0 Then
            Me.chkGsq.Checked = IIf(dsTemp.Tables(0).Rows(0)("fcsvalue").ToString.Trim = "T", True, False)
        Else
            sComfirm &= "insert into " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs (fcstype,fcsmc,fcsvalue,fsm) values ('CLUB','工时券一次使用','T','工时券一次使用:T代表一次使用所有 F:可以分多次使用')"
        End If

        sstr = "select * from " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs with(nolock) where fcsmc='代金券一次使用'"
        dsTemp = GetDataset(sstr)
        If dsTemp.Tables(0).Rows.Count > 0 Then
            Me.chkDjq.Checked = IIf(dsTemp.Tables(0).Rows(0)("fcsvalue").ToString.Trim = "T", True, False)
        Else
            sComfirm &= "insert into " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs (fcstype,fcsmc,fcsvalue,fsm) values ('CLUB','代金券一次使用','T','代金券一次使用:T代表一次使用所有 F:可以分多次使用')"
        End If

        sstr = "select * from " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs with(nolock) where fcsmc='工时打折优惠'"
        dsTemp = GetDataset(sstr)
        If dsTemp.Tables(0).Rows.Count > 0 Then
            Me.chkGszk.Checked = IIf(dsTemp.Tables(0).Rows(0)("fcsvalue").ToString.Trim = "T", True, False)
        Else
            sComfirm &= "insert into " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs (fcstype,fcsmc,fcsvalue,fsm) values ('CLUB','工时打折优惠','F','工时打折优惠:T代表参加打折 F:不参加')"
        End If

        sstr = "select * from " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs with(nolock) where fcsmc='工时券参与积分'"
        dsTemp = GetDataset(sstr)
        If dsTemp.Tables(0).Rows.Count > 0 Then
            Me.chkGsqJf.Checked = IIf(dsTemp.Tables(0).Rows(0)("fcsvalue").ToString.Trim = "T", True, False)
        Else
            sComfirm &= "insert into " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs (fcstype,fcsmc,fcsvalue,fsm) values ('CLUB','工时券参与积分','F','启用工时券参与积分:T代表参加积分 F:不参加')"
        End If

        sstr = "select * from " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs with(nolock) where fcsmc='代金券参与积分'"
        dsTemp = GetDataset(sstr)
        If dsTemp.Tables(0).Rows.Count > 0 Then
            Me.chkDjqJf.Checked = IIf(dsTemp.Tables(0).Rows(0)("fcsvalue").ToString.Trim = "T", True, False)
        Else
            sComfirm &= "insert into " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs (fcstype,fcsmc,fcsvalue,fsm) values ('CLUB','代金券参与积分','F','启用代金券参与积分:T代表参加积分 F:不参加')"
        End If

        sstr = "select * from " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs with(nolock) where fcsmc='储值参与积分'"
        dsTemp = GetDataset(sstr)
        If dsTemp.Tables(0).Rows.Count > 0 Then
            Me.chkCzJf.Checked = IIf(dsTemp.Tables(0).Rows(0)("fcsvalue").ToString.Trim = "T", True, False)
        Else
            sComfirm &= "insert into " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs (fcstype,fcsmc,fcsvalue,fsm) values ('CLUB','储值参与积分','T','启用储值参与积分:T代表参加积分 F:不参加')"
        End If

        sstr = "select * from " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs with(nolock) where fcsmc='凭卡套餐退回'"
        dsTemp = GetDataset(sstr)
        If dsTemp.Tables(0).Rows.Count > 0 Then
            Me.chkTcth.Checked = IIf(dsTemp.Tables(0).Rows(0)("fcsvalue").ToString.Trim = "T", True, False)
        Else
            sComfirm &= "insert into " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs (fcstype,fcsmc,fcsvalue,fsm) values ('CLUB','凭卡套餐退回','T','启用凭卡套餐退回:T启用 F:不启用')"
        End If

        sstr = "select * from " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs with(nolock) where fcsmc='会员到期积分清零'"
        dsTemp = GetDataset(sstr)
        If dsTemp.Tables(0).Rows.Count > 0 Then
            Me.chkJfql.Checked = IIf(dsTemp.Tables(0).Rows(0)("fcsvalue").ToString.Trim = "T", True, False)
        Else
            sComfirm &= "insert into " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs (fcstype,fcsmc,fcsvalue,fsm) values ('CLUB','会员到期积分清零','F','启用后,会员到期未及时续卡,卡内所有兑换积分将被自动清零')"
        End If

        sstr = "select * from " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs with(nolock) where fcsmc='默认发卡有效期'"
        dsTemp = GetDataset(sstr)
        If dsTemp.Tables(0).Rows.Count > 0 Then
            ' The year count is stored as text and converted with CInt, so '3' shows as 3.
            ' Non-numeric text makes CInt throw, and a number outside numFkyxq's Minimum and
            ' Maximum makes the NumericUpDown Value setter throw. Neither exception is caught
            ' here.
            Me.numFkyxq.Value = CInt(dsTemp.Tables(0).Rows(0)("fcsvalue").ToString.Trim)
        Else
            ' A new database starts with a default of 1 year.
            sComfirm &= "insert into " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs (fcstype,fcsmc,fcsvalue,fsm) values ('CLUB','默认发卡有效期','1','单位：年')"
        End If

        sstr = "select * from " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs with(nolock) where fcsmc='启用结算礼品领取'"
        dsTemp = GetDataset(sstr)
        If dsTemp.Tables(0).Rows.Count > 0 Then
            Me.chkGiftJs.Checked = IIf(dsTemp.Tables(0).Rows(0)("fcsvalue").ToString.Trim = "T", True, False)
        Else
            sComfirm &= "insert into " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs (fcstype,fcsmc,fcsvalue,fsm) values ('CLUB','启用结算礼品领取','F','T：结算时可礼品领取')"
        End If

        '===========升级提醒 BEGIN================
        sstr = "select * from " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs with(nolock) where fcsmc='启用升级结算提醒'"
        dsTemp = GetDataset(sstr)
        If dsTemp.Tables(0).Rows.Count > 0 Then
            Me.chkHysjJstx.Checked = IIf(dsTemp.Tables(0).Rows(0)("fcsvalue").ToString.Trim = "T", True, False)
        Else
            sComfirm &= "insert into " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs (fcstype,fcsmc,fcsvalue,fsm) values ('CLUB','启用升级结算提醒','F','T：代表自动提醒')"
        End If

        '===========升级提醒 END================

        sstr = "select * from " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs with(nolock) where fcsmc='启用结算小票打印'"
        dsTemp = GetDataset(sstr)
        If dsTemp.Tables(0).Rows.Count > 0 Then
            Me.chkDjprint.Checked = IIf(dsTemp.Tables(0).Rows(0)("fcsvalue").ToString.Trim = "T", True, False)
        Else
            sComfirm &= "insert into " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs (fcstype,fcsmc,fcsvalue,fsm) values ('CLUB','启用结算小票打印','F','')"
        End If

        ' The batch only runs when at least one row was missing. On failure the message is shown,
        ' but the controls already filled in above keep their values.
        If sComfirm.Trim.Length > 0 Then
            If ExecuteSQLCommand(sComfirm) = False Then
                MsgBox("基础数据保存失败！", MsgBoxStyle.Exclamation, "系统提示")
                Exit Sub
            End If
        Else
        End If

    End Sub

    ''' <summary>
    ''' Every tb_ywcs write below is an update keyed by fcsmc, so it depends on init having inserted
    ''' the row first. An update for a missing row changes nothing and raises no error here. The
    ''' order is sys_right flags first, then parameters, then shared variables.
    ''' </summary>
    Private Sub Save()
        Dim strSQL As String = ""
        Dim sComfirm As String = ""
        ' The transaction is opened before any statement runs, so all the sys_right and tb_ywcs
        ' updates below are issued between this call and subEndTransaction.
        subBeginTransaction()

        Dim strIcream As String = ""
        strIcream = ""
        ' When linking is on, each recognised combo text sets fdisplay on all four codes C8055,
        ' C8060, C8065 and C8070. Four of the texts turn on exactly one code. "Icream + Crs" turns
        ' on two, C8055 and C8070. A text matching none of the five leaves sys_right unchanged.
        ' These comparisons use the untrimmed text, while the stored value at the later update is
        ' trimmed.
        If Me.chkIcream.Checked Then
            strIcream = "T"
            ' The in-memory link settings are set after the transaction ends.

            If Me.cmbIcream.Text = "ICREAM" Then
                ' The sys_right updates carry no database prefix, so they run against the
                ' connection's current database, unlike the tb_ywcs updates, which name
                ' gPara.gstrSvwName.
                strSQL = "update sys_right set fdisplay='T' where frightcode='C8055' " & vbCrLf
                subExcuteSQL(strSQL)

                strSQL = "update sys_right set fdisplay='F' where frightcode='C8060' " & vbCrLf
                subExcuteSQL(strSQL)

                strSQL = "update sys_right set fdisplay='F' where frightcode='C8065' " & vbCrLf
                subExcuteSQL(strSQL)

                strSQL = "update sys_right set fdisplay='F' where frightcode='C8070' " & vbCrLf
                subExcuteSQL(strSQL)
            End If

            If Me.cmbIcream.Text = "上海通用" Then
                strSQL = "update sys_right set fdisplay='F' where frightcode='C8055' " & vbCrLf
                subExcuteSQL(strSQL)

                strSQL = "update sys_right set fdisplay='T' where frightcode='C8060' " & vbCrLf
                subExcuteSQL(strSQL)

                strSQL = "update sys_right set fdisplay='F' where frightcode='C8065' " & vbCrLf
                subExcuteSQL(strSQL)

                strSQL = "update sys_right set fdisplay='F' where frightcode='C8070' " & vbCrLf
                subExcuteSQL(strSQL)
            End If

            If Me.cmbIcream.Text = "一汽大众" Then
                strSQL = "update sys_right set fdisplay='F' where frightcode='C8055' " & vbCrLf
                subExcuteSQL(strSQL)

                strSQL = "update sys_right set fdisplay='F' where frightcode='C8060' " & vbCrLf
                subExcuteSQL(strSQL)

                strSQL = "update sys_right set fdisplay='T' where frightcode='C8065' " & vbCrLf
                subExcuteSQL(strSQL)

                strSQL = "update sys_right set fdisplay='F' where frightcode='C8070' " & vbCrLf
                subExcuteSQL(strSQL)
            End If

            If Me.cmbIcream.Text = "Crs" Then
                strSQL = "update sys_right set fdisplay='F' where frightcode='C8055' " & vbCrLf
                subExcuteSQL(strSQL)

                strSQL = "update sys_right set fdisplay='F' where frightcode='C8060' " & vbCrLf
                subExcuteSQL(strSQL)

                strSQL = "update sys_right set fdisplay='F' where frightcode='C8065' " & vbCrLf
                subExcuteSQL(strSQL)

                strSQL = "update sys_right set fdisplay='T' where frightcode='C8070' " & vbCrLf
                subExcuteSQL(strSQL)
            End If

            If Me.cmbIcream.Text = "Icream + Crs" Then
                strSQL = "update sys_right set fdisplay='T' where frightcode='C8055' " & vbCrLf
                subExcuteSQL(strSQL)

                strSQL = "update sys_right set fdisplay='F' where frightcode='C8060' " & vbCrLf
                subExcuteSQL(strSQL)

                strSQL = "update sys_right set fdisplay='F' where frightcode='C8065' " & vbCrLf
                subExcuteSQL(strSQL)

                strSQL = "update sys_right set fdisplay='T' where frightcode='C8070' " & vbCrLf
                subExcuteSQL(strSQL)
            End If
        Else
            ' When linking is off, all four codes are set to 'F', whatever the combo holds.
            strIcream = "F"

            strSQL = "update sys_right set fdisplay='F' where frightcode='C8055' " & vbCrLf
            subExcuteSQL(strSQL)

            strSQL = "update sys_right set fdisplay='F' where frightcode='C8060' " & vbCrLf
            subExcuteSQL(strSQL)

            strSQL = "update sys_right set fdisplay='F' where frightcode='C8065' " & vbCrLf
            subExcuteSQL(strSQL)

            strSQL = "update sys_right set fdisplay='F' where frightcode='C8070' " & vbCrLf
            subExcuteSQL(strSQL)
        End If

        ' The value written here is the same T/F that strIcream carries, and init reads it back
        ' the same way.
        strSQL = "update " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs set fcsvalue='" & IIf(Me.chkIcream.Checked, "T", "F") & "' where fcsmc='启用新系统对接'" & vbCrLf
        subExcuteSQL(strSQL)

        ' The trimmed combo text is stored even when linking is unchecked. Pstr_Icream_Name, by
        ' contrast, is blanked in that case.
        strSQL = "update " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs set fcsvalue='" & Me.cmbIcream.Text.Trim & "' where fcsmc='对接DMS系统'" & vbCrLf
        subExcuteSQL(strSQL)

        ' strJf is reused for each flag: "T" when the box is checked and "F" when it is not. This
        ' mirrors init's test for "T", so a save followed by a reload gives the same checkbox
        ' states.
        Dim strJf As String = ""
        strJf = ""
        If Me.chkLjjf.Checked = True Then
            strJf = "T"
        Else
            strJf = "F"
        End If
        ' Every update filters only on fcsmc, so if there are duplicate rows, each one receives
        ' the new value.
        strSQL = "update " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs set fcsvalue='" & strJf & "'  where fcsmc='累计积分升级'" & vbCrLf
        subExcuteSQL(strSQL)

        strJf = ""
        If Me.chkGsq.Checked = True Then
            strJf = "T"
        Else
            strJf = "F"
        End If
        strSQL = "update " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs set fcsvalue='" & strJf & "'  where fcsmc='工时券一次使用'" & vbCrLf
        subExcuteSQL(strSQL)

        strJf = ""
        If Me.chkDjq.Checked = True Then
            strJf = "T"
        Else
            strJf = "F"
        End If
        strSQL = "update " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs set fcsvalue='" & strJf & "'  where fcsmc='代金券一次使用'" & vbCrLf
        subExcuteSQL(strSQL)

        strJf = ""
        If Me.chkGszk.Checked = True Then
            strJf = "T"
        Else
            strJf = "F"
        End If
        strSQL = "update " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs set fcsvalue='" & strJf & "'  where fcsmc='工时打折优惠'" & vbCrLf
        subExcuteSQL(strSQL)

        strJf = ""
        If Me.chkGsqJf.Checked = True Then
            strJf = "T"
        Else
            strJf = "F"
        End If
        strSQL = "update " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs set fcsvalue='" & strJf & "'  where fcsmc='工时券参与积分'" & vbCrLf
        subExcuteSQL(strSQL)

        strJf = ""
        If Me.chkDjqJf.Checked = True Then
            strJf = "T"
        Else
            strJf = "F"
        End If
        strSQL = "update " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs set fcsvalue='" & strJf & "'  where fcsmc='代金券参与积分'" & vbCrLf
        subExcuteSQL(strSQL)

        strJf = ""
        If Me.chkCzJf.Checked = True Then
            strJf = "T"
        Else
            strJf = "F"
        End If
        strSQL = "update " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs set fcsvalue='" & strJf & "'  where fcsmc='储值参与积分'" & vbCrLf
        subExcuteSQL(strSQL)

        strJf = ""
        If Me.chkTcth.Checked = True Then
            strJf = "T"
        Else
            strJf = "F"
        End If
        strSQL = "update " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs set fcsvalue='" & strJf & "'  where fcsmc='凭卡套餐退回'" & vbCrLf
        subExcuteSQL(strSQL)

        strJf = ""
        If Me.chkJfql.Checked = True Then
            strJf = "T"
        Else
            strJf = "F"
        End If
        strSQL = "update " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs set fcsvalue='" & strJf & "'  where fcsmc='会员到期积分清零'" & vbCrLf
        subExcuteSQL(strSQL)

        ' The year count is stored as text, so 3 years is written as '3' and read back by init
        ' through CInt. PInt_ValidYear takes the same value after the transaction ends.
        strJf = Me.numFkyxq.Value.ToString.Trim
        strSQL = "update " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs set fcsvalue='" & strJf & "'  where fcsmc='默认发卡有效期'" & vbCrLf
        subExcuteSQL(strSQL)

        strJf = ""
        If Me.chkGiftJs.Checked = True Then
            strJf = "T"
        Else
            strJf = "F"
        End If
        ' This is the same T/F pattern for the settlement gift option. Its row defaults to 'F'
        ' when init creates it.
        strSQL = "update " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs set fcsvalue='" & strJf & "'  where fcsmc='启用结算礼品领取'" & vbCrLf
        subExcuteSQL(strSQL)

        '===========升级提醒 BEGIN================
        strJf = ""
        If Me.chkHysjJstx.Checked = True Then
            strJf = "T"
        Else
            strJf = "F"
        End If
        ' The upgrade-reminder flag follows the same pattern. Its default, inserted by init, is
        ' 'F'.
        strSQL = "update " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs set fcsvalue='" & strJf & "'  where fcsmc='启用升级结算提醒'" & vbCrLf
        subExcuteSQL(strSQL)

        '===========升级提醒 END================

        strJf = ""
        If Me.chkDjprint.Checked = True Then
            strJf = "T"
        Else
            strJf = "F"
        End If
        ' This is the last parameter written before the transaction is closed.
        strSQL = "update " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs set fcsvalue='" & strJf & "'  where fcsmc='启用结算小票打印'" & vbCrLf
        subExcuteSQL(strSQL)

        ' The transaction ends only after all the updates have been issued. The shared variables
        ' below are assigned only after this call returns.
        subEndTransaction()

        ' With linking checked and "Crs" chosen, Pstr_Icream becomes "T" and Pstr_Icream_Name
        ' becomes "Crs". With linking unchecked, they become "F" and "".
        Pstr_Icream = strIcream
        If Me.chkIcream.Checked Then
            Pstr_Icream_Name = Me.cmbIcream.Text.Trim
        Else
            Pstr_Icream_Name = ""
        End If
        ' PInt_ValidYear receives the same year count that was just written to the table, so the
        ' shared value and the stored row agree after a successful save.
        PInt_ValidYear = Me.numFkyxq.Value

    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, _
     ByVal e As System.EventArgs) Handles cmdExit.Click
        ' Closing does not call Save, so any unsaved edits are discarded.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Unchecking clears the combo, so the name is not carried along. Checking the box again leaves
    ''' the combo empty, and cmdDone then requires a new choice before saving.
    ''' </summary>
    Private Sub chkIcream_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIcream.CheckedChanged
        If Me.chkIcream.Checked = False Then
            Me.cmbIcream.Text = ""
        End If
    End Sub
End Class
