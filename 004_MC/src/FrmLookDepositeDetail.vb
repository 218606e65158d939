''' <summary>A stored-value bill (an "A" number): its amount and the package items it put on the card.</summary>
Public Class FrmLookDepositeDetail
    Inherits FormBasePage

    ''' <summary>
    ''' Bill number, trimmed here. Both queries in Load filter on it together with the company code.
    ''' </summary>
    Private strDjh As String = ""

    Public Sub New(ByVal djh As String, ByVal bzsm As String, ByVal ywlx As String)
        InitializeComponent()
        strDjh = djh.Trim
        TxtDjh.Text = strDjh
        TxtBzsm.Text = bzsm
        TxtYwlx.Text = ywlx
        ' With AutoGenerateColumns off, the grid shows only these six designer columns, each bound
        ' by name to a column that the Load query returns.
        dgvMx.AutoGenerateColumns = False
        colTcmc.DataPropertyName = "fpackname"
        colXmlb.DataPropertyName = "fitemtype"
        colXmmc.DataPropertyName = "fitemname"
        colDj.DataPropertyName = "fprice"
        colSl.DataPropertyName = "fqty"
        colYxq.DataPropertyName = "fyxq"
    End Sub

    Private Sub FrmLookDepositeDetail_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strSql As String
        ' @p0 takes the company code and @p1 the bill number, in that order. If no operation row
        ' matches, TxtJe keeps its designer value.
        Dim ds As DataSet = GetDataset("select fconsumemoney from tb_card_operate with(nolock) where fcmpno=@p0 and foperno=@p1", gPara.gstrSSTCODE.Trim, strDjh)
        If ds.Tables(0).Rows.Count > 0 Then TxtJe.Text = ds.Tables(0).Rows(0)("fconsumemoney").ToString
        strSql = "select fpackname,fitemtype,fitemname,fprice,fqty," & vbCrLf
        ' The validity date appears as yyyy-mm-dd (style 120) only when fvalidlimit is 'T';
        ' otherwise the cell is blank.
        strSql &= "case when fvalidlimit='T' then convert(char(10),flimitdate,120) else '' end as fyxq " & vbCrLf
        strSql &= "from tb_card_itemdetail_flow with(nolock) where fcmpno=@p0 and fdjh=@p1 order by fno"
        subBindGrid(dgvMx, GetDataset(strSql, gPara.gstrSSTCODE.Trim, strDjh).Tables(0))
    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub
End Class
