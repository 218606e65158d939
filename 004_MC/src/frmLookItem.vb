''' <summary>
''' Lookup dialog for picking an item record from tb_card_item. The constructor stores the starting
''' code or pinyin text and the filters. The Load handler maps grid columns to query fields and runs
''' the first search, and each search refills the grid from a filtered SELECT. Confirming or
''' double-clicking writes the chosen code to PWTSH and the name to PWTSH_Name, then closes, so the
''' caller reads them afterwards.
''' </summary>
Public Class frmLookItem
    Dim mItemno As String = "" '项目编号
    Dim mItempydm As String = ""
    Dim msetno As String = ""
    Dim mIsSet As String = ""
    Dim mIspackage As String = ""
    Dim strItemType As String = ""
    Public PWTSH_Name As String = ""

    Public Sub New(ByVal itemno As String, ByVal Ispy As String, ByVal setno As String, _
                   Optional ByVal IsSet As String = "", Optional ByVal IsPackage As String = "", Optional ByVal ItemType As String = "")
        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()
        ' A blank Ispy puts the passed text in the item code box, and any other value puts it in
        ' the pinyin box, so only one of the two starts filled.
        If Ispy.Trim() = "" Then
            mItemno = itemno
        Else
            mItempydm = itemno
        End If
        msetno = setno
        mIsSet = IsSet
        If IsPackage.Trim() <> "" Then
            mIspackage = IsPackage
        End If
        strItemType = ItemType
        PWTSH = ""
    End Sub

    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Chr(13) is Enter, which moves focus to the next control, counting controls without a tab
        ' stop and not wrapping past the last one.
        If e.KeyChar = Chr(13) Then
            Me.SelectNextControl(Me.ActiveControl, True, False, True, False)
        End If
    End Sub

    Private Sub cmd_sure_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_sure.Click
        ' With no row selected, both outputs are cleared, so the caller sees an empty code.
        If grd_lookwts.SelectedRows.Count > 0 Then
            PWTSH = grd_lookwts.SelectedRows(0).Cells("colitemno").Value.ToString()
            PWTSH_Name = grd_lookwts.SelectedRows(0).Cells("colitemname").Value.ToString()
        Else
            PWTSH = ""
            PWTSH_Name = ""
        End If
        Me.Close()
    End Sub

    Private Sub cmd_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_cancel.Click
        PWTSH = ""
        Me.Close()
    End Sub

    Private Sub grd_lookwts_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd_lookwts.CellDoubleClick
        If grd_lookwts.SelectedRows.Count > 0 Then
            PWTSH = grd_lookwts.SelectedRows(0).Cells("colitemno").Value.ToString()
            PWTSH_Name = grd_lookwts.SelectedRows(0).Cells("colitemname").Value.ToString()
        Else
            PWTSH = ""
            PWTSH_Name = ""
        End If
        Me.Close()
    End Sub

    Private Sub frmLookItem_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtPydm.Text = mItempydm
        txtXmdm.Text = mItemno
        ' These names must match the columns in the query's select list, or those grid columns
        ' stay empty.
        colitemno.DataPropertyName = "fitemno"
        colitemname.DataPropertyName = "fitemname"
        colitemtype.DataPropertyName = "fitemtype"
        colgwh.DataPropertyName = "fgwh"
        colpjdm.DataPropertyName = "fpjdm"
        colbzsm.DataPropertyName = "fremark"
        btnQuery_Click(Nothing, Nothing)
    End Sub

    Private Sub btnQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuery.Click
        Dim strsql As String = "", pDset As DataSet
        strsql = "select fitemno,fitemname,fitemtype,fgwh,fpjdm,fremark from tb_card_item with(nolock) " & vbCrLf
        strsql = strsql & "where fcmpno='" & gPara.gstrSSTCODE.Trim & "' and " & vbCrLf
        ' Each box becomes a contains match with its quotes doubled, so A1 gives like '%A1%', and
        ' an empty box gives '%%', which matches any non-null value.
        strsql = strsql & "fitemno like '%" & txtXmdm.Text.Trim().Replace("'", "''") & "%' and fitemname like '%" & txtXmmc.Text.Trim.Replace("'", "''") & "%' " & vbCrLf
        strsql = strsql & "and fitempydm like '%" & txtPydm.Text.Trim.Replace("'", "''") & "%' and fitemno<>'" & msetno.Trim.Replace("'", "''") & "' " & vbCrLf
        ' Without IsSet, only rows with an empty fsetbz are listed.
        If mIsSet = "" Then
            strsql = strsql + "and fsetbz=''"
        End If
        If strItemType <> "" Then
            strsql = strsql + "and fitemtype='" & strItemType.Replace("'", "''") & "'"
        End If
        pDset = GetDataset(strsql)
        subBindGrid(grd_lookwts, pDset.Tables(0))
    End Sub
End Class
