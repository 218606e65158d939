''' <summary>
''' Lists failed SMS records from tb_sendmessage and lets the user resend them in bulk.
''' btnCheck_Click builds a SQL query from the date range, type, card number and pzh filters, stores
''' the result in the form-level dstemp and shows it in dgvMessage. Dxfs reads that same dstemp,
''' turns every row into a new DataTable and hands it to the MessageSend_Reissue dialog. A query
''' that returns rows must therefore come before a reissue, and the button states enforce this:
''' btnDxfs is enabled only while dstemp holds results.
''' </summary>
Public Class frmSmsReissue
    ''' <summary>
    ''' Result of the last successful query. It is shared between btnCheck_Click, which fills it,
    ''' and Dxfs, which reads every row from it.
    ''' </summary>
    Dim dstemp As DataSet
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Puts the form back into query mode: querying is enabled, reissue is disabled, and the grid
    ''' and content box are cleared.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        btnCheck.Enabled = True
        btnCancel.Enabled = False
        btnDxfs.Enabled = False
        txtDxnr.Text = ""
        dgvMessage.DataSource = Nothing
    End Sub

    Private Sub btnCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheck.Click
        Dim dtpStart As Object
        Dim dtpEndTime As Object
        Dim cboName As Object

        Dim str As Object

        dtpStart = dtpBegin.Text
        dtpEndTime = dtpEnd.Text
        cboName = cboType.Text

        dgvMessage.DataSource = Nothing

        ' The fixed fstatus=1 condition below limits results to failed sends, so fstatus1 always
        ' reads as the failure label in these rows.
        str = "select a.fid,a.fcmpno,a.ftype,a.fsubject,a.fcontent,a.fsendmobile,a.fkhmc,a.fpzh,a.fdph,a.flxr,a.flxdh,a.fmobile,a.fsendtime,a.fsendperson,a.fdxph," & vbCrLf
        str &= "case when a.fstatus=0 Then '成功' else '失败' end as fstatus1," & vbCrLf
        ' Drops the card prefix from the displayed card number while fcardno keeps the full value.
        ' For example, with a PIcStart of length 2 and PIcLen 10, the SQL is
        ' substring(a.fmcardno,3,10-2), which gives 8 characters starting after the prefix.
        str &= "substring(a.fmcardno," & PIcStart.Length + 1 & "," & PIcLen.ToString.Trim & "-" & PIcStart.Length.ToString.Trim & ") as fmcardno,fmcardno as fcardno " & vbCrLf
        str &= " from tb_sendmessage a " & vbCrLf
        str &= "where 1=1" & vbCrLf
        str &= "and fstatus=1 " & vbCrLf
        ' The two Object variables hold the pickers' Text values, so this comparison is made on
        ' those strings.
        If dtpStart > dtpEndTime Then
            MsgBox("开始日期不能大于结束日期!", MsgBoxStyle.Exclamation, "系统提示")
            Exit Sub
        Else
            ' The upper bound is one day past the end picker's date and is exclusive, so messages
            ' sent on the end date are included.
            str += " and a.fsendtime>='" + dtpStart + "' and a.fsendtime<'" + dtpEnd.Value.Date.AddDays(1).ToString("yyyy-MM-dd") + "'"
        End If

        ' An empty type selection adds no type filter, so every type is returned.
        If Not String.IsNullOrEmpty(cboName) Then
            ' Doubling single quotes keeps the user's text inside the SQL string literal. The same
            ' is done for the card and pzh filters.
            str += " and a.ftype='" + CStr(cboName).Replace("'", "''") + "'"
        End If
        If txtIckh.Text.Trim <> "" Then
            ' The card-number filter is a substring match on the full stored card number, prefix
            ' included.
            str &= "and a.fmcardno like '%" & txtIckh.Text.Trim.Replace("'", "''") & "%' " & vbCrLf
        End If
        If txtPzh.Text.Trim <> "" Then
            str &= "and a.fpzh like '%" & txtPzh.Text.Trim.Replace("'", "''") & "%' " & vbCrLf
        End If


        dstemp = GetDataset(str)
        ' Only a non-empty result enables reissue. On an empty result dstemp is cleared and the
        ' form stays in query mode.
        If dstemp.Tables(0).Rows.Count <> 0 Then
            dgvMessage.DataSource = dstemp.Tables(0)
            btnCheck.Enabled = False
            btnCancel.Enabled = True
            btnDxfs.Enabled = True
        Else
            dstemp = Nothing
            btnCancel.Enabled = False
            btnDxfs.Enabled = False
            btnCheck.Enabled = True
            MsgBox("没有发现记录!", MsgBoxStyle.Exclamation, "系统提示")
        End If
    End Sub

    Private Sub frmDxcx_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim str As Object

        str = "select fparaname from tb_card_para where fparatype='短信类别'"


        subAddCmb(str, Me.cboType, True)
        ' Only the designer's columns appear. Each one is bound by column name, colStatus to the
        ' computed fstatus1 alias and colHykh to the shortened fmcardno alias.
        dgvMessage.AutoGenerateColumns = False
        coltype.DataPropertyName = "ftype"
        colDxph.DataPropertyName = "fdxph"
        colsendmobile.DataPropertyName = "fsendmobile"
        colsendtime.DataPropertyName = "fsendtime"
        colStatus.DataPropertyName = "fstatus1"
        colkhmc.DataPropertyName = "fkhmc"
        colpzh.DataPropertyName = "fpzh"
        colDph.DataPropertyName = "fdph"
        colLxr.DataPropertyName = "flxr"
        colLxdh.DataPropertyName = "flxdh"
        colmobile.DataPropertyName = "fmobile"
        colContent.DataPropertyName = "fcontent"
        colHykh.DataPropertyName = "fmcardno"
        ' Limits card input to the length shown after the prefix. With PIcLen 10 and a 2-character
        ' PIcStart, that is 8.
        txtIckh.MaxLength = PIcLen - (PIcStart.Trim.Length)
        btnDxfs.Enabled = False
    End Sub

    ''' <summary>
    ''' Numbers the row headers from 1. Rows inserted in the middle shift everything after them, so
    ''' the second loop renumbers the rest. For example, adding 3 rows at index 2 of a 7-row grid
    ''' labels rows 2–4 as "3"–"5", then rows 5–6 as "6"–"7".
    ''' </summary>
    Private Sub dgvMessage_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles dgvMessage.RowsAdded

        For i As Integer = 0 To e.RowCount - 1
            dgvMessage.Rows(e.RowIndex + i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            dgvMessage.Rows(e.RowIndex + i).HeaderCell.Value = (e.RowIndex + i + 1).ToString
        Next i

        For j As Integer = (e.RowIndex + e.RowCount) To dgvMessage.Rows.Count - 1
            dgvMessage.Rows(j).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            dgvMessage.Rows(j).HeaderCell.Value = (j + 1).ToString
        Next
    End Sub

    ''' <summary>
    ''' Copies the message content of the first selected row into txtDxnr. It does nothing when the
    ''' grid is empty or no row is selected.
    ''' </summary>
    Private Sub dgvMessage_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvMessage.CellClick
        If dgvMessage.Rows.Count = 0 Then
            Exit Sub
        End If
        If dgvMessage.SelectedRows.Count = 0 Then
            Exit Sub
        End If

        txtDxnr.Text = dgvMessage.SelectedRows(0).Cells("colContent").Value.ToString.Trim

    End Sub

    ''' <summary>
    ''' Normalises the pzh and card text with QuanJiaoConvert when the box loses focus, before it is
    ''' used in a query.
    ''' </summary>
    Private Sub txtPzh_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtPzh.Validating
        txtPzh.Text = QuanJiaoConvert(txtPzh.Text)
    End Sub

    Private Sub txtIckh_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtIckh.Validating
        txtIckh.Text = QuanJiaoConvert(txtIckh.Text)
    End Sub

    Private Sub btnDxfs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDxfs.Click
        Call Dxfs()
    End Sub
    Private Sub Dxfs()
        Dim cn As Object
        Dim messageTable As DataTable
        Dim row As DataRow
        Dim frm As SendMessage.MessageSend_Reissue
        ' DefaultButton2 makes "No" the default answer, so pressing Enter does not start a
        ' reissue.
        If MsgBox("是否补发短信?", MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.Question, "系统提示") = vbYes Then
            ' An empty SendMessage.SendMessage.sn stops the reissue with a message, before any
            ' table is built.
            If SendMessage.SendMessage.sn = "" Then
                MsgBox("未开通短信权限，请和软件供应商联系！", MsgBoxStyle.Exclamation, "系统提示")
                Exit Sub
            End If

            messageTable = New DataTable
            messageTable.Columns.Add("fchoice")
            messageTable.Columns.Add("khmc")
            messageTable.Columns.Add("pzh")
            messageTable.Columns.Add("dph")
            messageTable.Columns.Add("lxr")
            messageTable.Columns.Add("lxdh")
            messageTable.Columns.Add("sjhm")
            messageTable.Columns.Add("fssjhm")
            messageTable.Columns.Add("rq")
            messageTable.Columns.Add("jxs")
            messageTable.Columns.Add("ljxf")
            messageTable.Columns.Add("csjf")
            messageTable.Columns.Add("ljjf")
            messageTable.Columns.Add("yk")
            messageTable.Columns.Add("sjk")
            messageTable.Columns.Add("sxjf")
            messageTable.Columns.Add("sendtime")
            messageTable.Columns.Add("cmpno")
            messageTable.Columns.Add("sendperson")
            messageTable.Columns.Add("dxph")
            messageTable.Columns.Add("groupCode")
            messageTable.Columns.Add("cardno")
            messageTable.Columns.Add("content")
            messageTable.Columns.Add("dxlb")
            messageTable.Columns.Add("fid")

            ' Takes every row of the last query, not just the rows selected in the grid, and marks
            ' each one as chosen.
            For i As Integer = 0 To dstemp.Tables(0).Rows.Count - 1
                row = messageTable.NewRow
                row("fchoice") = "√"
                row("khmc") = dstemp.Tables(0).Rows(i).Item("fkhmc").ToString
                row("pzh") = dstemp.Tables(0).Rows(i).Item("fpzh").ToString
                row("dph") = dstemp.Tables(0).Rows(i).Item("fdph").ToString
                row("lxr") = dstemp.Tables(0).Rows(i).Item("flxr").ToString
                row("lxdh") = dstemp.Tables(0).Rows(i).Item("flxdh").ToString
                row("sjhm") = dstemp.Tables(0).Rows(i).Item("fmobile").ToString
                ' The mobile number originally sent to is used when present; otherwise it falls
                ' back to the contact phone flxdh.
                If dstemp.Tables(0).Rows(i).Item("fsendmobile").ToString.Trim <> "" Then
                    row("fssjhm") = QuanJiaoConvert(dstemp.Tables(0).Rows(i).Item("fsendmobile").ToString.Trim)
                Else
                    row("fssjhm") = QuanJiaoConvert(dstemp.Tables(0).Rows(i).Item("flxdh").ToString)
                End If
                ' Columns this form has no data for are filled with empty strings so that every
                ' column has a value.
                row("rq") = ""
                row("jxs") = ""
                row("ljxf") = ""
                row("csjf") = ""
                row("ljjf") = ""
                row("yk") = ""
                row("sjk") = ""
                row("sxjf") = ""
                ' Holds only the current time of day, with no date.
                row("sendtime") = Now.TimeOfDay
                row("cmpno") = dstemp.Tables(0).Rows(i).Item("fcmpno").ToString
                row("sendperson") = gPara.gstrUserName
                row("groupCode") = gPara.gstrSSTCODE
                row("dxph") = dstemp.Tables(0).Rows(i).Item("fdxph").ToString
                row("cardno") = dstemp.Tables(0).Rows(i).Item("fcardno").ToString
                row("content") = dstemp.Tables(0).Rows(i).Item("fcontent").ToString
                row("dxlb") = dstemp.Tables(0).Rows(i).Item("ftype").ToString
                row("fid") = dstemp.Tables(0).Rows(i).Item("fid").ToString
                messageTable.Rows.Add(row)
            Next i

            ' The dialog gets the connection string, the reissue table and gPara.gstrSvwName. It
            ' is shown modally and disposed once it closes.
            cn = ConnectStringSVW

            frm = New SendMessage.MessageSend_Reissue(messageTable, cn, gPara.gstrSvwName)
            frm.ShowDialog()
            frm.Dispose()
        End If
    End Sub
End Class
