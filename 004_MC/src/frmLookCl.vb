''' <summary>
''' A lookup dialog that lists rows from tb_cl joined to tb_kh on fkhh, filtered by partial matches
''' on the three text boxes, and hands the chosen value back through the shared PWTSH. The
''' constructor fills the boxes from its arguments and runs the query at once, so the grid is filled
''' when the form opens. Double-clicking a row returns its fdph when a non-blank MyDPH was passed,
''' and its fpzh otherwise. Closing with no row selected returns "NEW" when flag is "T" and chkClbz
''' is checked, and an empty string otherwise.
''' </summary>
Public Class frmLookCl
    Dim str_Pzh As String
    Dim str_Dph As String
    Dim strFlag As String
    Dim strVisibleFlag As String
    Public Sub New(ByVal MyPZH As String, Optional ByVal flag As String = "F", Optional ByVal VisibleFlag As String = "T", Optional ByVal MyDPH As String = "")
        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()
        ' 在 InitializeComponent() 调用之后添加任何初始化。
        str_Pzh = MyPZH
        str_Dph = MyDPH
        ' Trimmed because it is compared exactly against "T", "SBGZ" and "CGGZ".
        strFlag = flag.Trim()
        strVisibleFlag = VisibleFlag
        txt_pzh.Text = str_Pzh
        txt_dph.Text = str_Dph
        ' Calls the query handler directly, using the values just placed in the text boxes.
        btn_query_Click(Nothing, Nothing)
        If strFlag = "T" Then
            lblClcz.Visible = True
            chkClbz.Visible = True
        End If
        With Me
            .col_pzh.DataPropertyName = "fpzh"
            .col_dph.DataPropertyName = "fdph"
            .col_khh.DataPropertyName = "fkhh"
            .col_khmc.DataPropertyName = "fkhmc"
        End With
    End Sub
    Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
        ' Enter moves focus to the next control in tab order, wrapping at the end.
        If e.KeyChar = Microsoft.VisualBasic.ChrW(13) Then
            Me.SelectNextControl(Me.ActiveControl, True, False, True, False)
        End If
    End Sub
    Private Sub btn_back_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_back.Click
        If strFlag = "T" And chkClbz.Checked Then
            PWTSH = "NEW"
        Else
            PWTSH = ""
        End If
        Me.Close()
    End Sub

   
    Private Sub btn_query_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_query.Click
        Dim myDs As DataSet
        Dim myPZH As String = txt_pzh.Text.Trim()
        Dim myDPH As String = txt_dph.Text.Trim()
        Dim myPyDm As String = txt_pydm.Text.Trim()
        Dim str_Sql As String
        ' "1=1" lets each optional filter be appended uniformly as " and ...".
        Dim ts As String = String.Format(" where 1=1 ")
        If myPZH.Length > 0 Then
            ' Single quotes are doubled, so typing O'B produces like '%O''B%'.
            ts = ts & " and a.fpzh like '%" & myPZH.Replace("'", "''") & "%' "
        End If
        If myDPH.Length > 0 Then
            ts = ts & " and a.fdph like '%" & myDPH.Replace("'", "''") & "%' "
        End If
        If myPyDm.Length > 0 Then
            ts = ts & " and b.fpydm like '%" & myPyDm.Replace("'", "''") & "%' "
        End If
        ' These two flag values narrow the list with subqueries on other tables; any other flag
        ' adds no restriction.
        If strFlag = "SBGZ" Then    '选择已下线车辆
            ts = ts + " and a.fpzh in(select fpzh from tb_crmxcsbyyd with(nolock) where fyfxxbz='T') "
        ElseIf strFlag = "CGGZ" Then    '选择将上线车辆
            ts = ts + " and (a.fpzh in(select fpzh from tb_crmxcsbgzd with(nolock) where fhzsbbz='T' and flsbz='F') or "
            ts = ts + "a.fpzh in(select distinct fpzh from tb_jswts with(nolock) where fxllx='常规保养' and ffjsbz='F'))"
        End If
        ' Both tables are read from the database named by gPara.gstrSvwName, and the join is in
        ' the where clause, so a tb_cl row with no matching tb_kh row is never listed.
        str_Sql = "select a.fpzh,a.fdph,a.fkhh,a.fkhmc from " & gPara.gstrSvwName.Trim & ".dbo.tb_cl a with(nolock)," & _
             gPara.gstrSvwName.Trim & ".dbo.tb_kh b with(nolock) "
        str_Sql = str_Sql & ts & " and a.fkhh=b.fkhh order by a.fpzh "
        myDs = GetDataset(str_Sql)
        ' A failed query leaves the grid showing its previous contents.
        If myDs Is Nothing Then
            Exit Sub
        End If
        subBindGrid(dgv_CL, myDs.Tables(0))
    End Sub

    Private Sub dgv_CL_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgv_CL.CellDoubleClick
        If dgv_CL.SelectedRows.Count > 0 Then
            If str_Dph.Trim() = "" Then
                PWTSH = dgv_CL.SelectedRows(0).Cells("col_pzh").Value.ToString().Trim()
            Else
                PWTSH = dgv_CL.SelectedRows(0).Cells("col_dph").Value.ToString().Trim()
            End If
        Else
            ' With no selected row, the result follows the same rule as the back button.
            If strFlag = "T" And chkClbz.Checked Then
                PWTSH = "NEW"
            Else
                PWTSH = ""
            End If
        End If
        Me.Close()
    End Sub
  
    Private Sub txt_pzh_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_pzh.TextChanged
        ' Reassigning Text puts the caret back at the start, so it is moved to the end to let
        ' typing continue.
        Me.txt_pzh.Text = Me.txt_pzh.Text.ToUpper()
        Me.txt_pzh.SelectionStart = Me.txt_pzh.Text.Length
    End Sub

    Private Sub txt_dph_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_dph.TextChanged
        Me.txt_dph.Text = Me.txt_dph.Text.ToUpper()
        Me.txt_dph.SelectionStart = Me.txt_dph.Text.Length
    End Sub


    Private Sub txt_pydm_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_pydm.TextChanged
        Me.txt_pydm.Text = Me.txt_pydm.Text.ToUpper()
        Me.txt_pydm.SelectionStart = Me.txt_pydm.Text.Length
    End Sub
 

    Private Sub frmLookCl_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' A selected row means the double-click handler already set PWTSH, so it is kept;
        ' otherwise the back-button rule is applied.
        If dgv_CL.SelectedRows.Count > 0 Then
            Exit Sub
        End If
        If strFlag = "T" And chkClbz.Checked Then
            PWTSH = "NEW"
        Else
            PWTSH = ""
        End If
    End Sub

    Private Sub frmLookCl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Cleared when the form loads so that an earlier result is not returned.
        PWTSH = ""
        ' Load runs after the constructor, so VisibleFlag "F" hides these controls even when flag
        ' "T" showed them.
        If strVisibleFlag = "F" Then
            chkClbz.Visible = False
            lblClcz.Visible = False
        End If
    End Sub

    Private Sub txt_dph_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_dph.Validating
        ' Normalized through QuanJiaoConvert and trimmed when focus leaves the box, before the
        ' next query reads it.
        txt_dph.Text = QuanJiaoConvert(txt_dph.Text).ToString().Trim()
    End Sub

    Private Sub txt_pzh_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_pzh.Validating
        txt_pzh.Text = QuanJiaoConvert(txt_pzh.Text).ToString().Trim()
    End Sub
End Class
