''' <summary>
''' Shows the item-detail rows of tb_card_itemdetail for one document number, given to the
''' constructor, and the current company code. On load, the grid columns are mapped to the query's
''' fields and bind runs the query. RowsAdded keeps the row headers numbered from 1.
''' </summary>
Public Class FrmIcMemberTcth_MX

    Dim strDjh As String = ""
    Dim strSql As String = ""
    Dim ds As System.Data.DataSet

    Sub New(ByVal strTcDjh As String)

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        strDjh = strTcDjh.Trim
    End Sub

    ''' <summary>
    ''' Labels the inserted rows and every row after them, so headers stay consecutive; two rows
    ''' added at index 3 become 4 and 5.
    ''' </summary>
    Private Sub DgvTcmx_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles DgvTcmx.RowsAdded
        Dim idx As Integer = 0
        For idx = 0 To e.RowCount - 1
            Me.DgvTcmx.Rows(e.RowIndex + idx).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            Me.DgvTcmx.Rows(e.RowIndex + idx).HeaderCell.Value = (e.RowIndex + idx + 1).ToString
        Next idx
        For idx = e.RowIndex + e.RowCount To Me.DgvTcmx.Rows.Count - 1
            Me.DgvTcmx.Rows(idx).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            Me.DgvTcmx.Rows(idx).HeaderCell.Value = (idx + 1).ToString
        Next idx
    End Sub

    Private Sub FrmIcMemberTcth_MX_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Only the designer columns appear, so fpackno is fetched but never shown.
        DgvTcmx.AutoGenerateColumns = False
        colDjh.DataPropertyName = "fdjh"
        colTcmx.DataPropertyName = "fpackname"
        colXmlb.DataPropertyName = "fitemtype"
        colXmmc.DataPropertyName = "fitemname"
        colSl.DataPropertyName = "fqty"
        colYxq.DataPropertyName = "flimitdate"
        colBz.DataPropertyName = "fremark"

        bind()
    End Sub

    Private Sub bind()
        strSql = " select fdjh,fpackno,fpackname,fitemtype,fitemname,fqty,flimitdate,fremark "
        ' Single quotes are doubled so both values stay inside their SQL string literals.
        strSql += " from tb_card_itemdetail where fcmpno='" & modPublic.gPara.gstrSSTCODE.Trim.Replace("'", "''") & "' and fdjh='" & strDjh.Replace("'", "''") & "' "
        ds = modPublic.GetDataset(strSql)
        ' When nothing matches, no data source is set and the grid stays empty.
        If ds.Tables(0).Rows.Count > 0 Then
            DgvTcmx.DataSource = ds.Tables(0)
        End If
    End Sub


    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        ' Shown as a dialog, the caller disposes it once ShowDialog returns (on Mono a dialog
        ' disposed inside its own ShowDialog leaves the program's windows disabled).
        If Not Modal Then Me.Dispose()
        Me.Close()
    End Sub
End Class
