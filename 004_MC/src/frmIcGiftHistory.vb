''' <summary>Every package item a card was given or used, newest first.</summary>
Public Class frmIcGiftHistory
    Inherits FormBasePage

    Private strCardno As String = ""

    Public Sub New(ByVal cardno As String)
        InitializeComponent()
        ' The trimmed number is both shown in TxtIckh and passed as @p1 on load.
        strCardno = cardno.Trim
        ' Only the designer's columns are shown. Each one binds by DataPropertyName to an alias in
        ' the Load query, so renaming an alias means changing it here too.
        dgvLs.AutoGenerateColumns = False
        colRq.DataPropertyName = "frq"
        colDjh.DataPropertyName = "fdjh"
        colLx.DataPropertyName = "fconsumetype"
        colTcmc.DataPropertyName = "fpackname"
        colXmlb.DataPropertyName = "fitemtype"
        colXmmc.DataPropertyName = "fitemname"
        colSl.DataPropertyName = "fqty"
        colCzy.DataPropertyName = "fczy"
    End Sub

    Private Sub frmIcGiftHistory_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strSql As String
        TxtIckh.Text = strCardno
        ' Style 120 cut to char(16) gives 'yyyy-mm-dd hh:mi', which drops the seconds.
        strSql = "select convert(char(16),fconsumetime,120) as frq,fdjh,fconsumetype,fpackname,fitemtype,fitemname,fqty,fczy " & vbCrLf
        strSql &= "from tb_card_itemdetail_flow with(nolock) where fcmpno=@p0 and fmcardno=@p1 " & vbCrLf
        ' fno desc fixes the order of rows that share the same consume time.
        strSql &= "order by fconsumetime desc,fno desc"
        ' Parameters are positional: the trimmed station code is @p0 and the card number is @p1.
        subBindGrid(dgvLs, GetDataset(strSql, gPara.gstrSSTCODE.Trim, strCardno).Tables(0))
    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub
End Class
