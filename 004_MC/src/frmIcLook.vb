''' <summary>
''' Picks any number of entries of one list (the kind the caller names) with ticks. The entries
''' passed in ("A|B" or "'A','B'") start ticked. OK hands back the ticked codes through PWTSH as
''' "'A','B'"; Cancel hands back what was passed in, so the caller's box keeps its value.
''' </summary>
Public Class frmIcLook
    Inherits FormBasePage

    ''' <summary>
    ''' The kind as passed, trimmed here. LookSql and ParaType compare it upper-cased, so "xqah" and
    ''' "XQAH" pick the same list.
    ''' </summary>
    Protected mKind As String = ""
    ''' <summary>
    ''' The selection exactly as passed in. It is parsed at load to tick rows, and handed back
    ''' unchanged by Cancel.
    ''' </summary>
    Protected mSel As String = ""

    Public Sub New(ByVal kind As String, ByVal sel As String, ByVal flag As String)
        InitializeComponent()
        mKind = kind.Trim
        mSel = sel
        ' Setting PWTSH here means that closing the window any other way than the two buttons also
        ' leaves it at the passed-in value.
        PWTSH = sel
    End Sub

    ''' <summary>The codes (column fvalue) and names (column fname) of the list of each kind.</summary>
    Private Function LookSql() As String
        ' Tables named with this prefix are read through the database name in gPara. Tables
        ' without it are read from the current database.
        Dim svw As String = gPara.gstrSvwName.Trim & ".dbo."
        Select Case mKind.ToUpper
            Case "HYJB", "HYJBDJ"
                ' str() pads the number to the right, so both trims are needed for the code to
                ' equal the trimmed tokens taken from mSel.
                Return "select rtrim(ltrim(str(fclsno))) as fvalue,fclsname as fname from tb_card_class with(nolock) where fcmpno=@p0 order by fclsno"
            Case "XLLX"
                Return "select distinct fxllx as fvalue,fxllx as fname from " & svw & "tb_xllx with(nolock) order by fxllx"
            Case "CXDL", "CXDLXZ"
                Return "select distinct fcxdl as fvalue,fcxdl as fname from " & svw & "tb_crmcxdl with(nolock) order by fcxdl"
            Case "CLLX"
                Return "select distinct fcllx as fvalue,fcllx as fname from " & svw & "tb_cllx with(nolock) order by fcllx"
            Case "SYRY"
                Return "select fname as fvalue,fname as fname from sys_user with(nolock) order by fuserid"
            Case "SYYW", "JSYW", "YWLX_CZDH"
                Return "select fopername as fvalue,fopername as fname from tb_card_operation with(nolock) where fcmpno=@p0 order by fno"
            Case "BKCL", "FKHJ"
                Return "select foperatetype as fvalue,foperatetype as fname from tb_card_operatetype with(nolock) where fcmpno=@p0 order by fpxh"
            Case "HYZTDJ"
                Return "select fstate as fvalue,fstate as fname from tb_card_state with(nolock) where fcmpno=@p0 order by fno"
            Case "XLGW"
                Return "select distinct fgwh as fvalue,fxlnr as fname from " & svw & "tb_jsxlgw with(nolock) where fgwh<>'' order by fgwh"
            Case "SYPJ"
                Return "select distinct fpjdm as fvalue,fpjmc as fname from " & svw & "tb_wgckmx with(nolock) where fpjdm<>'' order by fpjdm"
        End Select
        ' Any kind not listed above lands here. Load always passes the station as @p0 and
        ' ParaType() as @p1, and only this query reads @p1.
        Return "select fparaname as fvalue,fparaname as fname from tb_card_para with(nolock) where fcmpno=@p0 and fparatype=@p1 order by forder"
    End Function

    ''' <summary>The tb_card_para list of the member's profile boxes.</summary>
    Private Function ParaType() As String
        Select Case mKind.ToUpper
            Case "XQAH" : Return "兴趣爱好"
            Case "QWLXFS" : Return "期望联系方式"
            Case "SWXG" : Return "上网目的"
            Case "CYHD" : Return "希望参与活动"
            Case "HDSJ" : Return "希望活动时间"
            Case "XSYD" : Return "希望优惠方式"
            Case "CONCLXZ" : Return "车辆性质"
        End Select
        ' An unmapped kind is used as the parameter type itself, trimmed but in its original case.
        Return mKind
    End Function

    Private Sub frmIcLook_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ds As DataSet = GetDataset(LookSql(), gPara.gstrSSTCODE.Trim, ParaType())
        ' "'A','B'" loses its quotes and splits to {"A","B"}, and "A|B" gives the same. Tokens are
        ' not trimmed, so "A, B" leaves " B" unmatched. An empty mSel gives {""}, which ticks only
        ' a row whose code is empty.
        Dim sel() As String = mSel.Replace("'", "").Split(New Char() {"|"c, ","c})
        dgvLook.Rows.Clear()
        For Each dr As DataRow In ds.Tables(0).Rows
            Dim v As String = dr("fvalue").ToString.Trim
            ' The match is exact and case-sensitive against the trimmed code. The three values
            ' fill the grid's columns in order: tick, code, name.
            dgvLook.Rows.Add(Array.IndexOf(sel, v) >= 0, v, dr("fname").ToString.Trim)
        Next
    End Sub

    ''' <summary>The ticked codes joined the way the callers read them.</summary>
    Protected Overridable Function Result(ByVal codes As List(Of String)) As String
        ' No ticks gives "" rather than "''", so the caller's box ends up empty.
        If codes.Count = 0 Then Return ""
        Return "'" & String.Join("','", codes.ToArray) & "'"
    End Function

    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        Dim codes As New List(Of String)
        ' Commits a tick still being edited in the current cell; otherwise the last click may not
        ' be read below.
        dgvLook.EndEdit()
        For Each r As DataGridViewRow In dgvLook.Rows
            ' Codes are collected in grid order, which is the query's order, so the result follows
            ' the list rather than the click order.
            If CBool(r.Cells("colSel").Value) Then codes.Add(r.Cells("colValue").Value.ToString)
        Next
        PWTSH = Result(codes)
        Me.Close()
    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        ' Cancel discards every tick change and restores the original text.
        PWTSH = mSel
        Me.Close()
    End Sub

    Private Sub dgvLook_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvLook.CellDoubleClick
        ' Header clicks (row -1) are ignored. A double-click on the tick column is skipped so it
        ' does not flip the box a second time after the checkbox's own click.
        If e.RowIndex < 0 OrElse e.ColumnIndex = colSel.Index Then Exit Sub
        dgvLook.Rows(e.RowIndex).Cells("colSel").Value = Not CBool(dgvLook.Rows(e.RowIndex).Cells("colSel").Value)
    End Sub
End Class
