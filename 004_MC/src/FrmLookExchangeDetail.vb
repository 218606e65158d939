''' <summary>What an exchange bill (an "E" number) gave out.</summary>
Public Class FrmLookExchangeDetail
    Inherits FormBasePage

    Private strDjh As String = ""

    Public Sub New(ByVal djh As String)
        InitializeComponent()
        strDjh = djh.Trim
        TxtDjh.Text = strDjh
        ' Only these six bound columns appear, since AutoGenerateColumns is off.
        dgvMx.AutoGenerateColumns = False
        colItem.DataPropertyName = "fitem"
        colType.DataPropertyName = "ftype"
        colPrice.DataPropertyName = "fprice"
        colValue.DataPropertyName = "fvalue"
        colPzh.DataPropertyName = "fpzh"
        colYxq.DataPropertyName = "fyxq"
    End Sub

    Private Sub FrmLookExchangeDetail_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strSql As String
        ' frq has no grid column. It feeds only TxtRq below.
        strSql = "select fitem,ftype,fprice,fvalue,fpzh,convert(char(10),flimitdate,120) as fyxq,convert(char(10),fexchangedate,120) as frq " & vbCrLf
        strSql &= "from tb_card_exchangedetail with(nolock) where fcmpno=@p0 and fconsumedjh=@p1 order by fid"
        Dim dt As DataTable = GetDataset(strSql, gPara.gstrSSTCODE.Trim, strDjh).Tables(0)
        ' The date comes from the first row in fid order. With no rows, TxtRq is left unchanged
        ' and the grid binds an empty table.
        If dt.Rows.Count > 0 Then TxtRq.Text = dt.Rows(0)("frq").ToString
        subBindGrid(dgvMx, dt)
    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub
End Class
