''' <summary>
''' Searches Tb_card_Recm_Operation for the current company code in gPara.gstrSSTCODE and shows the
''' matching rows in dgvdj and the counts per frecmperson and foperationtype in dgvhz. The filters
''' come from txtJsr, txtpzh and txtJsyw, plus a date range on fregistedate that applies only while
''' CbXsrq is checked. btnCheck runs bind and locks the filter controls. btnCancel unlocks them and
''' clears both grids. Either grid can then be exported to Excel.
''' </summary>
Public Class FrmIcRecm_OperationCheck

    ''' <summary>
    ''' Enter acts like Tab here. With tabStopOnly False and wrap False, focus moves forward to the
    ''' next selectable control and stops at the last one.
    ''' </summary>
    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = ChrW(Keys.Enter) Then
            SelectNextControl(Me.ActiveControl, True, False, True, False)
        End If
    End Sub

    Private Sub FrmIcRecm_OperationCheck_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Column generation is off, so only the designer columns appear. Each DataPropertyName
        ' must match a field name selected in bind, or that column stays empty.
        dgvdj.AutoGenerateColumns = False
        coloperationid.DataPropertyName = "foperationid"
        coloperationtype.DataPropertyName = "foperationtype"
        colregister.DataPropertyName = "fregister"
        colregistedate.DataPropertyName = "fregistedate"
        colrecmpzh.DataPropertyName = "frecmpzh"
        colrecmperson.DataPropertyName = "frecmperson"
        colrecmcustomname.DataPropertyName = "frecmcustomname"
        colsalesman.DataPropertyName = "fsalesman"
        colconcid.DataPropertyName = "fconcid"
        colconcdate.DataPropertyName = "fconcdate"
        colconcperson.DataPropertyName = "fconcperson"
        colconcpzh.DataPropertyName = "fconcpzh"
        colconcvin.DataPropertyName = "fconcvin"
        colconccustomname.DataPropertyName = "fconccustomname"
        colbzsm.DataPropertyName = "fbzsm"
        dgvhz.AutoGenerateColumns = False
        colrecmpersonhj.DataPropertyName = "frecmperson"
        coloperationtypehj.DataPropertyName = "foperationtype"
        colcount.DataPropertyName = "fcount"
        ' Sets the date pickers' enabled state to match the checkbox's starting state.
        CbXsrq_CheckedChanged(Nothing, Nothing)
    End Sub

    Private Sub btnCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheck.Click
        ' Moving focus away from a filter box lets its Validated handler convert the text before
        ' bind reads it.
        ToolStrip1.Focus()
        bind()
        ' The filters stay locked while results are shown, so the grids always match the visible
        ' criteria until btnCancel unlocks them.
        CbXsrq.Enabled = False
        dtpEnd.Enabled = False
        dtpBeg.Enabled = False
        txtJsr.ReadOnly = True
        btnJsyw.Enabled = False
        txtpzh.ReadOnly = True
        btnCheck.Enabled = False
        btnExit.Enabled = False
        btnCancel.Enabled = True
        btnPrint.Enabled = True
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Try
            ExportToExcel(dgvdj, Nothing, True, False)
        Catch ex As Exception
            MsgBox("信息导出失败!", MsgBoxStyle.Critical, "系统提示")
            WriteErrorText(ex.ToString.Trim)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        txtJsr.ReadOnly = False
        txtpzh.ReadOnly = False
        btnJsyw.Enabled = True
        CbXsrq.Enabled = True
        ' btnCheck disabled both date pickers regardless of the checkbox, so this call re-enables
        ' them only if CbXsrq is still checked.
        CbXsrq_CheckedChanged(Nothing, Nothing)
        btnCheck.Enabled = True
        btnExit.Enabled = True
        btnCancel.Enabled = False
        btnPrint.Enabled = False
        dgvdj.DataSource = Nothing
        dgvhz.DataSource = Nothing
        Lblsl.Text = ""
        CbXsrq.Focus()
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Sub bind()
        ' Every clause starts with "and" and ends with a space or line break. This lets the
        ' clauses be added after the fixed fcmpno condition without tokens running together. An
        ' empty string adds no filter.
        Dim strWhere As String = ""
        Dim strSql As String = ""
        Dim strSql2 As String = ""
        ' Doubling single quotes keeps the typed text inside the SQL literal. The surrounding %
        ' signs make this a substring match.
        If txtJsr.Text.Trim <> "" Then strWhere += "and frecmperson like '%" + txtJsr.Text.Trim.Replace("'", "''") + "%' " + vbCrLf
        If txtpzh.Text.Trim <> "" Then strWhere += "and frecmpzh like '%" + txtpzh.Text.Trim.Replace("'", "''") + "%' " + vbCrLf
        ' The selected types are a '|'-separated list. Wrapping both sides in '|' matches each
        ' type as a whole list item: "A|B" becomes "|A|B|", and type "B" matches because "|B|" is found.
        If txtJsyw.Text.Trim <> "" Then strWhere += "and charindex('|'+foperationtype +'|','|" + txtJsyw.Text.Trim.Replace("'", "''") + "|')>0 " + vbCrLf

        If CbXsrq.Checked = True Then
            ' Style 120 formats the date as yyyy-mm-dd, and char(10) keeps only that date part.
            ' Both ends are inclusive, and the comparison is textual, so it relies on the picker
            ' text having the same form.
            strWhere += "and convert(char(10),fregistedate,120)>='" + dtpBeg.Text.Trim + "' and convert(char(10),fregistedate,120)<='" + dtpEnd.Text.Trim + "' "
        End If
        strSql = "select foperationid,foperationtype,fregister,fregistedate,frecmpzh,frecmperson," + vbCrLf
        strSql += "frecmcustomname,fsalesman,fconcid,fconcdate,fconcperson,fconcpzh,fconcvin," + vbCrLf
        strSql += "fconccustomname,fbzsm from Tb_card_Recm_Operation with(nolock) where fcmpno='" + gPara.gstrSSTCODE.Trim + "' " + vbCrLf
        strSql += strWhere

        ' Both queries share strWhere, so each group's count matches the detail rows. For example,
        ' three rows for one person with one type give a single summary row with fcount 3.
        strSql2 = "select frecmperson,foperationtype,count(*) as fcount from Tb_card_Recm_Operation with(nolock) where fcmpno='" + gPara.gstrSSTCODE.Trim + "' " + vbCrLf
        strSql2 += strWhere
        strSql2 += "group by frecmperson,foperationtype "

        Dim DsResult As DataSet = GetDataset(strSql)
        Call subBindGrid(dgvdj, DsResult.Tables(0))

        Dim DsResult2 As DataSet = GetDataset(strSql2)
        Call subBindGrid(dgvhz, DsResult2.Tables(0))

        ' The label reports the number of rows in the detail grid, not the summary grid.
        Lblsl.Text = "共有 " & dgvdj.Rows.Count & " 条记录"
    End Sub

    Private Sub CbXsrq_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CbXsrq.CheckedChanged
        If CbXsrq.Checked = True Then
            dtpBeg.Enabled = True
            dtpEnd.Enabled = True
        Else
            dtpBeg.Enabled = False
            dtpEnd.Enabled = False
        End If
    End Sub

    Private Sub btnJsyw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJsyw.Click
        If txtJsyw.Text Is Nothing Then
            txtJsyw.Text = "''"
        End If
        ' After the lookup dialog closes, txtJsyw takes the value of PWTSH, which bind treats as
        ' the '|'-separated type list.
        Dim frmLook As New frmLookItemNew("JSYW", txtJsyw.Text, "")
        frmLook.ShowDialog()
        txtJsyw.Text = PWTSH
        frmLook.Dispose()
    End Sub

    Private Sub btnHz_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHz.Click
        Try
            ExportToExcel(dgvhz, Nothing, True, False)
        Catch ex As Exception
            MsgBox("汇总信息导出失败!", MsgBoxStyle.Critical, "系统提示")
            WriteErrorText(ex.ToString.Trim)
        End Try
    End Sub

    Private Sub txtpzh_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtpzh.Validated
        ' The trimmed text goes through QuanJiaoConvert when the box loses focus, so bind reads
        ' the converted value.
        txtpzh.Text = QuanJiaoConvert(txtpzh.Text.Trim)
    End Sub

    Private Sub txtJsr_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtJsr.Validated
        txtJsr.Text = QuanJiaoConvert(txtJsr.Text.Trim)
    End Sub

    Private Sub dgvdj_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvdj.CellDoubleClick
        ' Double-clicks on an empty grid or on a header (index below zero) are ignored. Only the
        ' column with the remarks header opens frmLookBzsm, which shows that cell's value.
        If dgvdj.Rows.Count = 0 Then
        Else
            If e.ColumnIndex < 0 OrElse e.RowIndex < 0 Then Exit Sub
            If Not dgvdj.Columns(e.ColumnIndex).HeaderText = "备注说明" Then Exit Sub
            Dim frmSz As New frmLookBzsm("BZSM", dgvdj.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString)
            frmSz.ShowDialog()
            frmSz.Dispose()
        End If
    End Sub

End Class
