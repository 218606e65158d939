''' <summary>The settled work orders of a plate (and chassis or customer when given) in the dealer system, newest first.</summary>
Public Class frmquery_servicehis
    Inherits FormBasePage

    ''' <summary>
    ''' Trimmed in the constructor; an empty chassis or customer number drops that condition.
    ''' </summary>
    Private strPzh As String = "", strDph As String = "", strKhh As String = ""

    Public Sub New(ByVal pzh As String, ByVal dph As String, ByVal khh As String)
        InitializeComponent()
        strPzh = pzh.Trim
        strDph = dph.Trim
        strKhh = khh.Trim
        dgvWts.AutoGenerateColumns = False
        colWtsh.DataPropertyName = "fwtsh"
        colXlrq.DataPropertyName = "fxlrq"
        colXllx.DataPropertyName = "fxllx"
        colYwjd.DataPropertyName = "fywjd"
        colGls.DataPropertyName = "fgls"
        colJsdjh.DataPropertyName = "fjsdjh"
        colJsrq.DataPropertyName = "fjsrq"
        colZje.DataPropertyName = "fzje"
    End Sub

    Private Sub frmquery_servicehis_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strSql As String
        txtPzh.Text = strPzh
        txtDph.Text = strDph
        ' Style 120 turns the dates into yyyy-mm-dd text, and a NULL settlement date shows as ''.
        strSql = "select a.fwtsh,convert(char(10),a.fxlrq,120) as fxlrq,a.fxllx,a.fywjd,a.fgls,a.fjsdjh," & vbCrLf
        strSql &= "isnull(convert(char(10),a.fjsrq,120),'') as fjsrq,a.fzje " & vbCrLf
        ' gstrSvwName is the connection's own database, as set by OpenConnect.
        strSql &= "from " & gPara.gstrSvwName.Trim & ".dbo.tb_jswts a with(nolock) " & vbCrLf
        ' When @p1 or @p2 is '', that clause is true, so only the plate filters.
        strSql &= "where a.fpzh=@p0 and (@p1='' or a.fdph=@p1) and (@p2='' or a.fkhh=@p2) order by a.fxlrq desc"
        ' subBindGrid clears DataSource before binding, so the grid refreshes.
        subBindGrid(dgvWts, GetDataset(strSql, strPzh, strDph, strKhh).Tables(0))
    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub
End Class
