' Fills the vehicle section of the form after the plate box is validated, by finding one vehicle
' record for the typed plate and loading it into the controls. The pair Pstr_Icream /
' Pstr_Icream_Name picks the source. In the default mode only the local tb_cl table is read. The
' other modes read tb_cl first and fall back to an external GetCl helper when the match is not
' unique. When no single row comes back, a modal picker writes its choice into the shared PWTSH
' field, and the code reads it after the dialog closes. "NEW" offers the new-customer form
' instead. The chosen row ends up in the shared dt_Cl, whose first row fills the fields before the
' editing controls are unlocked.
Imports System.Data.SqlClient
Imports DBUtility
Imports WeifenLuo.WinFormsUI.Docking

Partial Public Class FrmIcOperateFK
    Inherits FormBasePage

    Private Sub TxtfkPzh_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtFkPzh.Validated

#Region "检测牌照"

        ' Once a vehicle has been loaded, the plate box is set to read-only further down, so this
        ' guard stops later validations from looking the vehicle up again and overwriting the
        ' fields.
        If TxtFkPzh.ReadOnly = True Then
            Exit Sub
        End If
        ' A blank plate skips the lookup entirely, and the form stays in whatever state it was in.
        If TxtFkPzh.Text.Trim = "" Then
            Exit Sub
        End If

        '全角 转 半角
        TxtFkPzh.Text = QuanJiaoConvert(TxtFkPzh.Text.Trim)

        ' For the combined "Icream + Crs" mode, the user picks which source to use through
        ' frmSelPort, but only while strIsF2 is "false". If the dialog returns an empty
        ' strPortName, the lookup is abandoned.
        If strIsF2 = "false" Then
            If Pstr_Icream = "T" And Pstr_Icream_Name = "Icream + Crs" Then

                strPortName = ""
                Dim frmPort As New frmSelPort
                frmPort.ShowDialog()
                frmPort.Dispose()
                strPortName = frmPort.strPortName
                If strPortName = "" Then
                    Exit Sub
                End If
            End If
        End If

        ' Resets the flag so that the next validation asks for the source again, whatever value it
        ' had on entry.
        strIsF2 = "false"

        If Pstr_Icream = "" Or Pstr_Icream = "F" Then
            ' Default mode. The database name from gPara.gstrSvwName is spliced into the text, and
            ' each quote in the plate is doubled (O'B becomes O''B) so it stays inside the SQL
            ' literal.
            strSql = "select a.fpzh,a.fdph,a.fcllx,a.fclxz,a.fclyt,convert(char(10),a.flzrq,120) as flzrq,a.fkhmc,a.flxr,a.flxdz,a.flxdh,a.fmobile,a.fsfzh," & vbCrLf
            strSql = strSql & "convert(char(10),a.fbxdqsj,120)as fbxdqsj,convert(char(10),a.fjqzzrq,120)as fjqzzrq,convert(char(10),a.fgcrq,120)as fgcrq,b.fcxmc " & vbCrLf
            strSql = strSql & "from " & gPara.gstrSvwName.Trim & ".dbo.tb_cl a with(nolock) " & vbCrLf
            strSql = strSql & "left join " & gPara.gstrSvwName.Trim & ".dbo.tb_cllx b with(nolock) on a.fcllx=b.fcllx " & vbCrLf
            strSql = strSql & "where a.fpzh ='" & TxtFkPzh.Text.ToString.Trim.Replace("'", "''") & "'"

            ' The row count is checked on ds_Cl, while the later field filling reads dt_Cl, which
            ' holds a copy of the same table.
            ds_Cl = GetDataset(strSql)
            dt_Cl = ds_Cl.Tables(0).Copy

            ' Zero or several matches both open the picker. The picker reports through PWTSH:
            ' "NEW" asks to create a vehicle, and any other value is taken as the chosen plate.
            If ds_Cl.Tables(0).Rows.Count <> 1 Then

                Dim frmCl2 As New frmLookCl(TxtFkPzh.Text.ToString.Trim, "T", "T", "")
                frmCl2.ShowDialog()
                frmCl2.Dispose()
                If PWTSH.ToString.Trim = "NEW" Then
                    If MsgBox("系统中不存在牌照号为 [" & TxtFkPzh.Text.ToString.Trim & "]的车辆,是否新建?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "系统提示") = MsgBoxResult.No Then
                        ' Clears the picker result so a later validation does not see a stale
                        ' "NEW".
                        PWTSH = ""
                        Exit Sub
                    Else
                        Dim Frm As New FrmInsureNewKH_Jl(TxtFkPzh.Text.ToString.Trim, "", "")
                        Frm.ShowDialog()
                        Frm.Dispose()
                        ' After the new-customer form closes, the handler calls itself with the
                        ' same plate text, so the whole lookup runs again from the top.
                        TxtfkPzh_Validated(Nothing, Nothing)
                        Exit Sub
                    End If
                Else
                    ' The picker's choice replaces the typed plate. An empty choice sends focus
                    ' back to the plate box without loading anything.
                    TxtFkPzh.Text = PWTSH.ToString.Trim

                    If TxtFkPzh.Text.Length = 0 Then
                        TxtFkPzh.Focus()
                        Exit Sub
                    End If
                    ' The chosen plate is queried again, so dt_Cl holds that vehicle's row for the
                    ' field filling below.
                    strSql = "select a.fpzh,a.fdph,a.fcllx,a.fclxz,a.fclyt,convert(char(10),a.flzrq,120) as flzrq,a.fkhmc,a.flxr,a.flxdz,a.flxdh,a.fmobile,a.fsfzh," & vbCrLf
                    strSql = strSql & "convert(char(10),a.fbxdqsj,120)as fbxdqsj,convert(char(10),a.fjqzzrq,120)as fjqzzrq,convert(char(10),a.fgcrq,120)as fgcrq,b.fcxmc " & vbCrLf
                    strSql = strSql & "from " & gPara.gstrSvwName.Trim & ".dbo.tb_cl a with(nolock) " & vbCrLf
                    strSql = strSql & "left join " & gPara.gstrSvwName.Trim & ".dbo.tb_cllx b with(nolock) on a.fcllx=b.fcllx " & vbCrLf
                    strSql = strSql & "where a.fpzh ='" & TxtFkPzh.Text.ToString.Trim.Replace("'", "''") & "'"

                    ds_Cl = GetDataset(strSql)
                    dt_Cl = ds_Cl.Tables(0).Copy

                End If
            End If

        ElseIf Pstr_Icream = "T" And Pstr_Icream_Name = "ICREAM" Or Pstr_Icream = "T" And Pstr_Icream_Name = "Icream + Crs" And strPortName = "Icream" Then
            ' VB's And binds tighter than Or, so this branch runs for the "ICREAM" mode, or for
            ' the combined mode when the port picker returned "Icream". The select list adds
            ' ffdjh, fkhh, femail, fyb and fjlrq, plus an empty fpydm column.
            strSql = "select a.fpzh,a.fdph,a.fcllx,convert(char(10),a.flzrq,120) as flzrq,a.fkhmc,a.flxr,a.flxdz,a.flxdh,a.fmobile,a.fsfzh," & vbCrLf
            strSql = strSql & "convert(char(10),a.fbxdqsj,120)as fbxdqsj,convert(char(10),a.fjqzzrq,120)as fjqzzrq,convert(char(10),a.fgcrq,120)as fgcrq,b.fcxmc,a.fclxz,a.fclyt,a.ffdjh,a.fkhh," & vbCrLf
            strSql = strSql & "a.femail,a.fyb,a.fjlrq,a.fclyt,fpydm='' " & vbCrLf
            strSql = strSql & "from " & gPara.gstrSvwName.Trim & ".dbo.tb_cl a with(nolock) " & vbCrLf
            strSql = strSql & "left join " & gPara.gstrSvwName.Trim & ".dbo.tb_cllx b with(nolock) on a.fcllx=b.fcllx " & vbCrLf
            strSql = strSql & "where a.fpzh ='" & TxtFkPzh.Text.ToString.Trim.Replace("'", "''") & "'"

            ds_Cl = GetDataset(strSql)
            dt_Cl = ds_Cl.Tables(0).Copy

            ' Only an empty local result goes to the external MiteFen lookup. Several local rows
            ' go to the local picker in the Else part instead.
            If dt_Cl.Rows.Count = 0 Then
                ' The external match compares the plate with LICENSE. When LICENSE is null or
                ' contains 无牌, it compares with substr(vin,11,7) instead, which for a 17-character
                ' VIN is characters 11 through 17.
                Dim strWh As String = " and case when a.LICENSE is null then substr(a.vin,11,7) when a.LICENSE like '%无牌%' then substr(a.vin,11,7) else a.LICENSE end ='" & TxtFkPzh.Text.Trim.Replace("'", "''") & "' "
                dt_Cl = MiteFen.MiteFen.GetCl(strWh, 1000, " and 1=2")
                ' A Nothing result ends the handler with the form unchanged.
                If dt_Cl Is Nothing Then Exit Sub

                ' When the external lookup also fails to give exactly one row, the Icream picker
                ' decides, through PWTSH as in the default mode.
                If dt_Cl.Rows.Count <> 1 Then
                    Dim frmIcream As New frmLookCl_Icream(TxtFkPzh.Text.ToString.Trim, "T", "T", "")
                    frmIcream.ShowDialog()
                    frmIcream.Dispose()
                    If PWTSH.ToString.Trim = "NEW" Then
                        If MsgBox("系统中不存在牌照号为 [" & TxtFkPzh.Text.ToString.Trim & "]的车辆,是否新建?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "系统提示") = MsgBoxResult.No Then
                            PWTSH = ""
                            Exit Sub
                        Else
                            Dim Frm As New FrmInsureNewKH_Jl(TxtFkPzh.Text.ToString.Trim, "", "")
                            Frm.ShowDialog()
                            Frm.Dispose()
                            TxtfkPzh_Validated(Nothing, Nothing)
                            Exit Sub
                        End If
                    Else
                        TxtFkPzh.Text = PWTSH.ToString.Trim

                        If TxtFkPzh.Text.Length = 0 Then
                            TxtFkPzh.Focus()
                            Exit Sub
                        End If
                        ' The filter is rebuilt from the picked plate. When the external lookup
                        ' already gave exactly one row, the original filter is kept.
                        strWh = " and case when a.LICENSE is null then substr(a.vin,11,7) when a.LICENSE like '%无牌%' then substr(a.vin,11,7) else a.LICENSE end ='" & TxtFkPzh.Text.Trim.Replace("'", "''") & "' "

                    End If

                End If

                ' GetCl runs again here on every path through this block, including the
                ' exactly-one-row case. This call passes a VIN-suffix clause as its third
                ' argument, where the first call passed " and 1=2".
                dt_Cl = MiteFen.MiteFen.GetCl(strWh, 1000, " and substr(a.vin,11,7)='" & TxtFkPzh.Text.Trim.Replace("'", "''") & "' ")

                If dt_Cl Is Nothing Then
                    Exit Sub
                End If
            Else
                ' Exactly one local row falls straight through to the field filling. Only several
                ' rows open the local picker.
                If dt_Cl.Rows.Count > 1 Then

                    Dim frmCl2 As New frmLookCl(TxtFkPzh.Text.ToString.Trim, "T", "T", "")
                    frmCl2.ShowDialog()
                    frmCl2.Dispose()
                    If PWTSH.ToString.Trim = "NEW" Then
                        If MsgBox("系统中不存在牌照号为 [" & TxtFkPzh.Text.ToString.Trim & "]的车辆,是否新建?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "系统提示") = MsgBoxResult.No Then
                            PWTSH = ""
                            Exit Sub
                        Else
                            Dim Frm As New FrmInsureNewKH_Jl(TxtFkPzh.Text.ToString.Trim, "", "")
                            Frm.ShowDialog()
                            Frm.Dispose()
                            TxtfkPzh_Validated(Nothing, Nothing)
                            Exit Sub
                        End If
                    Else
                        TxtFkPzh.Text = PWTSH.ToString.Trim

                        If TxtFkPzh.Text.Length = 0 Then
                            TxtFkPzh.Focus()
                            Exit Sub
                        End If

                        ' Re-queries tb_cl with the picked plate, in the same shape as the first
                        ' query of this branch.
                        strSql = "select a.fpzh,a.fdph,a.fcllx,convert(char(10),a.flzrq,120) as flzrq,a.fkhmc,a.flxr,a.flxdz,a.flxdh,a.fmobile,a.fsfzh," & vbCrLf
                        strSql = strSql & "convert(char(10),a.fbxdqsj,120)as fbxdqsj,convert(char(10),a.fjqzzrq,120)as fjqzzrq,convert(char(10),a.fgcrq,120)as fgcrq,b.fcxmc,a.fclxz,a.fclyt,a.ffdjh,a.fkhh," & vbCrLf
                        strSql = strSql & "a.femail,a.fyb,a.fjlrq,a.fclyt,fpydm='' " & vbCrLf
                        strSql = strSql & "from " & gPara.gstrSvwName.Trim & ".dbo.tb_cl a with(nolock) " & vbCrLf
                        strSql = strSql & "left join " & gPara.gstrSvwName.Trim & ".dbo.tb_cllx b with(nolock) on a.fcllx=b.fcllx " & vbCrLf
                        strSql = strSql & "where a.fpzh ='" & TxtFkPzh.Text.ToString.Trim.Replace("'", "''") & "'"

                        ds_Cl = GetDataset(strSql)
                        dt_Cl = ds_Cl.Tables(0).Copy
                    End If

                End If
            End If

        ElseIf Pstr_Icream = "T" And Pstr_Icream_Name = "上海通用" Then

            ' This mode and the two below follow one pattern. They query local tb_cl through
            ' DbHelperSQL.Query, ask the GetCl helper of the external system on a miss, and then
            ' use that system's own picker.
            strSql = "select a.fpzh,a.fdph,a.fcllx,convert(char(10),flzrq,120) as flzrq,a.fkhmc,a.flxr,a.flxdz,a.flxdh,a.fmobile,a.fsfzh," & vbCrLf
            strSql = strSql & "convert(char(10),a.fbxdqsj,120)as fbxdqsj,convert(char(10),a.fjqzzrq,120)as fjqzzrq,convert(char(10),a.fgcrq,120)as fgcrq,b.fcxmc,a.fclxz,a.fclyt,a.ffdjh,a.fkhh," & vbCrLf
            strSql = strSql & "a.femail,a.fyb,a.fjlrq,a.fclyt,fpydm='' " & vbCrLf
            strSql = strSql & "from " & gPara.gstrSvwName.Trim & ".dbo.tb_cl a with(nolock) " & vbCrLf
            strSql = strSql & "left join " & gPara.gstrSvwName.Trim & ".dbo.tb_cllx b on a.fcllx=b.fcllx " & vbCrLf
            strSql = strSql & "where a.fpzh ='" & TxtFkPzh.Text.ToString.Trim.Replace("'", "''") & "'"

            dt_Cl = DbHelperSQL.Query(strSql).Tables(0)

            ' A miss here includes several local rows as well as none. Either case goes to the
            ' external lookup.
            If dt_Cl.Rows.Count <> 1 Then
                dt_Cl = VALRABEX.GMCls.GetCl(TxtFkPzh.Text.ToString.Trim, "")
                If dt_Cl Is Nothing Then Exit Sub

                If dt_Cl.Rows.Count <> 1 Then
                    Dim strPzh_GM As String = ""
                    ' The plate is prefilled in the picker only when the external lookup found
                    ' several rows. With none, the picker opens with an empty plate.
                    If dt_Cl.Rows.Count > 0 Then strPzh_GM = TxtFkPzh.Text.ToString.Trim
                    Dim frmCl As New frmLookCl_GM(strPzh_GM, "T", "T", "")
                    frmCl.ShowDialog()
                    frmCl.Dispose()
                    If PWTSH.ToString.Trim = "NEW" Then
                        If MsgBox("系统中不存在牌照号为 [" & TxtFkPzh.Text.ToString.Trim & "]的车辆,是否新建?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "系统提示") = MsgBoxResult.No Then
                            ' Declining to create a vehicle restores PStr_qspzhqz into the plate
                            ' box and returns focus, rather than leaving the typed text.
                            TxtFkPzh.Text = PStr_qspzhqz
                            TxtFkPzh.Focus()
                            Exit Sub
                        Else
                            ' PWTSH is cleared before the new-customer form opens. If it is still
                            ' empty afterwards, nothing was created and the box is restored as
                            ' above.
                            PWTSH = ""
                            Dim Frm As New FrmInsureNewKH_Jl(TxtFkPzh.Text.ToString.Trim, "", "")
                            Frm.ShowDialog()
                            Frm.Dispose()
                            If PWTSH = "" Then
                                TxtFkPzh.Text = PStr_qspzhqz
                                TxtFkPzh.Focus()
                                Exit Sub
                            End If
                            strSql = "select a.fpzh,a.fdph,a.fcllx,convert(char(10),flzrq,120) as flzrq,a.fkhmc,a.flxr,a.flxdz,a.flxdh,a.fmobile,a.fsfzh," & vbCrLf
                            strSql = strSql & "convert(char(10),a.fbxdqsj,120)as fbxdqsj,convert(char(10),a.fjqzzrq,120)as fjqzzrq,convert(char(10),a.fgcrq,120)as fgcrq,b.fcxmc,a.fclxz,a.fclyt,a.ffdjh,a.fkhh," & vbCrLf
                            strSql = strSql & "a.femail,a.fyb,a.fjlrq,a.fclyt,fpydm='' " & vbCrLf
                            strSql = strSql & "from " & gPara.gstrSvwName.Trim & ".dbo.tb_cl a with(nolock) " & vbCrLf
                            strSql = strSql & "left join " & gPara.gstrSvwName.Trim & ".dbo.tb_cllx b on a.fcllx=b.fcllx " & vbCrLf
                            ' The value the new-customer form left in PWTSH is matched against
                            ' fdph, not fpzh, to load the new record.
                            strSql = strSql & "where a.fdph ='" & PWTSH.Replace("'", "''") & "'"
                            dt_Cl = DbHelperSQL.Query(strSql).Tables(0)
                        End If
                    Else
                        ' An empty choice from the picker counts as a cancel and restores the
                        ' plate box.
                        If PWTSH.ToString.Trim = "" Or PWTSH.ToString.Trim = "NEW" Then
                            TxtFkPzh.Text = PStr_qspzhqz
                            TxtFkPzh.Focus()
                            Exit Sub
                        Else
                            ' The picked value is passed as the second GetCl argument, with the
                            ' plate argument left empty.
                            dt_Cl = VALRABEX.GMCls.GetCl("", PWTSH)
                        End If
                        If dt_Cl Is Nothing Then Exit Sub
                    End If
                End If
            End If
        ElseIf Pstr_Icream = "T" And Pstr_Icream_Name = "一汽大众" Then
            strSql = "select a.fpzh,a.fdph,a.fcllx,convert(char(10),flzrq,120) as flzrq,a.fkhmc,a.flxr,a.flxdz,a.flxdh,a.fmobile,a.fsfzh," & vbCrLf
            strSql = strSql & "convert(char(10),a.fbxdqsj,120)as fbxdqsj,convert(char(10),a.fjqzzrq,120)as fjqzzrq,convert(char(10),a.fgcrq,120)as fgcrq,b.fcxmc,a.fclxz,a.fclyt,a.ffdjh,a.fkhh," & vbCrLf
            strSql = strSql & "a.femail,a.fyb,a.fjlrq,a.fclyt,fpydm='' " & vbCrLf
            strSql = strSql & "from " & gPara.gstrSvwName.Trim & ".dbo.tb_cl a with(nolock) " & vbCrLf
            strSql = strSql & "left join " & gPara.gstrSvwName.Trim & ".dbo.tb_cllx b on a.fcllx=b.fcllx " & vbCrLf
            strSql = strSql & "where a.fpzh ='" & TxtFkPzh.Text.ToString.Trim.Replace("'", "''") & "'"

            dt_Cl = DbHelperSQL.Query(strSql).Tables(0)

            If dt_Cl.Rows.Count <> 1 Then
                ' Same flow as the branch above, with the BRADETO helper and picker.
                dt_Cl = BRADETO.BRADETOCls.GetCl(TxtFkPzh.Text.ToString.Trim, "", "")
                If dt_Cl Is Nothing Then Exit Sub

                If dt_Cl.Rows.Count <> 1 Then
                    Dim strPzh_BRADETO As String = ""
                    ' As above, the plate is passed to the picker only when the external lookup
                    ' returned several rows.
                    If dt_Cl.Rows.Count > 0 Then strPzh_BRADETO = TxtFkPzh.Text.ToString.Trim

                    Dim frmCl As New frmLookCl_BRADETO(strPzh_BRADETO, "T", "T", "")
                    frmCl.ShowDialog()
                    frmCl.Dispose()
                    If PWTSH.ToString.Trim = "NEW" Then
                        If MsgBox("系统中不存在牌照号为 [" & TxtFkPzh.Text.ToString.Trim & "]的车辆,是否新建?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "系统提示") = MsgBoxResult.No Then
                            TxtFkPzh.Text = PStr_qspzhqz
                            TxtFkPzh.Focus()
                            Exit Sub
                        Else
                            ' Cleared so that an empty value after the form closes signals that no
                            ' vehicle was created.
                            PWTSH = ""
                            Dim Frm As New FrmInsureNewKH_Jl(TxtFkPzh.Text.ToString.Trim, "", "")
                            Frm.ShowDialog()
                            Frm.Dispose()
                            If PWTSH = "" Then
                                TxtFkPzh.Text = PStr_qspzhqz
                                TxtFkPzh.Focus()
                                Exit Sub
                            End If
                            strSql = "select a.fpzh,a.fdph,a.fcllx,convert(char(10),flzrq,120) as flzrq,a.fkhmc,a.flxr,a.flxdz,a.flxdh,a.fmobile,a.fsfzh," & vbCrLf
                            strSql = strSql & "convert(char(10),a.fbxdqsj,120)as fbxdqsj,convert(char(10),a.fjqzzrq,120)as fjqzzrq,convert(char(10),a.fgcrq,120)as fgcrq,b.fcxmc,a.fclxz,a.fclyt,a.ffdjh,a.fkhh," & vbCrLf
                            strSql = strSql & "a.femail,a.fyb,a.fjlrq,a.fclyt,fpydm='' " & vbCrLf
                            strSql = strSql & "from " & gPara.gstrSvwName.Trim & ".dbo.tb_cl a with(nolock) " & vbCrLf
                            strSql = strSql & "left join " & gPara.gstrSvwName.Trim & ".dbo.tb_cllx b on a.fcllx=b.fcllx " & vbCrLf
                            ' The new record is loaded by matching PWTSH against fdph.
                            strSql = strSql & "where a.fdph ='" & PWTSH.Replace("'", "''") & "'"
                            dt_Cl = DbHelperSQL.Query(strSql).Tables(0)
                        End If
                    Else
                        If PWTSH.ToString.Trim = "" Or PWTSH.ToString.Trim = "NEW" Then
                            TxtFkPzh.Text = PStr_qspzhqz
                            TxtFkPzh.Focus()
                            Exit Sub
                        Else
                            ' This helper takes the picked value through a one-argument GetCl
                            ' overload.
                            dt_Cl = BRADETO.BRADETOCls.GetCl(PWTSH)
                        End If
                        If dt_Cl Is Nothing Then Exit Sub
                    End If
                End If
            End If
        ElseIf Pstr_Icream = "T" And Pstr_Icream_Name = "Crs" Or Pstr_Icream = "T" And Pstr_Icream_Name = "Icream + Crs" And strPortName = "Crs" Then
            ' Crs mode, or the combined mode when the port picker returned "Crs". It uses the same
            ' condition structure as the Icream branch and the same flow as the two branches
            ' above.
            strSql = "select a.fpzh,a.fdph,a.fcllx,convert(char(10),flzrq,120) as flzrq,a.fkhmc,a.flxr,a.flxdz,a.flxdh,a.fmobile,a.fsfzh," & vbCrLf
            strSql = strSql & "convert(char(10),a.fbxdqsj,120)as fbxdqsj,convert(char(10),a.fjqzzrq,120)as fjqzzrq,convert(char(10),a.fgcrq,120)as fgcrq,b.fcxmc,a.fclxz,a.fclyt,a.ffdjh,a.fkhh," & vbCrLf
            strSql = strSql & "a.femail,a.fyb,a.fjlrq,a.fclyt,fpydm='' " & vbCrLf
            strSql = strSql & "from " & gPara.gstrSvwName.Trim & ".dbo.tb_cl a with(nolock) " & vbCrLf
            strSql = strSql & "left join " & gPara.gstrSvwName.Trim & ".dbo.tb_cllx b on a.fcllx=b.fcllx " & vbCrLf
            strSql = strSql & "where a.fpzh ='" & TxtFkPzh.Text.ToString.Trim.Replace("'", "''") & "'"

            dt_Cl = DbHelperSQL.Query(strSql).Tables(0)

            If dt_Cl.Rows.Count <> 1 Then
                dt_Cl = Crs.CrsCls.GetCl(TxtFkPzh.Text.ToString.Trim, "", "")
                If dt_Cl Is Nothing Then Exit Sub

                If dt_Cl.Rows.Count <> 1 Then
                    Dim strPzh_Crs As String = ""
                    ' As before, an empty plate goes to the picker when the external lookup found
                    ' nothing.
                    If dt_Cl.Rows.Count > 0 Then strPzh_Crs = TxtFkPzh.Text.ToString.Trim

                    Dim frmCl As New frmLookCl_Crs(strPzh_Crs, "T", "T", "")
                    frmCl.ShowDialog()
                    frmCl.Dispose()
                    If PWTSH.ToString.Trim = "NEW" Then
                        If MsgBox("系统中不存在牌照号为 [" & TxtFkPzh.Text.ToString.Trim & "]的车辆,是否新建?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "系统提示") = MsgBoxResult.No Then
                            TxtFkPzh.Text = PStr_qspzhqz
                            TxtFkPzh.Focus()
                            Exit Sub
                        Else
                            ' Cleared so that an empty PWTSH after the form closes means no
                            ' vehicle was created.
                            PWTSH = ""
                            Dim Frm As New FrmInsureNewKH_Jl(TxtFkPzh.Text.ToString.Trim, "", "")
                            Frm.ShowDialog()
                            Frm.Dispose()
                            If PWTSH = "" Then
                                TxtFkPzh.Text = PStr_qspzhqz
                                TxtFkPzh.Focus()
                                Exit Sub
                            End If
                            strSql = "select a.fpzh,a.fdph,a.fcllx,convert(char(10),flzrq,120) as flzrq,a.fkhmc,a.flxr,a.flxdz,a.flxdh,a.fmobile,a.fsfzh," & vbCrLf
                            strSql = strSql & "convert(char(10),a.fbxdqsj,120)as fbxdqsj,convert(char(10),a.fjqzzrq,120)as fjqzzrq,convert(char(10),a.fgcrq,120)as fgcrq,b.fcxmc,a.fclxz,a.fclyt,a.ffdjh,a.fkhh," & vbCrLf
                            strSql = strSql & "a.femail,a.fyb,a.fjlrq,a.fclyt,fpydm='' " & vbCrLf
                            strSql = strSql & "from " & gPara.gstrSvwName.Trim & ".dbo.tb_cl a with(nolock) " & vbCrLf
                            strSql = strSql & "left join " & gPara.gstrSvwName.Trim & ".dbo.tb_cllx b on a.fcllx=b.fcllx " & vbCrLf
                            ' Loads the newly created vehicle by fdph, taken from PWTSH.
                            strSql = strSql & "where a.fdph ='" & PWTSH.Replace("'", "''") & "'"
                            dt_Cl = DbHelperSQL.Query(strSql).Tables(0)
                        End If
                    Else
                        If PWTSH.ToString.Trim = "" Or PWTSH.ToString.Trim = "NEW" Then
                            TxtFkPzh.Text = PStr_qspzhqz
                            TxtFkPzh.Focus()
                            Exit Sub
                        Else
                            ' Loads the picked vehicle from the Crs system, keyed by the picker's
                            ' value.
                            dt_Cl = Crs.CrsCls.GetCl(PWTSH)
                        End If
                        If dt_Cl Is Nothing Then Exit Sub
                    End If
                End If
            End If
        End If

#End Region

        ' Every successful branch leaves its result in dt_Cl, and only its first row is used. The
        ' plate box is overwritten with the stored fpzh, so a picked or VIN-matched vehicle shows
        ' its own plate.
        str = dt_Cl.Rows(0).Item("fpzh").ToString.Trim
        TxtFkPzh.Text = dt_Cl.Rows(0).Item("fpzh").ToString.Trim
        TxtFkDph.Text = dt_Cl.Rows(0).Item("fdph").ToString.Trim
        TxtFkCllx.Text = dt_Cl.Rows(0).Item("fcllx").ToString.Trim
        txtcxmc.Text = dt_Cl.Rows(0).Item("fcxmc").ToString.Trim
        TxtFkLzrq.Text = dt_Cl.Rows(0).Item("flzrq").ToString.Trim
        TxtFkKhmc.Text = dt_Cl.Rows(0).Item("fkhmc").ToString.Trim
        TxtFkLxr.Text = dt_Cl.Rows(0).Item("flxr").ToString.Trim
        TxtFkLxdh.Text = dt_Cl.Rows(0).Item("flxdh").ToString.Trim
        TxtFkmobile.Text = dt_Cl.Rows(0).Item("fmobile").ToString.Trim
        TxtSfzh.Text = dt_Cl.Rows(0).Item("fsfzh").ToString.Trim
        txtAddress.Text = dt_Cl.Rows(0).Item("flxdz").ToString.Trim
        ' When fclxz is blank, fclyt fills the same combo. Every select list in this handler
        ' includes both columns.
        cmbClxz.Text = dt_Cl.Rows(0).Item("fclxz").ToString.Trim
        If cmbClxz.Text.Trim = "" Then
            cmbClxz.Text = dt_Cl.Rows(0).Item("fclyt").ToString.Trim
        End If

        ' Each date column passes through DateOrToday before it reaches a picker's Value.
        dtpBxdq.Value = DateOrToday(dt_Cl.Rows(0).Item("fbxdqsj"))

        ' Only the default mode fills this picker from fjqzzrq. All other modes reuse fbxdqsj, the
        ' same value as the picker above.
        If Pstr_Icream = "" Or Pstr_Icream = "F" Then
            dtpJqzz.Value = DateOrToday(dt_Cl.Rows(0).Item("fjqzzrq"))
        Else
            dtpJqzz.Value = DateOrToday(dt_Cl.Rows(0).Item("fbxdqsj"))
        End If

        dtpNjrq.Value = DateOrToday(dt_Cl.Rows(0).Item("fgcrq"))


        ' The fee date always starts at dtToday, whatever the vehicle record holds.
        DtpFkFkrq.Value = dtToday
        txtQQ.ReadOnly = False
        txtWxh.ReadOnly = False
        txtEmail.ReadOnly = False

        ' Locking the plate box here is what makes the ReadOnly guard at the top skip every later
        ' validation of this plate.
        TxtFkPzh.ReadOnly = True
        txtAddress.ReadOnly = False
        cmbClxz.Enabled = True
        TxtFkLxdh.ReadOnly = False
        TxtFkmobile.ReadOnly = False
        TxtFkKhmc.ReadOnly = False
        TxtFkLxr.ReadOnly = False
        cmbZy.Enabled = True
        btnXqah.Enabled = True

        ' Fee and card fields stay locked until a vehicle has been loaded, so these can only be
        ' edited for a known vehicle.
        TxtFkIckh.ReadOnly = False
        CmbFkFree.Enabled = True
        TxtFkfy.ReadOnly = False
        CmbFkIsyj.Enabled = True
        CmbSeller.Enabled = True
        CmbFkhj.Enabled = True
        DtpFkYxrq.Enabled = True
        Txtfkremark.ReadOnly = False


        ' Txtfkremark is unlocked twice on this path. That has no further effect because the
        ' second assignment sets the same value.
        TxtSfzh.ReadOnly = False
        Txtfkremark.ReadOnly = False
        cmbFwgw.Enabled = True
        dtpNjrq.Enabled = True

        dtpJqzz.Enabled = True
        dtpBxdq.Enabled = True
        ' The fee and cancel buttons become usable only after a vehicle has been loaded. Any early
        ' Exit Sub above leaves them in their previous state.
        BtnFkCancel.Enabled = True
        BtnFK.Enabled = True
        CmbFkClass.Enabled = True
        btnSet.Enabled = True

        ' These profile controls and buttons are unlocked together with the contact fields.
        cmbsypl.Enabled = True
        cmbXl.Enabled = True
        cmbHyzk.Enabled = True
        btnLxfs.Enabled = True
        btnSwxg.Enabled = True
        btnCyhd.Enabled = True
        btnHdsj.Enabled = True
        btnXsyd.Enabled = True
        ' Focus moves to the card number box, the next field to fill once the vehicle is loaded.
        TxtFkIckh.Focus()

    End Sub
End Class
