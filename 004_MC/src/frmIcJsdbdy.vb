' Looks up a member card for settlement, either by vehicle plate number or by IC card number, and
' shows the card holder, vehicle and card class on the form. Both lookup boxes validate through
' get_cardInfo, which queries the card table and rejects missing, expired or non-normal cards,
' then fills the display boxes and the private balance fields. A successful lookup enables the
' print and cancel buttons, and the plate path also unlocks the amount boxes. strSuccFlag is
' shared state: get_cardInfo clears it on entry and sets it to "F" on some failures, and the
' validating handlers read it afterwards.
Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Imports System.Math
Imports System.Windows.Forms.SendKeys

Partial Public Class frmIcJsdbdy
    Inherits FormBasePage

#Region "属性声明"
    Friend WithEvents tx_gshj As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents tx_xlclhj As System.Windows.Forms.TextBox
    Friend WithEvents tx_qthj As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtRemark As System.Windows.Forms.TextBox
    Friend WithEvents BtnRead As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents tx_ssqthj As System.Windows.Forms.TextBox
    Friend WithEvents ED_XSPJJE As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtXsyhl As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents tx_xsclhj As System.Windows.Forms.TextBox
    Friend WithEvents btnPrint_dj As System.Windows.Forms.ToolStripButton
    Private WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents txt_CardJf As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
#End Region

#Region " 变量定义"
    ''' <summary>
    ''' Set to "" at the start of every get_cardInfo call and to "F" when the card is not found or
    ''' not in normal state; the expiry check returns False without touching it.
    ''' </summary>
    Private strSuccFlag As String
    ''' <summary>
    ''' Class number (fclsno) of the last card loaded; InitValue does not clear it, so it keeps that
    ''' value until the next successful lookup.
    ''' </summary>
    Private strClass As String
    Private lnAddPoint As Double         '新增积分
    Private lnOldPoint As Double            '原积分
    Private lnNewPoint As Double            '新积分(原积分+新增积分)
    Private lnljfy As Double             '累计消费
    Private lnGsmoney As Double             '挂失金额
    Private lnDjmoney As Double             '定金金额
    Private lnMoney As Double               '余额
    ''' <summary>
    ''' Like ldValiddate below, filled only by a successful lookup and not reset by InitValue.
    ''' </summary>
    Private khh As String                   '客户号
    Private ldValiddate As String           '有效期至
    Private pNumCardGSQ As Double             '已挂失次数
    Private pNumCardDJQ As Double             '已冻结次数
    Private pNumCardJE As Double              '卡金额
    Private pNumCardJF_JE As Double           '卡积分金额
#End Region

#Region "内部函数"

    ''' <summary>
    ''' Turns Enter into a move to the next control, so data entry can proceed without Tab.
    ''' SelectNextControl is called forward, over controls with or without a tab stop, into nested
    ''' containers, and without wrapping past the last control. txtRemark is excluded so that Enter
    ''' stays with the remark box.
    ''' </summary>
    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = Chr(13) And Not Me.ActiveControl.Name = "txtRemark" Then
            SelectNextControl(ActiveControl, True, False, True, False)
        End If
    End Sub

    ''' <summary>
    ''' Returns every display and amount box to its empty state and zeroes the numeric card fields;
    ''' called on load and on cancel. Amount boxes get "0.00" rather than "" so that later numeric
    ''' reads of them have a number to parse.
    ''' </summary>
    Public Sub InitValue()
        TxtXkIckh.Text = ""
        TxtXkClass.Text = ""
        txtXkpzh.Text = ""
        txtXkcllx.Text = ""
        txtXkDph.Text = ""
        TxtXklxdh.Text = ""
        TxtXklzrq.Text = ""
        txtxkmobile.Text = ""
        TxtXkkhmc.Text = ""
        txtXklxr.Text = ""

        txtGsyhl.Text = "0.00"
        txtPjyhl.Text = "0.00"
        txtXsyhl.Text = "0.00"

        txtJsdjh.Text = ""
        txtWtsh.Text = ""
        tx_gshj.Text = "0.00"      '挂失合计
        tx_xlclhj.Text = "0.00"    '销料差价合计
        tx_xsclhj.Text = "0.00"    '新领差价合计
        tx_qthj.Text = "0.00"      '其他合计
        txt_CardJf.Text = "0.00"   '消费积分
        ED_GSF.Text = "0.00"       '挂失费
        ED_XLPJJE.Text = "0.00"    '销料配件金额
        ED_XSPJJE.Text = "0.00"    '新领配件金额
        tx_ssqthj.Text = "0.00"    '实收其他金额
        Ed_Zje.Text = "0.00"       '总计金额
        ED_YHJE.Text = "0.00"      '优惠金额
        Ed_bcyszk.Text = "0.00"    '本次应收管理费
        ED_SKJE.Text = "0.00"      '实收金额
        txt_cardGsq.Text = "0.00"  '会员卡挂失费
        txt_cardGsqDk.Text = "0.00"  '会员卡挂失费抵扣
        txt_cardDjq.Text = "0.00"  '会员卡冻结费
        txt_CardXj.Text = "0.00"   '会员卡协积
        txtRemark.Text = ""

        txtGsyh.Text = "0.00"
        txtclyh.Text = "0.00"

        lnGsmoney = 0
        lnDjmoney = 0
        lnMoney = 0
        lnAddPoint = 0
        lnOldPoint = 0
        lnNewPoint = 0
        lnljfy = 0
        pNumCardGSQ = 0
        pNumCardDJQ = 0
        pNumCardJE = 0
        pNumCardJF_JE = 0
    End Sub

    ''' <summary>
    ''' The "超级用户" account is refused: the whole form is disabled and InitValue is not run.
    ''' </summary>
    Private Sub frmIcJsdbdy_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If gPara.gstrUserName.Trim = "超级用户" Then
            MsgBox("超级用户不能开展会员业务,请用其他用户登录!", 64, "系统提示")
            Me.Enabled = False
            Exit Sub
        End If

        txtWtsh.ReadOnly = False
        Call InitValue()

        ' Users type only the part of the card number after the PIcStart prefix, so the box allows
        ' the full card length minus the prefix; TxtXkIckh_Validating puts the prefix back before
        ' querying.
        TxtXkIckh.MaxLength = PIcLen - PIcStart.Length

        txtWtsh.Focus()
    End Sub


    ''' <summary>
    ''' Puts the form back to its waiting state: print and cancel are switched off, read is switched
    ''' back on, and all boxes and balances are cleared.
    ''' </summary>
    Private Sub BtnXkCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnXkCancel.Click
        BtnXkCancel.Enabled = False
        BtnPrint.Enabled = False
        btnPrint_dj.Enabled = False
        BtnRead.Enabled = True
        txtWtsh.ReadOnly = False
        Call InitValue()
        txtWtsh.Focus()
    End Sub

    Private Sub txtXkpzh_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtXkpzh.Validating
        ' Once a card is loaded this box is read-only, so leaving it does not run the lookup
        ' again.
        If txtXkpzh.ReadOnly = True Then Exit Sub
        If txtXkpzh.Text.ToString.Trim <> "" Then
            ' A False return (missing, expired or non-normal card) is folded into strSuccFlag, so
            ' the single check below also covers the expiry case.
            If get_cardInfo(txtXkpzh.Text.ToString.Trim, "PZH", "XK") = False Then strSuccFlag = "F"

            If strSuccFlag = "F" Then
                txtXkpzh.Text = ""
                Exit Sub
            End If

            BtnPrint.Enabled = True
            btnPrint_dj.Enabled = True
            BtnXkCancel.Enabled = True

            ' Both lookup keys are locked so the loaded card cannot be swapped, and the amount
            ' boxes become editable.
            TxtXkIckh.ReadOnly = True
            txtXkpzh.ReadOnly = True
            txtWtsh.ReadOnly = False
            tx_gshj.ReadOnly = False
            tx_xlclhj.ReadOnly = False
            tx_xsclhj.ReadOnly = False
            tx_qthj.ReadOnly = False
            ED_SKJE.ReadOnly = False
            txtWtsh.Focus()

        End If
    End Sub

    Private Sub TxtXkIckh_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TxtXkIckh.Validating
        ' Skipped once a plate lookup has locked this box.
        If TxtXkIckh.ReadOnly = True Then Exit Sub
        If TxtXkIckh.Text.ToString.Trim.Trim <> "" Then
            ' The prefix is trimmed and prepended, e.g. prefix "AB" and typed "1234" query card
            ' "AB1234". Only strSuccFlag is checked after this call, so it catches the not-found
            ' and bad-state cases.
            Call get_cardInfo(PIcStart.Trim + TxtXkIckh.Text.ToString.Trim, "ICKH", "XK")
            If strSuccFlag = "F" Then
                TxtXkIckh.Text = ""
                Exit Sub
            End If

            ' The same query runs a second time; its return value catches the expiry case, which
            ' returns False without setting strSuccFlag. In that case the typed number is kept and
            ' the buttons stay as they were.
            If get_cardInfo(PIcStart.Trim + TxtXkIckh.Text.ToString.Trim, "ICKH", "XK") = False Then Exit Sub

            BtnPrint.Enabled = True
            btnPrint_dj.Enabled = True
            BtnXkCancel.Enabled = True
            txtXkpzh.ReadOnly = True
            txtWtsh.Focus()

        End If
    End Sub

    ''' <summary>
    ''' strFlag selects the key column: "ICKH" matches fmcardno, and any other value matches fPZH.
    ''' strParaFromFlag selects the checks and form filling, and only "XK" does anything; any other
    ''' value skips all checks and returns True. Returns False after showing a message when no row
    ''' exists, the card has expired, or its state is not "正常".
    ''' </summary>
    Private Function get_cardInfo(ByVal strCardPara As String, ByVal strFlag As String, ByVal strParaFromFlag As String) As Boolean
        Dim sqlYHZ As String, sqlyhz_where As String
        Dim dsYHZ As DataSet
        Dim strfstate As String
        Dim strCardState As String = ""
        strSuccFlag = ""
        If strFlag = "ICKH" Then
            ' The two queries differ only in the WHERE column. Vehicle details come from tb_cl in
            ' the database named by gstrSvwName, joined on plate number, and the class name is
            ' joined within the same company.
            sqlyhz_where = " select a.fmcardno,a.fcardnoold,a.Fclsno,convert(char(10),a.fissudate,120) as fissudate, " + vbCrLf
            sqlyhz_where = sqlyhz_where & "convert(char(10),a.fvaliddate,120) as fvaliddate,a.ffree,a.Fcardmoney,a.fdeposit,a.fdpstmoney,a.fprocess," + vbCrLf
            sqlyhz_where = sqlyhz_where & "a.fstate,a.fuser,c.fpzh,c.fdph,c.fcllx, convert(char(10),c.flzrq,120) as flzrq," + vbCrLf
            sqlyhz_where = sqlyhz_where & "c.fkhh,c.fkhmc, c.Flxr,c.Flxdh, c.Fmobile,a.fremark,a.Fgsmoney,a.Fdjmoney,a.Fpoint,a.Fmoney,b.fclsname,a.fljfy,a.fTotalPoint " + vbCrLf
            sqlyhz_where = sqlyhz_where & "from tb_card_member a with(nolock) " + vbCrLf
            sqlyhz_where = sqlyhz_where & "left join tb_card_class b with(nolock) on a.fclsno=b.fclsno and a.fcmpno=b.fcmpno " + vbCrLf
            sqlyhz_where = sqlyhz_where & "left join " & gPara.gstrSvwName.Trim & ".dbo.tb_cl c on a.fpzh=c.fpzh " + vbCrLf
            ' Single quotes in the key are doubled so they stay inside the SQL literal. Results
            ' are limited to the logged-in company (fcmpno). Ordering by fstate decides which row
            ' is used when several match, because only Rows(0) is read.
            sqlYHZ = sqlyhz_where & "where a.fmcardno='" & strCardPara.Replace("'", "''") & "' and a.fcmpno='" & gPara.gstrSSTCODE.Trim & "' order by a.fstate"
        Else
            sqlyhz_where = "select a.fmcardno,a.fcardnoold,a.Fclsno,convert(char(10),a.fissudate,120) as fissudate, " + vbCrLf
            sqlyhz_where = sqlyhz_where & "convert(char(10),a.fvaliddate,120) as fvaliddate,a.ffree,a.Fcardmoney,a.fdeposit,a.fdpstmoney,a.fprocess," + vbCrLf
            sqlyhz_where = sqlyhz_where & "a.fstate, a.fuser, c.fpzh, c.fdph,c.fcllx, convert(char(10),c.flzrq,120) as flzrq, " + vbCrLf
            sqlyhz_where = sqlyhz_where & "c.fkhh,c.fkhmc, c.Flxr,c.Flxdh, c.Fmobile,a.fremark,a.Fgsmoney,a.Fdjmoney,a.Fpoint,a.Fmoney,b.fclsname,a.fljfy,a.fTotalPoint  " + vbCrLf
            sqlyhz_where = sqlyhz_where & "from tb_card_member a with(nolock) " + vbCrLf
            sqlyhz_where = sqlyhz_where & "left join tb_card_class b with(nolock) on a.fclsno=b.fclsno and a.fcmpno=b.fcmpno " + vbCrLf
            sqlyhz_where = sqlyhz_where & "left join " & gPara.gstrSvwName.Trim & ".dbo.tb_cl c on a.fpzh=c.fpzh " + vbCrLf
            sqlYHZ = sqlyhz_where & "where a.fPZH='" & strCardPara.Replace("'", "''") & "' and a.fcmpno='" & gPara.gstrSSTCODE.Trim & "' order by a.fstate"
        End If

        dsYHZ = GetDataset(sqlYHZ)


        Select Case strParaFromFlag
            Case "XK"
                If strFlag = "PZH" Then
                    If dsYHZ.Tables(0).Rows.Count = 0 Then
                        txtXkpzh.Text = ""
                        txtXkpzh.Focus()
                        strSuccFlag = "F"
                        MsgBox("系统中不存在牌照号为[" & strCardPara & "]的会员卡记录!", 48, "系统提示")
                        Return False
                    End If

                    ' fvaliddate arrives as yyyy-mm-dd text (CONVERT style 120), which CDate
                    ' parses.
                    strCardState = dsYHZ.Tables(0).Rows(0)("fvaliddate").ToString().Trim()
                    ' Compared against today's date with no time part, so a card whose
                    ' valid-through day is today still passes.
                    If CDate(strCardState) < GetDateTime.Date Then
                        MsgBox("该会员卡号已过期，请去续卡！", 48, "系统提示")
                        Return False
                    End If

                    strfstate = dsYHZ.Tables(0).Rows(0)("fstate").ToString().Trim()
                    If strfstate <> "正常" Then
                        TxtXkIckh.Text = ""
                        TxtXkIckh.Focus()
                        strSuccFlag = "F"
                        ' The stored card number includes the PIcStart prefix; Substring removes
                        ' it so the message shows the number as the user types it.
                        MsgBox("该卡是" & dsYHZ.Tables(0).Rows(0)("fmcardno").ToString().Trim().Substring(PIcStart.Trim.Length) & ":[" & strfstate & "]状态,请查看！", 16, "系统提示")
                        Return False
                    End If
                End If

                If strFlag = "ICKH" Then
                    If dsYHZ.Tables(0).Rows.Count = 0 Then
                        TxtXkIckh.Text = ""
                        TxtXkIckh.Focus()
                        strSuccFlag = "F"
                        MsgBox("系统中不存在卡号为[" & strCardPara.Substring(PIcStart.Trim.Length) & "]的记录!", 48, "系统提示")
                        Return False
                    End If
                    strCardState = dsYHZ.Tables(0).Rows(0)("fvaliddate").ToString().Trim()

                    If CDate(strCardState) < GetDateTime.Date Then
                        MsgBox("该会员卡号已过期，请去续卡！", 48, "系统提示")
                        Return False
                    End If

                    strfstate = dsYHZ.Tables(0).Rows(0)("fstate").ToString().Trim()
                    If strfstate <> "正常" Then
                        TxtXkIckh.Text = ""
                        TxtXkIckh.Focus()
                        strSuccFlag = "F"
                        MsgBox("该卡是:" & dsYHZ.Tables(0).Rows(0)("fmcardno").ToString().Trim().Substring(PIcStart.Trim.Length) & "[" & strfstate & "]状态,请核对!", 16, "系统提示")
                        Return False
                    End If
                End If

                ' Reached only when every check for the chosen key has passed; all fields are
                ' taken from the first row.
                TxtXkIckh.Text = dsYHZ.Tables(0).Rows(0)("fmcardno").ToString().Trim().Substring(PIcStart.Trim.Length)
                TxtXkClass.Text = dsYHZ.Tables(0).Rows(0)("fclsno").ToString().Trim() + "|" + dsYHZ.Tables(0).Rows(0)("fclsname").ToString().Trim()
                txtXkpzh.Text = dsYHZ.Tables(0).Rows(0)("fpzh").ToString().Trim()
                txtXkDph.Text = dsYHZ.Tables(0).Rows(0)("fdph").ToString().Trim()
                txtXkcllx.Text = dsYHZ.Tables(0).Rows(0)("fcllx").ToString().Trim()
                TxtXklzrq.Text = dsYHZ.Tables(0).Rows(0)("flzrq").ToString().Trim()
                TxtXkkhmc.Text = dsYHZ.Tables(0).Rows(0)("fkhmc").ToString().Trim()
                txtXklxr.Text = dsYHZ.Tables(0).Rows(0)("flxr").ToString().Trim()
                TxtXklxdh.Text = dsYHZ.Tables(0).Rows(0)("flxdh").ToString().Trim()
                txtxkmobile.Text = dsYHZ.Tables(0).Rows(0)("fmobile").ToString().Trim()

                ' Each amount is formatted to two decimals and parsed back, rounding it, e.g.
                ' 12.3456 becomes "12.35" and then 12.35.
                lnOldPoint = CDbl(Format(CDbl(dsYHZ.Tables(0).Rows(0)("fpoint").ToString().Trim()), "###0.00"))
                lnljfy = CDbl(Format(CDbl(dsYHZ.Tables(0).Rows(0)("fljfy").ToString().Trim()), "###0.00"))
                lnGsmoney = CDbl(Format(CDbl(dsYHZ.Tables(0).Rows(0)("fgsmoney").ToString().Trim()), "###0.00"))
                lnDjmoney = CDbl(Format(CDbl(dsYHZ.Tables(0).Rows(0)("fdjmoney").ToString().Trim()), "###0.00"))
                lnMoney = CDbl(Format(CDbl(dsYHZ.Tables(0).Rows(0)("fmoney").ToString().Trim()), "###0.00"))

                khh = dsYHZ.Tables(0).Rows(0)("fkhh").ToString().Trim()
                ldValiddate = dsYHZ.Tables(0).Rows(0)("fvaliddate").ToString().Trim()
                strClass = dsYHZ.Tables(0).Rows(0)("fclsno").ToString().Trim()

        End Select
        Return True
    End Function


    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shows the service history for the loaded plate in a modal window and disposes of it once it
    ''' closes; does nothing while no plate is shown.
    ''' </summary>
    Private Sub BtnYeQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnYeQuery.Click
        If txtXkpzh.Text.Trim = "" Then Exit Sub
        Dim frmView As frmquery_servicehis
        frmView = New frmquery_servicehis(txtXkpzh.Text.Trim, "", "")
        frmView.ShowDialog()
        frmView.Dispose()
    End Sub

#End Region


    ''' <summary>
    ''' InitializeComponent creates the controls declared in this class, so it must run before any
    ''' handler touches them.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()

    End Sub
End Class
