''' <summary>
''' A member-card query window: the user filters cards by an optional card-number range and a fpzh
''' fragment, and BtnQueryJj_Click runs one SQL query that joins each card with its class name and
''' its summed unexpired points, then shows the rows in DgvDown. A successful query locks the filter
''' controls until Cancel clears the grid and unlocks them. BtnJjOper opens FrmIcDownNew for the
''' selected card and then re-runs the same query so the grid reflects any changes. Card numbers are
''' shown and typed without the PIcStart prefix, and the prefix is added back wherever a full number
''' is needed.
''' </summary>
Public Class FrmIcClassChangeNew

    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' When the form receives Enter, focus moves forward to the next control, including
        ' controls nested in containers, without wrapping past the last one.
        If e.KeyChar = Chr(13) Then SelectNextControl(ActiveControl, True, False, True, False)

    End Sub
   
    Private Sub FrmIcClassChangeNew_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' This account is refused member operations, so the whole form is disabled and the grid is
        ' never set up.
        If gPara.gstrUserName.Trim = "超级用户" Then
            MsgBox("超级用户不能开展会员业务,请用其他用户登录!", MsgBoxStyle.Information, "系统提示")
            Me.Enabled = False
            Exit Sub
        End If
        ''初始化DGV 控件
        DgvDown.AutoGenerateColumns = False

        ColJjcllx.DataPropertyName = "fcllx"
        ColJjClsno.DataPropertyName = "fclsname"
        ColJjDph.DataPropertyName = "fdph"
        ColJjfkrq.DataPropertyName = "fissudate"
        ColJjIckh.DataPropertyName = "fmcardno"
        ColJjkhmc.DataPropertyName = "fkhmc"
        ColJjknjf.DataPropertyName = "fpoint"
        colTotalPoint.DataPropertyName = "ftotalpoint"
        ColJjlzrq.DataPropertyName = "flzrq"
        ColJjPzh.DataPropertyName = "fpzh"
        ColJjyxrq.DataPropertyName = "fvaliddate"
        ''限制卡号长度
        TxtJjIckh_start.MaxLength = PIcLen - PIcStart.Length
        TxtJjIckh_end.MaxLength = PIcLen - PIcStart.Length


    End Sub

    Private Sub BtnJjOper_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnJjOper.Click
        If DgvDown.RowCount > 0 Then
            ' The grid holds the card number without its prefix, so PIcStart is put back in front
            ' to pass the full number, together with the card's class name.
            Dim frm As New MC.FrmIcDownNew(PIcStart.Trim & DgvDown.CurrentRow.Cells("coljjickh").Value.ToString.Trim, "", DgvDown.CurrentRow.Cells("ColJjClsno").Value.ToString.Trim)
            frm.ShowDialog()
            ' The handler is called directly, so the query runs even though its button is
            ' disabled, and it reuses the locked filter values. If nothing matches now, only the
            ' message appears and the grid is not rebound.
            BtnQueryJj_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub BtnQueryJj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnQueryJj.Click
        Dim ds As DataSet
        Dim strSql As String
        ' Every query is limited to the current company, and any single quote in its code is
        ' doubled.
        Dim strWhere As String = " where 1=1 and a.fcmpno='" & Replace(gPara.gstrSSTCODE.Trim, "'", "''") & "' "

        ''如果按卡查询
        If ChkJjIckh.Checked Then
            If TxtJjIckh_start.Text.Trim = "" Then
                MsgBox("请输入查询的开始卡号!", MsgBoxStyle.Information, "系统提示")
                TxtJjIckh_start.Focus()
                Exit Sub
            ElseIf TxtJjIckh_end.Text.Trim = "" Then
                MsgBox("请输入查询的结束卡号!", MsgBoxStyle.Information, "系统提示")
                TxtJjIckh_end.Focus()
                Exit Sub
            End If
        
        End If


        
        strSql = "select a.fcllx,a.fclsno,isnull(b.fclsname,'')as fclsname,a.fdph,convert(char(10),a.fissudate,120) as fissudate," & vbCrLf
        ' This strips the prefix from the stored number: with a 4-character prefix and PIcLen 16,
        ' it takes 12 characters starting at position 5.
        strSql = strSql & "substring(a.fmcardno," & PIcStart.Length + 1 & "," & PIcLen.ToString.Trim & "-" & PIcStart.Length.ToString.Trim & ") as fmcardno,a.fkhmc,cast(isnull(f.fpoint,0.00) as numeric(18,2))as fpoint,a.ftotalpoint," & vbCrLf
        ' A 1900-01-01 date is shown as blank rather than as a date.
        strSql = strSql & "case when convert(char(10),a.flzrq,120)='1900-01-01' then '' else convert(char(10),a.flzrq,120) end as flzrq, " & vbCrLf
        strSql = strSql & "a.fpzh,convert(char(10),a.fvaliddate,120) as fvaliddate,a.fljfy " & vbCrLf
        strSql = strSql & "from tb_card_member a with(nolock) " & vbCrLf
        strSql = strSql & "left join tb_card_class b with(nolock) on a.fcmpno=b.fcmpno and a.fclsno=b.fclsno " & vbCrLf
        ' Points are the sum of price times quantity over item rows named as points, grouped per
        ' company and card, and a card with no such rows gets 0.00.
        strSql = strSql & "left join (select fcmpno,Fmcardno,sum(case when fitemname='积分' then fprice*fqty else 0.00 end) as fpoint," & vbCrLf
        strSql = strSql & "sum(case when fitemname='工时券' then fprice*fqty else 0.00 end) as fgsmoney," & vbCrLf
        strSql = strSql & "sum(case when fitemname='代金券' then fprice*fqty else 0.00 end) as fdjmoney," & vbCrLf
        strSql = strSql & "sum(case when fitemtype='现金' then fprice*fqty else 0.00 end) as fmoney " & vbCrLf
        strSql = strSql & "from Tb_card_ItemDetail with(nolock) " & vbCrLf
        ' Items without a limit always count, and limited items count only while their limit date
        ' is today or later, compared as yyyy-mm-dd text.
        strSql = strSql & "where (fvalidlimit='F' or (fvalidlimit='T' and convert(char(10),flimitdate,120)>=convert(char(10),getdate(),120)))" & vbCrLf
        strSql = strSql & "group by fcmpno,Fmcardno ) as f  on a.Fmcardno=f.Fmcardno and a.fcmpno=f.fcmpno " & vbCrLf
        strSql = strSql + strWhere & vbCrLf

        ' Both bounds are inclusive and are compared as prefixed strings.
        If ChkJjIckh.Checked AndAlso TxtJjIckh_start.Text.Trim <> "" Then
            strSql = strSql & " and a.fmcardno>='" & Replace(PIcStart.Trim & TxtJjIckh_start.Text.Trim, "'", "''") & "'"
        End If
        If ChkJjIckh.Checked AndAlso TxtJjIckh_end.Text.Trim <> "" Then
            strSql = strSql & " and a.fmcardno<='" & Replace(PIcStart.Trim & TxtJjIckh_end.Text.Trim, "'", "''") & "'"
        End If


        ' This filter applies whether or not the card box is checked and matches the text anywhere
        ' in fpzh.
        If TxtJjpzh.Text.Trim <> "" Then
            strSql = strSql & " and a.fpzh like '%" & Replace(TxtJjpzh.Text.Trim, "'", "''") & "%'"
        End If

        ds = GetDataset(strSql)

        If ds.Tables(0).Rows.Count = 0 Then
            MsgBox("没有找到满足条件的记录!", MsgBoxStyle.Exclamation, "系统提示")
        Else
            ' Binding locks the criteria and the query button so the grid and the filters stay
            ' consistent until Cancel.
            subBindGrid(DgvDown, ds.Tables(0))
            DgvDown.ReadOnly = True
            BtnQueryJj.Enabled = False
            BtnJjOper.Enabled = True
            BtnJjCancel.Enabled = True
            ChkJjIckh.Enabled = False
            TxtJjIckh_start.ReadOnly = True
            TxtJjIckh_end.ReadOnly = True
            TxtJjpzh.ReadOnly = True

        End If
    End Sub

    Private Sub ChkJjIckh_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkJjIckh.CheckedChanged
        If ChkJjIckh.Checked = True Then
            TxtJjIckh_start.ReadOnly = False
            TxtJjIckh_end.ReadOnly = False
        Else
            TxtJjIckh_start.ReadOnly = True
            TxtJjIckh_end.ReadOnly = True
        End If
    End Sub

    Private Sub BtnJjCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnJjCancel.Click
        ' Unbinding the grid lets the next query start empty, but the fpzh text is kept for reuse.
        DgvDown.DataSource = Nothing
        TxtJjIckh_start.Text = ""
        TxtJjIckh_end.Text = ""
        TxtJjIckh_end.ReadOnly = True
        TxtJjIckh_start.ReadOnly = True
        TxtJjpzh.ReadOnly = False

        BtnJjCancel.Enabled = False
        BtnJjOper.Enabled = False
        BtnQueryJj.Enabled = True
        ChkJjIckh.Enabled = True

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' The tree's list view is refreshed before closing so it shows any changes made through
        ' this form.
        fTree.BindListView()
        Me.Close()
    End Sub

    Private Sub TxtJjpzh_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TxtJjpzh.Validating
        ' Validating runs when focus leaves the box, so the text has already passed through
        ' QuanJiaoConvert before the query reads it.
        TxtJjpzh.Text = QuanJiaoConvert(TxtJjpzh.Text)

    End Sub

    Private Sub TxtJjIckh_start_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TxtJjIckh_start.Validating
        TxtJjIckh_start.Text = QuanJiaoConvert(TxtJjIckh_start.Text)

    End Sub

    Private Sub TxtJjIckh_end_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TxtJjIckh_end.Validating
        TxtJjIckh_end.Text = QuanJiaoConvert(TxtJjIckh_end.Text)

    End Sub


End Class
