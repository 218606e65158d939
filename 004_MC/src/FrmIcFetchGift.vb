''' <summary>The package items a pickup bill (a "P" number) took from the card.</summary>
Public Class FrmIcFetchGift
    Inherits FormBasePage

    ''' <summary>
    ''' Trimmed djh argument; the Load handler filters flow rows by it.
    ''' </summary>
    Private strDjh As String = ""

    Public Sub New(ByVal djh As String, ByVal bzsm As String)
        InitializeComponent()
        strDjh = djh.Trim
        TxtDjh.Text = strDjh
        TxtBzsm.Text = bzsm
        ' Grid columns come from the designer; the lines below bind each one to a field the Load
        ' query returns.
        dgvMx.AutoGenerateColumns = False
        colTcmc.DataPropertyName = "fpackname"
        colXmlb.DataPropertyName = "fitemtype"
        colXmmc.DataPropertyName = "fitemname"
        colDj.DataPropertyName = "fprice"
        colSl.DataPropertyName = "fqty"
        colCzy.DataPropertyName = "fczy"
    End Sub

    Private Sub FrmIcFetchGift_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The values after the SQL fill @p0 and @p1 in order: the current company code and the
        ' stored djh. Rows come back in fno order.
        subBindGrid(dgvMx, GetDataset("select fpackname,fitemtype,fitemname,fprice,fqty,fczy from tb_card_itemdetail_flow with(nolock) where fcmpno=@p0 and fdjh=@p1 order by fno", gPara.gstrSSTCODE.Trim, strDjh).Tables(0))
    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub
End Class
