''' <summary>What a card holds now: its package items with a quantity left, and their expiry.</summary>
Public Class FrmIcGiftMx
    Inherits FormBasePage

    Private strCardno As String = ""

    Public Sub New(ByVal title As String, ByVal cardno As String)
        InitializeComponent()
        Me.Text = title
        ' Trimmed card number; Load shows it and filters item rows by it.
        strCardno = cardno.Trim
        dgvMx.AutoGenerateColumns = False
        colTcmc.DataPropertyName = "fpackname"
        colXmlb.DataPropertyName = "fitemtype"
        colXmmc.DataPropertyName = "fitemname"
        colDj.DataPropertyName = "fprice"
        colSl.DataPropertyName = "fqty"
        colYxq.DataPropertyName = "fyxq"
    End Sub

    Private Sub FrmIcGiftMx_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strSql As String
        TxtIckh.Text = strCardno
        strSql = "select fpackname,fitemtype,fitemname,fprice,fqty," & vbCrLf
        ' Expiry text is shown only for rows whose fvalidlimit is T, as yyyy-MM-dd from style 120.
        ' Other rows get an empty string.
        strSql &= "case when fvalidlimit='T' then convert(char(10),flimitdate,120) else '' end as fyxq " & vbCrLf
        ' fqty>0 drops items that are used up, so only what is left on the card is listed. @p0 and
        ' @p1 take the company code and the card number.
        strSql &= "from tb_card_itemdetail with(nolock) where fcmpno=@p0 and fmcardno=@p1 and fqty>0 " & vbCrLf
        strSql &= "order by fitemtype,flimitdate"
        subBindGrid(dgvMx, GetDataset(strSql, gPara.gstrSSTCODE.Trim, strCardno).Tables(0))
    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub
End Class
