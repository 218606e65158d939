''' <summary>
''' Shows the consumption flow records and balances of the one card whose number is passed to the
''' constructor. On load it maps the grid columns to query column names, reads the card's item
''' detail rows for the current company code, binds them to the grid, and then fills the balance
''' boxes. The card number kept in strIckh is read by both the load query and the balance lookup.
''' The strSql field is overwritten by each query. The print button exports the grid, and new grid
''' rows get 1-based numbers in their header cells.
''' </summary>
Public Class frmIcTcls

    ''' <summary>
    ''' Every query filters on this card number, with single quotes doubled before it is put into
    ''' the SQL text.
    ''' </summary>
    Dim strIckh As String = ""
    Dim strSql As String = ""
    Dim strRemark As String = ""
    Dim ds As DataSet

    ''' <summary>
    ''' Load reads strIckh, so the card number has to be stored here before the form is shown.
    ''' </summary>
    Public Sub New(strParaIckh As String)
        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()
        ' 在 InitializeComponent() 调用之后添加任何初始化。
        strIckh = strParaIckh
    End Sub

    Private Sub frmIcTcls_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        ' With auto-generation off, only the designer columns appear, and each DataPropertyName
        ' must match a column name returned by the union query below.
        DgvTcxs.AutoGenerateColumns = False
        Colxmlb.DataPropertyName = "fconsumeType"
        Colxmmc.DataPropertyName = "Fitemname"
        Coldj.DataPropertyName = "fprice"
        Colxmsl.DataPropertyName = "Fqty"
        Colxfjzrq.DataPropertyName = "Flimitdate"
        colCzy.DataPropertyName = "fczy"
        Colbzsm.DataPropertyName = "Fremark"
        colCzsj.DataPropertyName = "fconsumetime"

        ' The first half returns rows with fvalidlimit 'F' and an empty flimitdate; the second
        ' returns 'T' rows with flimitdate as char(10) text in style 120. Both halves list the
        ' same columns, so union all lines them up.
        strSql = "select a.fpackno,a.fitemno,a.fitemtype,a.fitemname,a.fprice,a.fqty,'' as flimitdate,a.fremark," & vbCrLf
        strSql += "a.fmcardno,a.fconsumetime,a.fczy,a.fconsumeType " & vbCrLf
        strSql += "from tb_card_itemdetail_flow a with(nolock) " & vbCrLf
        strSql += "where a.fvalidlimit='F' and a.fcmpno='" & Replace(gPara.gstrSSTCODE.Trim, "'", "''") & "' and Fmcardno='" & Replace(strIckh, "'", "''") & "' " & vbCrLf
        strSql += "union all" & vbCrLf
        strSql += "select a.fpackno,a.fitemno,a.fitemtype,a.fitemname,a.fprice,a.fqty," & vbCrLf
        strSql += "(case when a.flimittype='固定日期' then convert(char(10),a.flimitdate,120) else  convert(char(10),a.flimitdate,120) end) as flimitdate,a.fremark," & vbCrLf
        strSql += "a.fmcardno,a.fconsumetime,a.fczy,a.fconsumeType " & vbCrLf
        strSql += "from tb_card_itemdetail_flow a with(nolock) " & vbCrLf
        strSql += "where a.fvalidlimit='T' and a.fcmpno='" & Replace(gPara.gstrSSTCODE.Trim, "'", "''") & "' and Fmcardno='" & Replace(strIckh, "'", "''") & "' " & vbCrLf
        ' This ORDER BY sorts the combined union result.
        strSql += " order by a.fitemtype,a.fconsumetime" & vbCrLf
        ds = GetDataset(strSql)
        subBindGrid(DgvTcxs, ds.Tables(0))
        ' Print is enabled here only when at least one row came back.
        If ds.Tables(0).Rows.Count > 0 Then
            btnPrint.Enabled = True
        End If
        getCardPointAndMoney()
    End Sub

    Private Sub getCardPointAndMoney()
        ' This local ds shadows the form's field, so the dataset loaded on form load stays bound
        ' to the grid.
        Dim ds As DataSet
        strSql = " select fpoint,fmoney,fgsmoney,fdjmoney,fTotalPoint from tb_card_member with(nolock) where fmcardno='" + Replace(strIckh, "'", "''") + "' and fcmpno='" + Replace(gPara.gstrSSTCODE, "'", "''") + "'"
        ds = GetDataset(strSql)
        ' The boxes are filled only when a member row exists. The four balances come from
        ' GetICMoney by type name, and the total points come from the query row.
        If ds.Tables(0).Rows.Count > 0 Then
            TxtJf.Text = GetICMoney(strIckh.Trim, "积分")
            TxtGsq.Text = GetICMoney(strIckh.Trim, "工时券")
            TxtDjq.Text = GetICMoney(strIckh.Trim, "代金券")
            TxtJe.Text = GetICMoney(strIckh.Trim, "现金")
            ' The fTotalPoint text is passed through CDbl, so it must hold numeric text.
            txtTotalJf.Text = CDbl(ds.Tables(0).Rows(0)("fTotalPoint").ToString.Trim)
        End If
    End Sub

    Private Sub BtnBack_Click(sender As System.Object, e As System.EventArgs) Handles btnBack.Click
        Me.Close()
    End Sub

    Private Sub btnPrint_Click(sender As System.Object, e As System.EventArgs) Handles btnPrint.Click
        Try
            If DgvTcxs.Rows.Count = 0 Then
                Exit Sub
            End If
            Me.Cursor = Cursors.WaitCursor
            ' The button is disabled during the export; Finally restores it and the cursor even
            ' when the export throws.
            btnPrint.Enabled = False
            ExportToExcel(DgvTcxs, Nothing, True, False)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "系统提示")
        Finally
            Me.Cursor = Cursors.Default
            btnPrint.Enabled = True
        End Try
    End Sub

    Private Sub DgvTcxs_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles DgvTcxs.RowsAdded
        ' Adding two rows at index 3 labels them "4" and "5".
        For i As Integer = 0 To e.RowCount - 1
            DgvTcxs.Rows(e.RowIndex + i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            DgvTcxs.Rows(e.RowIndex + i).HeaderCell.Value = (e.RowIndex + i + 1).ToString()
        Next

        ' An insertion shifts the later rows' indices, so they are renumbered the same way.
        For i As Integer = e.RowIndex + e.RowCount To DgvTcxs.Rows.Count - 1
            DgvTcxs.Rows(i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            DgvTcxs.Rows(i).HeaderCell.Value = (i + 1).ToString()
        Next
    End Sub
End Class
