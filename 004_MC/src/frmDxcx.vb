''' <summary>
''' Queries sent text-message records from tb_sendmessage and shows them in a grid, filtered by
''' send-date range, message type, status and, optionally, the company code picked in cmbSST. On
''' load, Bind fills the type list for the current company and each grid column is bound to a query
''' column. Check runs the query and then disables itself until Cancel is pressed, which clears the
''' grid. Clicking a row copies its message content into txtDxnr.
''' </summary>
Public Class frmDxcx

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Cancel undoes the button state that btnCheck sets at its end, so the form is ready for a
        ' new query.
        btnCheck.Enabled = True
        btnCancel.Enabled = False
        dtpEnd.Value = DateTime.Now
        dgvMessage.DataSource = Nothing
    End Sub

    Private Sub btnCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheck.Click
        ToolStrip1.Focus()
        Dim datBegin As Object = dtpBegin.Text
        Dim tmpds As DataSet
        Dim datEnd As Object = dtpEnd.Text
        Dim strSQL As Object
        Dim stsendtype As Object = cboType.Text
        Dim stsendStatus As Object = cboStatus.Text

        strSQL = "select a.fid,a.fcmpno,a.ftype,a.fsubject,a.fcontent,a.fsendmobile,a.fkhmc,a.fpzh,a.fdph,a.flxr,a.flxdh,a.fmobile,a.fsendtime,a.fsendperson,a.fdxph," & _
                "case when a.fstatus=0 Then '成功' else '失败' end as fstatus1 " & _
                "from tb_sendmessage a "
        ' "where 1=1" lets each optional filter below be appended with a leading "and", whichever
        ' filters apply.
        strSQL = strSQL & "where 1=1"

        ' The pickers' texts are compared, and the query is abandoned before reaching the
        ' database, with the buttons left as they were.
        If datBegin > datEnd Then
            MsgBox("开始日期不能大于结束日期!", MsgBoxStyle.Exclamation, "系统提示")
            Exit Sub
        Else
            ' The upper bound is the day after the end picker's date and is exclusive, so rows
            ' sent on the end day are included.
            strSQL = strSQL + (" and a.fsendtime>='" + datBegin + "' and a.fsendtime<'" + dtpEnd.Value.Date.AddDays(1).ToString("yyyy-MM-dd") + "'")
        End If

        If String.IsNullOrEmpty(stsendtype) = False Then
            ' Single quotes are doubled so a value containing one stays inside the SQL string
            ' literal.
            strSQL = strSQL + (" and a.ftype='" + Replace(CStr(stsendtype), "'", "''") + "'")
        End If
        If String.IsNullOrEmpty(stsendStatus) = False Then
            strSQL = strSQL + (" and a.fstatus='" + Replace(CStr(stsendStatus), "'", "''") + "'")
        End If

        If (cmbSST.Text.Trim() <> "") Then
            ' The combo text is split on "|" and only the trimmed first part is used as the
            ' company code, e.g. "A01 | Depot" gives "A01".
            strSQL = strSQL & ("and a.fcmpno='" & Replace(cmbSST.Text.Trim().Split("|"c)(0).Trim(), "'", "''") & "' ")
        End If
        tmpds = GetDataset(strSQL)

        ' When nothing is found, the grid's source is left unchanged, but the buttons are still
        ' toggled below.
        If (tmpds.Tables(0).Rows.Count <> 0) Then
            dgvMessage.DataSource = tmpds.Tables(0)
        Else
            MsgBox("没有发现记录!", MsgBoxStyle.Exclamation, "系统提示")
        End If

        btnCheck.Enabled = False
        btnCancel.Enabled = True

    End Sub

    Private Sub Bind()
        Dim dsTmp As DataSet
        Dim strSQL As Object

        ' Types are read for the company in gPara.gstrSSTCODE; items are added without clearing
        ' the list first, so repeated calls would add duplicates.
        strSQL = "select fparaname from tb_card_para where fparatype='短信类别' and fcmpno='" & Replace(gPara.gstrSSTCODE.Trim(), "'", "''") & "'"
        dsTmp = GetDataset(strSQL)
        For i As Integer = 0 To dsTmp.Tables(0).Rows.Count - 1
            cboType.Items.Add(dsTmp.Tables(0).Rows(i)("fparaname").ToString())
        Next
    End Sub

    Private Sub frmDxcx_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Bind()

        ' Column generation is off, so only the designer's columns appear, each bound by name;
        ' fstatus1 is the text computed from fstatus in the query.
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
        colsstname.DataPropertyName = "fsstname"
        colContent.DataPropertyName = "fcontent"
    End Sub

    Private Sub dgvMessage_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles dgvMessage.RowsAdded
        For i As Integer = 0 To e.RowCount - 1
            dgvMessage.Rows(e.RowIndex + i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            dgvMessage.Rows(e.RowIndex + i).HeaderCell.Value = (e.RowIndex + i + 1).ToString()
        Next

        ' Rows after the inserted block have shifted down, so they are renumbered too: adding 2
        ' rows at index 3 in a 10-row grid labels rows 3–4 as "4"–"5", then rows 5–9 as "6"–"10".
        For i As Integer = e.RowIndex + e.RowCount To dgvMessage.Rows.Count - 1
            dgvMessage.Rows(i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            dgvMessage.Rows(i).HeaderCell.Value = (i + 1).ToString()
        Next
    End Sub

    Private Sub dgvMessage_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvMessage.CellClick
        If (dgvMessage.Rows.Count = 0) Then
            Exit Sub
        End If
        If (dgvMessage.SelectedRows.Count = 0) Then
            Exit Sub
        End If
        ' The checks above keep SelectedRows(0) from being read when the grid or the selection is
        ' empty.
        txtDxnr.Text = dgvMessage.SelectedRows(0).Cells("colContent").Value.ToString().Trim()
    End Sub
End Class
