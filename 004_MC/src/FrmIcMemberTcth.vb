''' <summary>
''' Lets an operator find stored-value package issues on member cards and reverse the ticked ones. A
''' search by card number, the txtDph value, an optional date range, or a combination runs bind.
''' bind fills the upper grid, loads the first row's item lines into the lower grid and caches every
''' positive gift line for the same filter in dsMxALL. The shared field ds is the upper grid's
''' source; row clicks and the select-all box write the tick mark into its fsel column. btnTh_Click
''' reads those ticks, may re-read the physical card, confirms totals with the user, then deletes
''' the records and debits the member balances in one transaction. ShowOnOff locks the filters while
''' results are shown and resets them on cancel.
''' </summary>
Public Class FrmIcMemberTcth
    ''' <summary>
    ''' Reused by every query builder; each method overwrites it just before calling the data layer,
    ''' so its value only matters right after being built.
    ''' </summary>
    Dim sql As String = ""
    ''' <summary>
    ''' Result of the last bind; its first table is the upper grid's DataSource and holds the fsel
    ''' tick column that CellClick, chkAll and btnTh_Click read and write.
    ''' </summary>
    Dim ds As DataSet
    ''' <summary>
    ''' Raw card string read during a return, compared with the ticked rows before anything is
    ''' deleted.
    ''' </summary>
    Dim strCardno As String = ""
    ''' <summary>
    ''' Item lines of the single operation currently shown in the lower grid.
    ''' </summary>
    Dim dsMx As DataSet
    ''' <summary>
    ''' Gift lines with positive quantity for the current filter, filled by BindMX_ALL; btnTh_Click
    ''' selects from it by document number to list gifts in the confirmation and the log.
    ''' </summary>
    Dim dsMxALL As DataSet

    ''' <summary>
    ''' The super-user account gets the whole form disabled, so none of the grid setup below runs
    ''' for it. Columns are bound by name with auto-generation off, so each DataPropertyName must
    ''' match an alias produced by bind or bindMx.
    ''' </summary>
    Private Sub FrmIcMemberTcth_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If gPara.gstrUserName.Trim = "超级用户" Then
            MsgBox("超级用户不能开展会员业务,请用其他用户登录!", MsgBoxStyle.Information, "系统提示")
            Me.Enabled = False
            Exit Sub
        End If

        Me.DgvCardPack.AutoGenerateColumns = False
        Me.col_sel.DataPropertyName = "fsel"
        Me.colDjh.DataPropertyName = "foperno"
        Me.colHykh.DataPropertyName = "fmcardno"
        Me.colFkhj.DataPropertyName = "fopertype"
        Me.colFfgsq.DataPropertyName = "fgsmoney"
        Me.colFfdjq.DataPropertyName = "fdjmoney"
        Me.colFfjf.DataPropertyName = "fpoint"
        Me.colJe.DataPropertyName = "fmoney"
        Me.colFfsj.DataPropertyName = "fdate"
        Me.colFfr.DataPropertyName = "fuser"
        Me.colBz.DataPropertyName = "fremark"
        Me.colLp.DataPropertyName = "flps"
        Me.col_sel.ReadOnly = False

        Me.DgvTcmx.AutoGenerateColumns = False
        Me.colDjhMx.DataPropertyName = "fdjh"
        Me.colTcmx.DataPropertyName = "fpackname"
        Me.colXmlb.DataPropertyName = "fitemtype"
        Me.colXmmc.DataPropertyName = "fitemname"
        Me.colSl.DataPropertyName = "fqty"
        Me.colYxq.DataPropertyName = "flimitdate"
        Me.colBz1.DataPropertyName = "fremark"

        ' Card type "C" has no reader, so the read button is hidden and its width is given to the
        ' card box.
        If PIcType = "C" Then
            Me.BtnRead.Visible = False
            Me.TxtHykh.Width = Me.TxtHykh.Width + Me.BtnRead.Width
        End If
        ' The box holds the card number without the PIcStart prefix; for example PIcLen 11 and a
        ' two-character prefix allow 9 characters.
        Me.TxtHykh.MaxLength = PIcLen - PIcStart.Trim.Length
    End Sub

    ''' <summary>
    ''' Numbers row headers from 1. The first loop labels the new rows; the second relabels every
    ''' later row, since an insertion shifts their positions. Example: 3 rows added at index 2 in a
    ''' grid now 6 rows long gives headers 3, 4, 5, then index 5 gets 6.
    ''' </summary>
    Private Sub DgvCardPack_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles DgvCardPack.RowsAdded
        For i As Integer = 0 To e.RowCount - 1
            Me.DgvCardPack.Rows(e.RowIndex + i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            Me.DgvCardPack.Rows(e.RowIndex + i).HeaderCell.Value = (e.RowIndex + i + 1).ToString
        Next
        For i As Integer = e.RowIndex + e.RowCount To Me.DgvCardPack.Rows.Count - 1
            Me.DgvCardPack.Rows(i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            Me.DgvCardPack.Rows(i).HeaderCell.Value = (i + 1).ToString
        Next
    End Sub

    ''' <summary>
    ''' Clears the filters and both grids and re-enables searching.
    ''' </summary>
    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        ShowOnOff("F")
    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The dates only filter the search in bind while this box is checked.
    ''' </summary>
    Private Sub chkFfrq_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFfrq.CheckedChanged
        If Me.chkFfrq.Checked Then
            Me.dtpBeg.Enabled = True
            Me.dtpEnd.Enabled = True
        Else
            Me.dtpBeg.Enabled = False
            Me.dtpEnd.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Reads the card number from the reader chosen by PIcType, validates it through get_cardInfo,
    ''' and leaves the prefix-free number in TxtHykh. Types "T" and "M" use contact reader helpers
    ''' filling 11-character buffers; "F" uses the contactless reader.
    ''' </summary>
    Private Sub BtnRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRead.Click
        Dim ichkh As String = String.Empty

        If PIcType = "T" Then
            If IcDevice_Prepare() = False Then
                MsgBox("读卡失败!请检查读卡器设备是否正确连接!", MsgBoxStyle.Critical, "系统提示")
                Exit Sub
            End If
            rd_beep(10)

            ichkh = Space(11)
            ichkh = rd_GetDataRd4428(27, 11, ichkh, "IC卡号")
            ' A Nothing result from the reader helper means the read failed.
            If ichkh = Nothing Then
                MsgBox("读取IC卡卡号失败!请检查IC卡是否正确插上!", MsgBoxStyle.Critical, "系统提示")
                Exit Sub
            End If
        ElseIf PIcType = "F" Then
            If dev_init() = False Then
                MsgBox("读取[IC卡]失败!请确认[非接触式读卡器]是否正确连接到电脑!", MsgBoxStyle.Critical, "系统提示")
                Exit Sub
            End If
            If m1_getCarNo() = "-1" Then
                MsgBox("读取[IC卡]失败!请确认[IC卡]是否正确放置到[非接触式读卡器]上!", MsgBoxStyle.Critical, "系统提示")
                Exit Sub
            End If

            ichkh = rf_ReadText(36)
            ' A "-1" result or fewer than 11 non-blank characters counts as a failed read;
            ' otherwise only the first 11 characters are kept.
            If ichkh = "-1" Or ichkh.Trim.Length < 11 Then
                MsgBox("读取[IC卡卡号]失败!请确认[IC卡]是否正确放置到[非接触式读卡器]上!", MsgBoxStyle.Critical, "系统提示")
                Exit Sub
            End If
            ichkh = ichkh.Substring(0, 11).Trim
        ElseIf PIcType = "M" Then
            If IcDevice_Prepare() = False Then
                MsgBox("读卡失败!请检查读卡器设备是否正确连接!", MsgBoxStyle.Critical, "系统提示")
                Exit Sub
            End If
            rd_beep(10)

            ichkh = Space(11)
            ichkh = rd_GetDataRd4442(33, 11, ichkh, "IC卡号")
            If ichkh = Nothing Then
                MsgBox("读取IC卡卡号失败!请检查IC卡是否正确插上!", MsgBoxStyle.Critical, "系统提示")
                Exit Sub
            End If
        End If

        ' The reader is closed on both outcomes before leaving.
        If get_cardInfo(ichkh) = False Then
            rf_closeDevice()
            Exit Sub
        Else
            ' Strips the prefix from the raw read; e.g. "AB123456789" with PIcLen 11 and prefix
            ' "AB" gives "123456789".
            Me.TxtHykh.Text = ichkh.Trim.Substring(0, PIcLen).Substring(PIcStart.Trim.Length)
        End If

        rf_closeDevice()
    End Sub

    ''' <summary>
    ''' Looks up the full card number for the current company and accepts it only if the member
    ''' exists, its fstate equals the normal-state text and its validity date is not before today.
    ''' On success it fills TxtHykh without the prefix and txtDph from the member's fdph.
    ''' </summary>
    Private Function get_cardInfo(ByVal strCardPara As String) As Boolean
        sql = " select * from tb_card_member where fmcardno='" & Replace(strCardPara, "'", "''") & "' and fcmpno='" & gPara.gstrSSTCODE.Trim & "'"
        Dim ds As DataSet
        ds = GetDataset(sql)
        If ds.Tables(0).Rows.Count = 0 Then
            Me.TxtHykh.Text = ""
            Me.TxtHykh.Focus()
            MsgBox("系统中不存在卡号为[" & strCardPara.Substring(PIcStart.Trim.Length) & "]的记录！", MsgBoxStyle.Exclamation, "系统提示")
            Return False
        Else
            Dim fstate As String = ds.Tables(0).Rows(0).Item("fstate").ToString.Trim
            If fstate <> "正常" Then
                Me.TxtHykh.Text = ""
                Me.TxtHykh.Focus()
                MsgBox("该卡" & ds.Tables(0).Rows(0).Item("fmcardno").ToString.Trim.Substring(PIcStart.Trim.Length) & "是:[" & fstate & "]状态,请查看！", MsgBoxStyle.Critical, "系统提示")
                Return False
            Else
                Dim fvaliddate As String = String.Empty
                fvaliddate = ds.Tables(0).Rows(0).Item("fvaliddate").ToString.Trim
                ' Both dates are formatted yyyy-MM-dd, so string comparison orders them correctly;
                ' a card valid until today still passes.
                If Format(CDate(fvaliddate), "yyyy-MM-dd") < Format(GetDateTime, "yyyy-MM-dd") Then
                    MsgBox("该卡[" & ds.Tables(0).Rows(0).Item("fmcardno").ToString.Trim.Substring(PIcStart.Trim.Length) & "]已于" & Format(CDate(fvaliddate), "yyyy-MM-dd") & "过期!", MsgBoxStyle.Critical, "系统提示")
                    ' Exit Function returns the Boolean default False, so the caller treats an
                    ' expired card as rejected; unlike the other failures, the box is not cleared.
                    Exit Function
                Else
                    Me.TxtHykh.Text = ds.Tables(0).Rows(0).Item("fmcardno").ToString.Trim.Substring(PIcStart.Trim.Length)
                    Me.txtDph.Text = ds.Tables(0).Rows(0).Item("fdph").ToString.Trim
                    Return True
                End If
            End If
        End If
    End Function

    Private Sub BtnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSelect.Click
        ' Moves focus off the text boxes before their values are read.
        Me.ToolStrip1.Focus()
        If txtDph.Text.Trim = "" And TxtHykh.Text.Trim = "" Then
            MsgBox("会员卡号或底盘号必须填写一项!", MsgBoxStyle.Exclamation, "系统提示")
            Exit Sub
        End If

        ' "T" makes bind tell the user when nothing matches.
        bind("T")
    End Sub

    ''' <summary>
    ''' Builds one row per operation (foperno) for stored-value operations of the current company
    ''' whose member card is in the normal state, summing item quantities per item code into the
    ''' grid's columns. flag "T" shows a message when nothing matches; "F", used after a return,
    ''' stays silent.
    ''' </summary>
    Sub bind(ByVal flag As String)
        ' The SQL substring drops the PIcStart prefix: with a two-character prefix and PIcLen 11
        ' it becomes substring(fmcardno,3,11-2), so the grid's fmcardno is comparable with
        ' TxtHykh.
        sql = "  select distinct '' as fsel, a.foperno, substring(a.fmcardno," & PIcStart.Length + 1 & "," & PIcLen.ToString.Trim & "-" & PIcStart.Length.ToString.Trim & ") as fmcardno,a.foperno, " & vbCrLf
        sql = sql & " a.fopertype,a.fdate,a.fuser,a.fremark,convert(char(16),a.fdate,120) as fdate, " & vbCrLf
        ' Each sum picks one item code, or the gift type for flps, and adds 0.00 otherwise, so an
        ' operation without that item shows zero.
        sql = sql & "   sum(case when b.fitemno='GSQ00001' then b.fqty else 0.00 end)as fgsmoney, " & vbCrLf
        sql = sql & "   sum(case when b.fitemno='DJQ00001' then b.fqty else 0.00 end)as fdjmoney, " & vbCrLf
        sql = sql & "   sum(case when b.fitemno='JF000001' then b.fqty else 0.00 end)as fpoint," & vbCrLf
        sql = sql & "   sum(case when b.fitemno='XJ000001' then b.fqty else 0.00 end)as fmoney, " & vbCrLf
        sql = sql & "   sum(case when b.Fitemtype='礼品' then b.fqty else 0.00 end)as flps " & vbCrLf
        sql = sql & "  from Tb_card_operate a  with(nolock) " & vbCrLf
        sql = sql & "  join tb_card_itemdetail b with(nolock) on a.foperno=b.fdjh  " & vbCrLf
        sql = sql & "  join tb_card_member c   with(nolock) on a.fmcardno=c.fmcardno  and c.fstate='正常'  " & vbCrLf
        sql = sql & " where a.fdpstType='储值' and (b.Fitemtype='礼品' or b.fitemno='XJ000001' or b.fitemno='GSQ00001' or b.fitemno='JF000001' or b.fitemno='DJQ00001') " & vbCrLf
        ' Document numbers containing '#' and zero-quantity lines are excluded.
        sql = sql & " and a.fdjh not like '%#%' and b.fqty<>0.0 " & vbCrLf
        sql = sql & " and a.fcmpno='" & gPara.gstrSSTCODE.Trim & "'  " & vbCrLf
        If txtDph.Text.Trim <> "" Then
            sql = sql & " and c.fdph='" & txtDph.Text.Trim.Replace("'", "''") & "' " & vbCrLf
        End If
        If chkFfrq.Checked Then
            ' Compares dates as yyyy-MM-dd text, so the date pickers' Text must render in that
            ' same format for the range to work.
            sql = sql & "and convert(char(10),a.fdate,120)>='" & dtpBeg.Text.Trim & "' and convert(char(10),a.fdate,120)<='" & Me.dtpEnd.Text.Trim & "' " & vbCrLf
        End If
        If TxtHykh.Text.Trim <> "" Then
            sql = sql & "and substring(a.fmcardno," & PIcStart.Length + 1 & "," & PIcLen.ToString.Trim & "-" & PIcStart.Length.ToString.Trim & ") = '" & TxtHykh.Text.Trim.Replace("'", "''") & "' " & vbCrLf
        End If
        ' Grouping repeats the select list's expressions so each operation collapses to one row.
        sql = sql & " group by a.foperno, substring(a.fmcardno," & PIcStart.Length + 1 & "," & PIcLen.ToString.Trim & "-" & PIcStart.Length.ToString.Trim & "),a.foperno,a.fopertype,a.fdate,a.fuser, " & vbCrLf
        sql = sql & " a.fremark,convert(char(16),a.fdate,120) " & vbCrLf
        ds = GetDatasetNoSchema(sql)
        If ds.Tables(0).Rows.Count = 0 Then
            If flag = "T" Then MsgBox("没有找到满足条件的记录", MsgBoxStyle.Exclamation, "系统提示")
            DgvCardPack.DataSource = Nothing
            DgvTcmx.DataSource = Nothing
        Else
            ' A non-empty result enables the return button, locks the filters, shows the first
            ' operation's item lines and refreshes the gift cache that btnTh_Click depends on.
            btnTh.Enabled = True
            DgvCardPack.DataSource = ds.Tables(0)
            ShowOnOff("T")

            bindMx(CStr(ds.Tables(0).Rows(0).Item("foperno")))
            BindMX_ALL()
        End If

    End Sub

    ''' <summary>
    ''' Loads every positive-quantity gift line for the card and txtDph filters into dsMxALL, with
    ''' no date filter, without binding it to any grid.
    ''' </summary>
    Public Sub BindMX_ALL()
        sql = " select a.fdjh,a.fpackno,a.fpackname,a.fitemtype,a.fitemname,a.fqty,a.flimitdate,a.fremark " & vbCrLf
        sql = sql & " from tb_card_itemdetail a with(nolock)  " & vbCrLf
        sql = sql & "join tb_card_member c on a.fmcardno=c.fmcardno and c.fstate='正常'  " & vbCrLf
        sql = sql & "where a.fcmpno='" & gPara.gstrSSTCODE.Trim & "' and a.fitemtype='礼品' and a.fqty>0 "
        If txtDph.Text.Trim <> "" Then
            sql = sql & " and c.fdph='" & txtDph.Text.Trim.Replace("'", "''") & "' " & vbCrLf
        End If
        If TxtHykh.Text.Trim <> "" Then
            sql = sql & "and substring(a.fmcardno," & PIcStart.Length + 1 & ",11-" & PIcStart.Length.ToString.Trim & ") = '" & TxtHykh.Text.Trim.Replace("'", "''") & "' " & vbCrLf
        End If
        dsMxALL = GetDatasetNoSchema(sql)
    End Sub

    ''' <summary>
    ''' Shows one document's item lines in the lower grid; when none are found, the grid keeps its
    ''' previous source.
    ''' </summary>
    Private Sub bindMx(ByVal strDjh As String)
        sql = " select fdjh,fpackno,fpackname,fitemtype,fitemname,fqty,flimitdate,fremark "
        sql = sql & " from tb_card_itemdetail where fcmpno='" & gPara.gstrSSTCODE.Trim & "' and fdjh='" & Replace(strDjh, "'", "''") & "' "
        dsMx = GetDatasetNoSchema(sql)
        If dsMx.Tables(0).Rows.Count > 0 Then
            DgvTcmx.DataSource = dsMx.Tables(0)
        End If
    End Sub

    Private Sub txtDph_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        txtDph.Text = QuanJiaoConvert(txtDph.Text) '将输入的为全角的都转成半角
        Dim ds As DataSet
        sql = "select fdph from " & gPara.gstrSvwName.Trim & ".dbo.tb_cl with(nolock) where fdph ='" & txtDph.Text.Trim.Replace("'", "''") & "' "
        ds = GetDataset(sql)
        If ds.Tables(0).Rows.Count > 0 Then
        Else
            Dim f As New frmLookCl("", "F", "T", txtDph.Text.Trim)
            f.ShowDialog()
            f.Dispose()
            txtDph.Text = PWTSH.Trim
        End If
    End Sub

    ''' <summary>
    ''' Converts full-width characters to half-width, opens a lookup dialog seeded with the current
    ''' text, and takes the chosen value from the global PWTSH after it closes.
    ''' </summary>
    Private Sub btnXz_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnXz.Click
        txtDph.Text = QuanJiaoConvert(txtDph.Text) '将输入的为全角的都转成半角

        Dim f As New frmLookCl_Tcth(Me.txtDph.Text.Trim)
        f.ShowDialog()
        f.Dispose()
        txtDph.Text = PWTSH.Trim
    End Sub

    ''' <summary>
    ''' "T" locks every filter control while results are displayed; any other value unlocks them,
    ''' clears the card and txtDph boxes, disables the return button and unbinds both grids.
    ''' </summary>
    Private Sub ShowOnOff(ByVal flag As String)
        If flag = "T" Then
            Me.BtnSelect.Enabled = False
            Me.BtnCancel.Enabled = True
            Me.TxtHykh.ReadOnly = True
            Me.BtnRead.Enabled = False
            Me.txtDph.Enabled = False
            Me.BtnSelect.Enabled = False
            Me.chkFfrq.Enabled = False
            Me.dtpBeg.Enabled = False
            Me.dtpEnd.Enabled = False
            Me.btnXz.Enabled = False
        Else
            Me.BtnSelect.Enabled = True
            Me.BtnCancel.Enabled = False
            Me.btnTh.Enabled = False
            Me.TxtHykh.ReadOnly = False
            Me.TxtHykh.Text = ""
            Me.BtnRead.Enabled = True
            Me.txtDph.Enabled = True
            Me.txtDph.Text = ""
            Me.BtnSelect.Enabled = True
            Me.chkFfrq.Enabled = True
            Me.dtpBeg.Enabled = True
            Me.dtpEnd.Enabled = True
            Me.btnXz.Enabled = True
            DgvCardPack.DataSource = Nothing
            DgvTcmx.DataSource = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Column index 1 toggles the tick in ds rather than in the cell: fsel is made writable only
    ''' for the change, then the table is rebound so the grid shows it. Clicking any other column
    ''' loads the selected row's item lines, which needs a selected row to exist.
    ''' </summary>
    Private Sub DgvCardPack_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DgvCardPack.CellClick
        ' Header clicks arrive with RowIndex -1 and are ignored.
        If Me.DgvCardPack.Rows.Count = 0 Or e.RowIndex < 0 Then Exit Sub
        If Me.DgvCardPack.CurrentCell.ColumnIndex = 1 Then '将DATAGRIDVIEW的状态to工作量绑定的DATASET的状态
            Me.ds.Tables(0).Columns("fsel").ReadOnly = False '将状态列转换来改
            If ds.Tables(0).Rows(e.RowIndex).Item("fsel").ToString.Trim.Length = 0 Then '将DATAGRIDVIEW的状态to工作量绑定的DATASET的状态
                ds.Tables(0).Rows(e.RowIndex).Item("fsel") = "√"
            Else
                ds.Tables(0).Rows(e.RowIndex).Item("fsel") = ""
            End If
            Me.ds.Tables(0).Columns("fsel").ReadOnly = True
            Me.DgvCardPack.DataSource = ds.Tables(0)
        ElseIf Me.DgvCardPack.CurrentCell.ColumnIndex >= 0 Then
            bindMx(Me.DgvCardPack.SelectedRows(0).Cells("colDjh").Value.ToString.Trim)
        End If
    End Sub

    ''' <summary>
    ''' Opens the detail form for the selected row's document number as a modal dialog.
    ''' </summary>
    Private Sub DgvCardPack_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DgvCardPack.CellDoubleClick
        If Me.DgvCardPack.Rows.Count = 0 Then Exit Sub
        If Me.DgvCardPack.SelectedRows.Count = 0 Then Exit Sub

        Dim f As New FrmIcMemberTcth_MX(Me.DgvCardPack.SelectedRows(0).Cells("colDjh").Value.ToString.Trim)
        f.ShowDialog()
        f.Dispose()
    End Sub

    ''' <summary>
    ''' Ticks or clears every row, writing the mark both to ds and to grid cell 1, and lifts
    ''' ReadOnly on the column and cell only around each write.
    ''' </summary>
    Private Sub chkAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAll.CheckedChanged
        If Me.DgvCardPack.Rows.Count = 0 Then Exit Sub
        If Me.chkAll.Checked = True Then
            For M As Integer = 0 To Me.DgvCardPack.Rows.Count - 1
                Me.DgvCardPack.Rows(M).Cells(0).ReadOnly = False
                Me.ds.Tables(0).Columns(0).ReadOnly = False
                ds.Tables(0).Rows(M)("fsel") = "√"
                Me.DgvCardPack.Rows(M).Cells(1).Value = "√"
                Me.ds.Tables(0).Columns(0).ReadOnly = True
                Me.DgvCardPack.Rows(M).Cells(0).ReadOnly = True
            Next
        Else
            For M As Integer = 0 To Me.DgvCardPack.Rows.Count - 1
                Me.DgvCardPack.Rows(M).Cells(0).ReadOnly = False
                Me.ds.Tables(0).Columns(0).ReadOnly = False
                Me.DgvCardPack.Rows(M).Cells(1).Value = ""
                ds.Tables(0).Rows(M)("fsel") = ""
                Me.ds.Tables(0).Columns(0).ReadOnly = True
                Me.DgvCardPack.Rows(M).Cells(0).ReadOnly = True
            Next
        End If
        Me.DgvCardPack.Refresh()
    End Sub

    ''' <summary>
    ''' Reverses the ticked package issues. It reads the business parameter and may re-read the
    ''' card. It then checks that something is ticked and that each ticked row belongs to that card,
    ''' totals the selection and asks for confirmation. Finally it deletes and debits inside one
    ''' transaction and writes a log entry.
    ''' </summary>
    Private Sub btnTh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTh.Click
        Dim flag As String = "T" '允许刷卡 flag ="F"
        Me.ToolStrip1.Focus()
        '判断能否退回
        Dim ds As DataSet
        ' The local ds declared here holds only this parameter query and hides the field; the
        ' grid's data is reached through Me.ds below.
        sql = "select * from " & gPara.gstrSvwName.Trim & ".dbo.tb_ywcs with(nolock) where fcsmc='凭卡套餐退回'"
        ds = GetDataset(sql)
        ' When the parameter row is missing, the card must be swiped; otherwise fcsvalue decides,
        ' with "T" requiring a swipe.
        If ds.Tables(0).Rows.Count = 0 Then
            flag = "T"
        Else
            flag = ds.Tables(0).Rows(0).Item("fcsvalue").ToString.Trim
        End If

        ' Swiping is skipped for card type "C" even when the parameter asks for it.
        If flag = "T" And PIcType <> "C" Then '需要刷卡
            If PIcType = "T" Then '天忆
                If IcDevice_Prepare() = False Then
                    MsgBox("读卡失败!请检查读卡器设备是否正确连接!", MsgBoxStyle.Critical, "系统提示")
                    Exit Sub
                End If
                rd_beep(10)

                strCardno = Space(11)
                strCardno = rd_GetDataRd4428(27, 11, strCardno, "IC卡号")
                If strCardno = Nothing Then
                    MsgBox("读取IC卡卡号失败!请检查IC卡是否正确插上!", MsgBoxStyle.Critical, "系统提示")
                    Exit Sub
                End If
            ElseIf PIcType = "F" Then
                If dev_init() = False Then
                    MsgBox("读取[IC卡]失败!请确认[非接触式读卡器]是否正确连接到电脑!", MsgBoxStyle.Critical, "系统提示")
                    Exit Sub
                End If
                If m1_getCarNo() = "-1" Then
                    MsgBox("读取[IC卡]失败!请确认[IC卡]是否正确放置到[非接触式读卡器]上!", MsgBoxStyle.Critical, "系统提示")
                    Exit Sub
                End If

                ' Unlike BtnRead, the result is not cut here; the comparison below takes its first
                ' PIcLen characters.
                strCardno = rf_ReadText(36)
                If strCardno = "-1" Or strCardno.Trim.Length < 11 Then
                    MsgBox("读取[IC卡卡号]失败!请确认[IC卡]是否正确放置到[非接触式读卡器]上!", MsgBoxStyle.Critical, "系统提示")
                    Exit Sub
                End If
            ElseIf PIcType = "M" Then
                If IcDevice_Prepare() = False Then
                    MsgBox("读卡失败!请检查读卡器设备是否正确连接!", MsgBoxStyle.Critical, "系统提示")
                    Exit Sub
                End If
                rd_beep(10)

                strCardno = Space(11)
                strCardno = rd_GetDataRd4442(33, 11, strCardno, "IC卡号")
                If strCardno = Nothing Then
                    MsgBox("读取IC卡卡号失败!请检查IC卡是否正确插上!", MsgBoxStyle.Critical, "系统提示")
                    Exit Sub
                End If
            End If
        End If

        If DgvCardPack.Rows.Count = 0 Then
            MsgBox("请选择要退回的套餐", MsgBoxStyle.Exclamation, "系统提示")
            Exit Sub
        End If
        ' fsel holds the tick or an empty string, so this counts ticked rows.
        If Me.ds.Tables(0).Select("fsel<>''").Length = 0 Then
            MsgBox("请选择要退回的套餐", MsgBoxStyle.Exclamation, "系统提示")
            Exit Sub
        End If
        ' The card read above must be the card of the ticked packages (the grid's fmcardno is without PIcStart).
        If flag = "T" And PIcType <> "C" AndAlso Me.ds.Tables(0).Select("fsel='√' and fmcardno<>'" & Replace(strCardno.Trim.Substring(0, PIcLen).Substring(PIcStart.Trim.Length), "'", "''") & "'").Length > 0 Then
            MsgBox("该卡与之前所读的卡号不一致!", MsgBoxStyle.Critical, "系统提示")
            Exit Sub
        End If

        ' Compute returns DBNull when no row matches the filter, which becomes "0.00"; e.g. two
        ' ticked rows with fgsmoney 50 and 30 give 80. Only non-zero totals appear in the
        ' confirmation.
        Dim strFfgsq As String = IIf(Me.ds.Tables(0).Compute("sum(fgsmoney)", "fsel='√'") Is DBNull.Value, "0.00", Me.ds.Tables(0).Compute("sum(fgsmoney)", "fsel='√'"))
        Dim strFfdjq As String = IIf(Me.ds.Tables(0).Compute("sum(fdjmoney)", "fsel='√'") Is DBNull.Value, "0.00", Me.ds.Tables(0).Compute("sum(fdjmoney)", "fsel='√'"))
        Dim strFfJf As String = IIf(Me.ds.Tables(0).Compute("sum(fpoint)", "fsel='√'") Is DBNull.Value, "0.00", Me.ds.Tables(0).Compute("sum(fpoint)", "fsel='√'"))
        Dim strJe As String = IIf(Me.ds.Tables(0).Compute("sum(fmoney)", "fsel='√'") Is DBNull.Value, "0.00", Me.ds.Tables(0).Compute("sum(fmoney)", "fsel='√'"))
        Dim strMessage As String = String.Empty
        strMessage = "请确认本次套餐退回信息：" & vbCrLf
        If strFfgsq <> "0.00" Then strMessage = strMessage & "工时券：[" & strFfgsq & "] " & vbCrLf
        If strFfdjq <> "0.00" Then strMessage = strMessage & "代金券：[" & strFfdjq & "] " & vbCrLf
        If strFfJf <> "0.00" Then strMessage = strMessage & "积分：[" & strFfJf & "] " & vbCrLf
        If strJe <> "0.00" Then strMessage = strMessage & "储值金额：[" & strJe & "] " & vbCrLf
        '处理礼品
        Dim DR() As DataRow
        Dim strDjh As String = ""
        Dim strLisg As String = ""
        ' Collects gift lines from dsMxALL for each ticked document number; the list is shown to
        ' the user and repeated in the log.
        For X As Integer = 0 To Me.ds.Tables(0).Rows.Count - 1
            If Me.ds.Tables(0).Rows(X).Item("fsel").ToString.Trim = "√" Then
                strDjh = Me.ds.Tables(0).Rows(X)("foperno").ToString.Trim
                DR = dsMxALL.Tables(0).Select("fdjh='" & Replace(strDjh, "'", "''") & "' and fitemtype='礼品'")
                For M As Integer = 0 To DR.Length - 1
                    strLisg = strLisg & "礼品名称：[" & DR(M)("fitemname").ToString.Trim & "],数量为[" & DR(M)("fqty").ToString.Trim & "]；" & vbCrLf
                Next
            End If
        Next
        strMessage = strMessage & strLisg
        strMessage = strMessage & "是否继续? " & vbCrLf
        ' The default button is No, so pressing Enter cancels.
        If MsgBox(strMessage, MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "系统提示") = MsgBoxResult.No Then Exit Sub

        '开始退回
        Try
            ' All deletes and the balance update share one transaction; an exception jumps to the
            ' catch, which only shows a message.
            subBeginTransaction()

            For j As Integer = 0 To Me.ds.Tables(0).Rows.Count - 1
                If Me.ds.Tables(0).Rows(j).Item("fsel") = "√" Then
                    Dim fdjh As String = Me.ds.Tables(0).Rows(j).Item("foperno")
                    sql = "delete from Tb_card_operate where fcmpno='" & gPara.gstrSSTCODE.Trim & "' and Foperno='" & Replace(fdjh, "'", "''") & "' "
                    subExcuteSQL(sql)

                    ' Only lines with positive quantity are removed from the detail and flow
                    ' tables.
                    sql = "delete from tb_card_itemdetail where fcmpno='" & gPara.gstrSSTCODE.Trim & "' and fdjh='" & Replace(fdjh, "'", "''") & "' and fqty>0"
                    subExcuteSQL(sql)

                    sql = "delete from tb_card_itemdetail_flow where fcmpno='" & gPara.gstrSSTCODE.Trim & "' and fdjh='" & Replace(fdjh, "'", "''") & "' and fqty>0 "
                    subExcuteSQL(sql)
                End If
            Next
            ' Subtracts the selected totals from the member's balances, with points also taken
            ' from fTotalPoint. The card is rebuilt by prefixing PIcStart to the fmcardno of the
            ' grid's first row.
            sql = " update Tb_card_member set fpoint=fpoint-'" & strFfJf & "', "
            sql = sql & " fgsmoney=fgsmoney-" & strFfgsq & ", "
            sql = sql & " fdjmoney=fdjmoney-" & strFfdjq & ", "
            sql = sql & " fmoney=fmoney-" & strJe & ", "
            sql = sql & " fTotalPoint=fTotalPoint- " & strFfJf
            sql = sql & " where fcmpno='" & gPara.gstrSSTCODE.Trim & "' and fmcardno='" & Replace(PIcStart & Me.ds.Tables(0).Rows(0).Item("fmcardno"), "'", "''") & "' "
            subExcuteSQL(sql)

            subEndTransaction()

            MsgBox("套餐退回成功!", MsgBoxStyle.Information, "系统提示")
            Dim strContent As String = String.Empty
            strContent = "卡号为[" + Me.ds.Tables(0).Rows(0).Item("fmcardno").Trim + "]的会员卡被操作员" + gPara.gstrUserName.Trim + "进行了套餐退回操作，" & vbCrLf
            strContent = strContent & "本次套餐退回详细信息为：" & vbCrLf
            strContent = strContent & "工时券：[" & strFfgsq & "] " & vbCrLf
            strContent = strContent & "代金券：[" & strFfdjq & "] " & vbCrLf
            strContent = strContent & "积分：[" & strFfJf & "] " & vbCrLf
            strContent = strContent & "储值金额：[" & strJe & "]! " & vbCrLf
            If strLisg.Trim <> "" Then strContent = strContent & strLisg
            WriteSysLog("套餐退回", strContent, "套餐退回")
            ' Rebinding with "F" refreshes silently; when no rows remain, the grids are cleared
            ' but the filters stay locked.
            bind("F")

        Catch ex As Exception
            MsgBox("套餐退回失败!", MsgBoxStyle.Exclamation, "系统提示")
        End Try

    End Sub

    ''' <summary>
    ''' Numbers the item-line grid's headers the same way as the package grid's.
    ''' </summary>
    Private Sub DgvTcmx_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles DgvTcmx.RowsAdded
        For i As Integer = 0 To e.RowCount - 1
            Me.DgvTcmx.Rows(e.RowIndex + i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            Me.DgvTcmx.Rows(e.RowIndex + i).HeaderCell.Value = (e.RowIndex + i + 1).ToString
        Next
        For i As Integer = e.RowIndex + e.RowCount To Me.DgvTcmx.Rows.Count - 1
            Me.DgvTcmx.Rows(i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            Me.DgvTcmx.Rows(i).HeaderCell.Value = (i + 1).ToString
        Next
    End Sub

End Class
