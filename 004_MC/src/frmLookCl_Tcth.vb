' A lookup dialog that searches vehicles joined to their customers and to card members in state
' '正常'. It filters by plate, chassis number and customer pinyin code, and lists the matches in a
' grid. The query runs once from the constructor and again on each click of the query button. The
' chosen chassis number is passed back through the shared PWTSH. Load clears PWTSH, back clears it
' again, and a double-click sets it.
Imports System.ComponentModel

Public Class frmLookCl_Tcth
    Dim str_Dph As String

    Public Sub New(Optional ByVal MyDPH As String = "")
        InitializeComponent()
        ' The passed chassis number is placed in the chassis box before the query runs, so the
        ' first query is filtered by it.
        str_Dph = MyDPH
        txt_dph.Text = str_Dph

        '查找只有底盘号的车辆
        Call btn_query_Click(Nothing, Nothing)
        With Me
            .col_pzh.DataPropertyName = "fpzh"
            .col_dph.DataPropertyName = "fdph"
            .col_khh.DataPropertyName = "fkhh"
            .col_khmc.DataPropertyName = "fkhmc"

        End With
    End Sub

    Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
        If e.KeyChar = ChrW(Keys.Enter) Then
            Me.SelectNextControl(Me.ActiveControl, True, False, True, False)
        End If
    End Sub
    ''' <summary>
    ''' 关闭窗体
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btn_back_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_back.Click
        ' Clearing PWTSH tells the caller that nothing was chosen.
        PWTSH = ""
        Me.Close()

    End Sub

    Private Sub btn_query_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_query.Click
        Dim tmpDs As DataSet
        Dim tmpPzh, tmpPydm As String

        tmpPzh = txt_pzh.Text.Trim
        tmpPydm = txt_pydm.Text.Trim
        Dim Str, sqlwhere As String
        ' "1=1" lets every optional filter below start with " and".
        sqlwhere = String.Format(" where 1=1 ")
        ' The plate filter is skipped when the box is empty or holds only PStr_qspzhqz. Quotes are
        ' doubled so the text stays inside the literal: A'B becomes like '%A''B%'.
        If tmpPzh.Length > 0 And tmpPzh <> PStr_qspzhqz Then
            sqlwhere += " and a.fpzh like '%" & tmpPzh.Replace("'", "''") & "%' "
        End If
        If txt_dph.Text.Trim.Length > 0 Then
            sqlwhere += " and a.fdph like '%" & txt_dph.Text.Trim.Replace("'", "''") & "%' "
        End If
        If tmpPydm.Length > 0 Then
            sqlwhere += " and b.fpydm like '%" & tmpPydm.Replace("'", "''") & "%' "
        End If
        '在C表里查找客户是否已存在
        Str = "select distinct a.fpzh,a.fdph,a.fkhh,a.fkhmc from " + gPara.gstrSvwName.Trim + ".dbo.tb_cl a with(nolock) join " + gPara.gstrSvwName.Trim + ".dbo.tb_kh b with(nolock)" & _
            " on a.fkhh=b.fkhh  join tb_card_member c with(nolock) on a.fdph=c.fdph " & vbNewLine
        Str += sqlwhere & " and a.fkhh=b.fkhh  and c.fstate='正常'" & vbNewLine
        Str += " order by a.fpzh "
        tmpDs = GetDataset(Str)
        ' When no DataSet comes back, the grid keeps its earlier rows.
        If tmpDs Is Nothing Then
            Exit Sub
        End If
        subBindGrid(dgv_CL, tmpDs.Tables(0))
    End Sub

    Private Sub dgv_CL_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgv_CL.CellDoubleClick
        If dgv_CL.SelectedRows.Count > 0 Then
            ' With no selected row, PWTSH keeps the empty value set in Load.
            PWTSH = dgv_CL.SelectedRows(0).Cells!col_dph.Value.ToString.Trim
        End If
        Me.Close()
    End Sub

    Private Sub txt_pzh_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_pzh.TextChanged
        ' Assigning Text moves the caret, so it is put back at the end. The second TextChanged
        ' changes nothing, because the text is already uppercase.
        txt_pzh.Text = txt_pzh.Text.ToUpper
        txt_pzh.SelectionStart = txt_pzh.Text.Length
    End Sub

    Private Sub txt_dph_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_dph.TextChanged
        txt_dph.Text = txt_dph.Text.ToUpper
        txt_dph.SelectionStart = txt_dph.Text.Length
    End Sub

    Private Sub txt_pydm_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_pydm.TextChanged
        txt_pydm.Text = txt_pydm.Text.ToUpper
        txt_pydm.SelectionStart = txt_pydm.Text.Length
    End Sub

    Private Sub frmLookCl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PWTSH = ""
    End Sub

    Private Sub txt_dph_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_dph.Validating
        ' On leaving the box, the text goes through QuanJiaoConvert and is trimmed before any
        ' later query uses it.
        txt_dph.Text = QuanJiaoConvert(txt_dph.Text).ToString.Trim
    End Sub

    Private Sub txt_pzh_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_pzh.Validating
        txt_pzh.Text = QuanJiaoConvert(txt_pzh.Text).ToString.Trim
    End Sub
End Class
