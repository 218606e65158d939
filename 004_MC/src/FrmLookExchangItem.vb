''' <summary>
''' Lets the user pick an exchange item from a grid filtered by the operator, repair type, card
''' class and item name given to the constructor. On load, the designer columns are bound to query
''' field names and BindGrid builds a two-part UNION query: one part for items with no validity
''' limit, one for items whose validity window covers the current time. The pinyin-code and
''' item-name boxes narrow both parts, and the query button rebuilds the grid. Confirming, by button
''' or double-click, writes the current row's item and exchange type to PWTSH joined by "|"; exiting
''' clears PWTSH, and both close the form.
''' </summary>
Public Class FrmLookExchangItem
    Inherits FormBasePage
    '-----------------对回车按下时切换焦点实现-----------------------------------------------
    ''' <summary>
    ''' 回车切换焦点
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Key code 13 is Enter. The call moves forward in tab order, includes controls whose
        ' TabStop is off, searches nested containers and does not wrap past the last control.
        If Convert.ToInt32(e.KeyChar) = 13 Then
            MyBase.SelectNextControl(MyBase.ActiveControl, True, False, True, False)
        End If
    End Sub
    '-----------------------------------------------------------------------------------------------
    Dim strUser As String = ""              '当前操作人
    ''' <summary>
    ''' These filters are set only by the constructor and stay fixed for the form's life; only the
    ''' two text boxes change between queries.
    ''' </summary>
    Dim strXllx As String = ""              '修理类型
    Dim intClsno As Integer = 0             '卡片类型
    Dim strItemName As String = ""          '项目名称
    Public Sub New(ByVal UserName As String, ByVal ParaXllx As String, ByVal ClassNo As Integer, ByVal ItemName As String)
        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()
        strUser = UserName
        strXllx = ParaXllx
        intClsno = ClassNo
        strItemName = ItemName
        ' 在 InitializeComponent() 调用之后添加任何初始化。
    End Sub
    '确认按钮操作
    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        ToolStrip1.Focus()
        ' Cleared first so that, with no current row, the caller sees an empty result instead of
        ' an earlier selection.
        PWTSH = ""
        If Me.dgvExchangeItem.CurrentRow IsNot Nothing Then
            ' For item A with exchange type B, PWTSH becomes "A|B".
            PWTSH = Me.dgvExchangeItem.CurrentRow.Cells("ColExchangeItem").Value.ToString().Trim() & "|" & Me.dgvExchangeItem.CurrentRow.Cells("ColDhfs").Value.ToString().Trim()
        End If
        Me.Close()
    End Sub
    Private Sub dgvExchangeItem_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvExchangeItem.CellDoubleClick
        ' Reuses the confirm logic, so it acts on CurrentRow rather than on the clicked cell's
        ' index.
        Call BtnOK_Click(Nothing, Nothing)
    End Sub
    Private Sub FrmLookExchangItem_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Only the designer columns are shown. Each DataPropertyName must match a column alias in
        ' both halves of the query BindGrid builds.
        dgvExchangeItem.AutoGenerateColumns = False
        ColClass.DataPropertyName = "fclsno"                       '卡片类型
        ColDhfs.DataPropertyName = "ftype"                         '兑换方式
        ColExchangeItem.DataPropertyName = "fitem"                 '项目名称
        colPydm.DataPropertyName = "fpydm"							'拼音代码		
        ColLimitDate.DataPropertyName = "flimitdate"               '兑换最高日期
        ColMaxBy.DataPropertyName = "fmaxby"                       '基数类别
        ColPercent.DataPropertyName = "fpercent"                   '最高可兑换比例
        ColPerson.DataPropertyName = "fsuitableperson"             '适用人员
        ColPrice.DataPropertyName = "fprice"                       '兑换单价
        ColXllx.DataPropertyName = "fxllx"                         '修理类型
        colKcsl.DataPropertyName = "finventory"                    '库存数量
        ' The first query runs with both search boxes empty.
        Call BindGrid()
    End Sub
    Private Sub BindGrid()
        Dim DS As DataSet
        Dim CommSel As String = ""
        Dim strXlTemp As String = ""
        Dim strCardTemp As String = ""
        Dim strSuitableTemp As String = ""
        Dim X, Y, I As Integer
        '----------------------------构造修理类型------------------------------
        DS = GetDataset("select fxllx from " & gPara.gstrSvwName.Trim() & ".dbo.tb_xllx with(nolock)")
        For X = 0 To DS.Tables(0).Rows.Count - 1		'遍历修理类型
            ' This builds a list such as "|A|B", with a leading pipe and no trailing one. It
            ' stands in for a row whose own list is empty.
            strXlTemp &= "|" & DS.Tables(0).Rows(X)("fxllx").ToString.Trim
        Next
        '-----------------------------------------------------------------------
        '--------------------------------卡片-----------------------------------
        DS = GetDataset("select fclsno from tb_card_class with(nolock)")
        For Y = 0 To DS.Tables(0).Rows.Count - 1		'遍历卡片类型
            strCardTemp &= "|" & DS.Tables(0).Rows(Y)("fclsno").ToString.Trim
        Next
        '-----------------------------------------------------------------------

        '--------------------------------用户列表-----------------------------------
        DS = GetDataset("select fname from " & gPara.gstrSvwName.Trim() & ".dbo.tb_user with(nolock)")
        For I = 0 To DS.Tables(0).Rows.Count - 1
            strSuitableTemp &= "|" & DS.Tables(0).Rows(I)("fname").ToString.Trim
        Next
        '--------------------------------------------------------------------------

        '--------------------------------从非定时算起------------------------------------------
        CommSel = "select fitem,fpydm,fcmpno,ftype,fvalidlimit,fprice,finventory,fpercent,'' as flimitdate,fclsno," & vbCrLf
        CommSel = CommSel + " fMaxBy,fxllx,fSuitablePerson from tb_card_exchangeitem with(nolock) where  1=1 " & vbCrLf
        '--------------------------------适用人员-----------------------------------------------
        If strUser.Trim() <> "" Then
            ' The row's list is wrapped as '|' + list + '|' and searched for '|user|', so only
            ' whole entries match. For example, 'Li|Wang' becomes '|Li|Wang|': 'Wang' matches but
            ' 'Wan' does not. An empty fsuitablePerson is replaced by all users, so it matches any
            ' user listed in tb_user.
            CommSel = CommSel + " and charindex('|" & strUser.Replace("'", "''") & "|','|'+case when fsuitablePerson='' then '" & strSuitableTemp.Replace("'", "''") & "' else fsuitablePerson end+'|')>0" & vbCrLf
        End If
        '---------------------------------------------------------------------------------------

        If strXllx.Trim() <> "" Then
            CommSel = CommSel + " and charindex('|" & strXllx.Replace("'", "''") & "|','|'+case when fxllx='' then '" & strXlTemp.Replace("'", "''") & "' else fxllx end+'|')>0 " & vbCrLf
        End If
        ' The card class applies in every case, unlike the user and repair-type filters, which are
        ' skipped when blank. Being an integer, it needs no quote escaping. fvalidlimit='F' picks
        ' undated items, whose flimitdate is given as an empty string.
        CommSel = CommSel + "and charindex('|" & intClsno & "|','|'+case when fclsno='' then '" & strCardTemp.Replace("'", "''") & "' else fclsno end+'|')>0 and fvalidlimit='F'" & vbCrLf
        ' Passing exactly this item name restricts the list to that item; any other name excludes
        ' it from the list.
        If strItemName = "维修保养付费" Then
            CommSel += " and fitem='" & strItemName & "'" & vbCrLf
        Else
            CommSel += " and fitem<>'维修保养付费'" & vbCrLf
        End If
        '拼音查询------
        If Me.txtPydm.Text.Trim <> "" Then
            ' Wildcards on both sides make this a substring match.
            CommSel += " and fpydm like '%" & Me.txtPydm.Text.Trim.Replace("'", "''") & "%'"
        End If
        '--------------

        '----------项目查询-----------
        If Me.TxtExchangeItem.Text.Trim <> "" Then
            CommSel += " and fitem like '%" & Me.TxtExchangeItem.Text.Trim.Replace("'", "''") & "%'"
        End If
        '------------------------------
        CommSel = CommSel + "union" & vbCrLf
        '----------------------------从定时算起-------------------------------------------------
        CommSel = CommSel + "select fitem,fpydm,fcmpno,ftype,fvalidlimit,fprice,finventory,fpercent,convert(char(10),flimitdate,120) as flimitdate,fclsno," & vbCrLf
        ' This half mirrors the first, except that it takes only fvalidlimit='T' items inside
        ' their date window.
        CommSel = CommSel + " fMaxBy,fxllx,fSuitablePerson from tb_card_exchangeitem with(nolock) where 1=1  " & vbCrLf
        If strUser.Trim() <> "" Then
            CommSel = CommSel + " and charindex('|" & strUser.Replace("'", "''") & "|','|'+case when fsuitablePerson='' then '" & strSuitableTemp.Replace("'", "''") & "' else fsuitablePerson end+'|')>0" & vbCrLf
        End If
        '-------------------------------------------------------------------------------------------------
        If strXllx.Trim() <> "" Then
            CommSel = CommSel + " and charindex('|" & strXllx.Replace("'", "''") & "|','|'+case when fxllx='' then '" & strXlTemp.Replace("'", "''") & "' else fxllx end+'|')>0 " & vbCrLf
        End If
        CommSel = CommSel + " and charindex('|" & intClsno & "|','|'+case when fclsno='' then '" & strCardTemp.Replace("'", "''") & "' else fclsno end+'|')>0 and fvalidlimit='T' " & vbCrLf
        '----------------------------------------------------------------------------------------------------------
        CommSel = CommSel + " and dateadd(d,1,convert(char(10),flimitdate,120))>=getdate()  " & vbCrLf
        ' The begin date is cut to its date text, so the item counts as valid from the start of
        ' its first day.
        CommSel = CommSel + "and convert(varchar(10),flimitBegin,120)<=getdate() " & vbCrLf
        If strItemName = "维修保养付费" Then
            CommSel += " and fitem='" & strItemName & "'" & vbCrLf
        Else
            CommSel += " and fitem<>'维修保养付费'" & vbCrLf
        End If
        '拼音查询------
        If Me.txtPydm.Text.Trim <> "" Then
            CommSel += " and fpydm like '%" & Me.txtPydm.Text.Trim.Replace("'", "''") & "%'"
        End If
        '--------------

        '----------项目查询-----------
        If Me.TxtExchangeItem.Text.Trim <> "" Then
            CommSel += " and fitem like '%" & Me.TxtExchangeItem.Text.Trim.Replace("'", "''") & "%'"
        End If
        '------------------------------

        CommSel = CommSel + "order by flimitdate asc" & vbCrLf

        DS = funGetDataSet(CommSel)
        ' Rows bind to the columns through the DataPropertyName values set on load.
        subBindGrid(dgvExchangeItem, DS.Tables(0))

    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        ' Cleared so the caller sees no selection after an exit.
        PWTSH = ""
        Me.Close()
    End Sub

    Private Sub dgvExchangeItem_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles dgvExchangeItem.RowsAdded
        For k As Integer = 0 To e.RowCount - 1
            ' New rows get 1-based numbers in their header cells.
            dgvExchangeItem.Rows(e.RowIndex + k).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            dgvExchangeItem.Rows(e.RowIndex + k).HeaderCell.Value = (e.RowIndex + k + 1).ToString()
        Next
        ' Inserting rows shifts every later row. For example, inserting 2 rows at index 3 moves
        ' the old row 3 to index 5, so it is relabelled "6".
        For j As Integer = e.RowIndex + e.RowCount To dgvExchangeItem.Rows.Count - 1
            dgvExchangeItem.Rows(j).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            dgvExchangeItem.Rows(j).HeaderCell.Value = (j + 1).ToString()
        Next
    End Sub

    Private Sub txtPydm_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtPydm.Validating
        ' The box text is replaced with QuanJiaoConvert's result during validation, before the
        ' next query reads it.
        txtPydm.Text = QuanJiaoConvert(txtPydm.Text)
    End Sub

    Private Sub TxtExchangeItem_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TxtExchangeItem.Validating
        TxtExchangeItem.Text = QuanJiaoConvert(TxtExchangeItem.Text)
    End Sub

    Private Sub btnQuery_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnQuery.Click
        ' Re-runs the whole query using the current contents of the search boxes.
        Call BindGrid()
    End Sub
End Class
