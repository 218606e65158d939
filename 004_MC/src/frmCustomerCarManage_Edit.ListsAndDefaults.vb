' Loads the lookup lists, default values and lock state for a form that edits a customer, one of
' the customer's cars and that car's contact person. GetCmb runs every list loader, and each
' loader builds a query in the shared strsql field before passing it to subAddCmb. GetKHDef,
' GetClDef and GetClLxrDef then copy row 0 of MytableKh or MytableCL into the controls, while
' GetDefaulValue fills the same kind of controls from system parameters instead. The province,
' area and city boxes for the customer address and for the car-contact address each form a
' cascade: each name box sets the matching index in a paired ID box, and a change in the ID box
' reloads the next level's lists. ShowOff* and Clear* lock or blank one field group each, and
' GetKHDef and ClearKh set cmbKhlb.SelectedIndex, so GetKhlb must have filled that list first.
Partial Public Class frmCustomerCarManage_Edit
    Inherits FormBasePage

    Private WithEvents btnOk As System.Windows.Forms.ToolStripButton
    Private WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator


    Public Sub New(ByVal type As String, Optional ByVal table As DataTable = Nothing, Optional ByVal table1 As DataTable = Nothing, Optional ByVal pzh As String = "")
        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        Me.strtype = type.Trim
        ' A blank pzh means edit mode, and both tables must then be passed because Copy is called
        ' on them; working on copies keeps later edits off the caller's tables. A non-blank pzh
        ' switches to the detail view, which hides the labels and panels and leaves MytableKh and
        ' MytableCL unassigned here.
        mStrPzh = pzh
        If mStrPzh.Trim() = "" Then
            MytableKh = table.Copy
            MytableCL = table1.Copy
        Else
            Me.Text = "客户车辆明细"
            Label53.Visible = False
            Label54.Visible = False
            Label55.Visible = False
            Panel2.Visible = False
            Panel3.Visible = False
        End If

    End Sub

    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Enter moves focus to the next control, as Tab would; tabStopOnly is False, so controls
        ' without TabStop are included, and wrap is False, so focus does not jump back to the
        ' first control after the last one.
        If (e.KeyChar = Chr(13)) Then
            Me.SelectNextControl(Me.ActiveControl, True, False, True, False)
        End If
    End Sub

    Sub AddProvice()
        ' 所在省份
        strsql = "select distinct fprovinceName,fprovinceID from " + gPara.gstrSvwName.Trim + ".dbo.tb_crmprovince with(nolock) order by fprovinceID" & vbCrLf
        subAddCmb(strsql, Me.cmbProvince, False)
        subAddCmb(strsql, Me.cmbProvince_CL, False)

        ' The same ID list is loaded into the customer-address ID box and the car-contact ID box,
        ' so both cascades start from identical data.
        strsql = "select distinct fprovinceID from  " + gPara.gstrSvwName.Trim + ".dbo.tb_crmprovince with(nolock) order by fprovinceID" & vbCrLf
        subAddCmb(strsql, Me.cmbProvinceID, False)
        subAddCmb(strsql, Me.cmbProvince_CLID, False)
    End Sub


    '客户类别
    Sub GetKhlb()
        Me.cmbKhlb.Items.Clear()
        ' Each item is "code|name". GetKHDef takes the stored flb code minus one as the index, so
        ' these items must stay in code order starting at 1.
        Me.cmbKhlb.Items.Add("1|客户")
        Me.cmbKhlb.Items.Add("2|供应商")
        Me.cmbKhlb.Items.Add("3|客户且供应商")
        Me.cmbKhlb.SelectedIndex = 0
    End Sub

    '客户类型
    Sub GetKhlx()
        strsql = "select * from  " + gPara.gstrSvwName.Trim + ".dbo.tb_khlx with(nolock) order by fkhlxmc"
        subAddCmb(strsql, Me.cmbKhlx, False)
    End Sub

    '销售价格
    Public Sub GetXsjjl()
        ' With the parameter at "T", price names come from tb_pjjgfl, split by use: repair issue
        ' for cmbwxfljj and part sale for cmbxsj. The cost and purchase options are added only
        ' when their own parameter is "Y".
        If GetParaValue("价格策略生效") = "T" Then
            strsql = "select fjgmc from tb_pjjgfl with(nolock) where fjgyt = '维修发料' order by fjgdc"
            subAddCmb(strsql, Me.cmbwxfljj, False)

            strsql = "select fjgmc from tb_pjjgfl with(nolock) where fjgyt = '配件销售' order by fjgdc"
            subAddCmb(strsql, Me.cmbxsj, False)

            If GetParaValue("显示销售成本价") = "Y" Then
                ' These fixed options are appended after the query results, so they always appear
                ' at the end of the list.
                Me.cmbxsj.Items.Add("成本价")
            End If

            If GetParaValue("显示销售进货价") = "Y" Then
                Me.cmbxsj.Items.Add("进货价")
            End If

            If GetParaValue("发料显示成本价") = "Y" Then
                Me.cmbwxfljj.Items.Add("成本价")
            End If

            If GetParaValue("发料显示进货价") = "Y" Then
                Me.cmbwxfljj.Items.Add("进货价")
            End If
        Else
            ' Without the price policy, both boxes get the same names from tb_ywcs parameters
            ' whose name ends in 销价名, skipping values of length 0 or 1. Both fixed options are
            ' then always added.
            strsql = "select fcsvalue from tb_ywcs with(nolock) where fcsmc like '%销价名' and len(fcsvalue)>1"
            subAddCmb(strsql, Me.cmbwxfljj, False)
            subAddCmb(strsql, Me.cmbxsj, False)
            Me.cmbxsj.Items.Add("成本价")
            Me.cmbxsj.Items.Add("进货价")
            Me.cmbwxfljj.Items.Add("成本价")
            Me.cmbwxfljj.Items.Add("进货价")
        End If
    End Sub

    Sub GetGroup()
        ' Items are "code|name" with the code right-trimmed. GetKHDef rebuilds the same form from
        ' fjtbh and fjtmc so the stored group matches a list entry.
        strsql = "select (rtrim(fkhh)+'|'+rtrim(fkhmc)) as fgroup from tb_kh with(nolock) order by fkhh"
        subAddCmb(strsql, Me.cmbJtxx, False)
    End Sub

    Sub GetCllx()
        ' The current vehicle-type text is saved before the list is reloaded and put back
        ' afterwards, so narrowing by model does not wipe the user's choice.
        Dim strCX As String = Me.cmbCx.Text.Trim
        Dim strCllx As String = Me.cmbCllx.Text.Trim
        If strCX = "" Then
            strsql = "select rtrim(fcllx)+'|'+fcxmc from tb_cllx with(nolock) order by fcllx "
        Else
            ' Single quotes are doubled so a model name that contains a quote stays inside the SQL
            ' string literal.
            strsql = "select rtrim(fcllx)+'|'+fcxmc from tb_cllx with(nolock) where fcrmcxdl='" + strCX.Replace("'", "''") + "' order by fcllx "
        End If
        subAddCmb(strsql, Me.cmbCllx, False)
        Me.cmbCllx.Text = strCllx.Trim()
    End Sub

    Sub GetCX()
        strsql = "select distinct fcx from tb_cxcx with(nolock) order by fcx "
        subAddCmb(strsql, Me.cmbCx, True)
    End Sub
    Sub GetClxz()
        strsql = "select distinct fclxz from tb_crmclxz with(nolock) order by fclxz"
        subAddCmb(strsql, Me.cmb_clxz, False)
    End Sub

    Sub GetClys()
        strsql = "select distinct fclys from tb_clys with(nolock) order by fclys"
        subAddCmb(strsql, Me.cmbYs, False)
    End Sub

    Sub GetCmb()
        ' Provinces are loaded first, so the cascade handlers have ID lists to work from when
        ' defaults are set later.
        AddProvice()
        GetKhlb()
        GetKhlx()
        GetXsjjl()
        GetGroup()
        GetCX()
        ' 车型
        GetCllx()

        '车辆性质
        GetClxz()

        '车辆颜色
        GetClys()


    End Sub

    Private Sub cmbProvince_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbProvince.SelectedIndexChanged
        If Me.cmbProvince.Items.Count > 0 Then
            If Me.cmbProvince.SelectedIndex >= 0 Then
                ' Setting the ID box's index raises cmbProvinceID_SelectedIndexChanged, which
                ' reloads the area lists. The city text is cleared because it belongs to the old
                ' province.
                Me.cmbProvinceID.SelectedIndex = Me.cmbProvince.SelectedIndex
                Me.cmbCity.Text = Nothing
            Else
                Me.cmbProvinceID.Text = Nothing
            End If
        End If
    End Sub

    Private Sub cmbProvinceID_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbProvinceID.SelectedIndexChanged
        ' Both area lists are cleared before reloading so entries from the previous province do
        ' not stay. The ID is inserted into the SQL as a bare number, not as a quoted literal.
        If Me.cmbProvinceID.SelectedIndex >= 0 Then
            '所属地区'
            cmbArea.Items.Clear()
            strsql = "select distinct fAreaName,fAreaID from tb_crmArea with(nolock) where fprovinceID=" + Me.cmbProvinceID.Text.ToString.Trim + ""
            strsql = strsql + " order by fAreaID" & vbCrLf
            subAddCmb(strsql, Me.cmbArea, False)
            cmbAreaID.Items.Clear()
            strsql = "select distinct fAreaID from tb_crmArea with(nolock) where fprovinceID=" + Me.cmbProvinceID.Text.ToString.Trim + ""
            strsql = strsql + " order by fAreaID" & vbCrLf
            subAddCmb(strsql, Me.cmbAreaID, False)
        End If
    End Sub

    Private Sub cmbArea_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbArea.SelectedIndexChanged
        If Me.cmbArea.Items.Count > 0 Then
            If Me.cmbArea.SelectedIndex >= 0 Then
                ' This selects the area ID at the same position, which raises
                ' cmbAreaID_SelectedIndexChanged and reloads the city list. It relies on cmbArea
                ' and cmbAreaID both being ordered by fAreaID.
                Me.cmbAreaID.SelectedIndex = Me.cmbArea.SelectedIndex
            Else
                Me.cmbAreaID.Text = Nothing
            End If
        End If

    End Sub

    Private Sub cmbAreaID_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAreaID.SelectedIndexChanged
        ' Only city names are loaded, because no city-ID box is paired with cmbCity.
        If Me.cmbAreaID.SelectedIndex >= 0 Then
            '所属城市'
            cmbCity.Items.Clear()
            strsql = "select distinct fCityName,fCityID from tb_crmCity with(nolock) where fareaID=" + Me.cmbAreaID.Text.ToString.Trim + ""
            strsql = strsql + " order by fCityID" & vbCrLf
            subAddCmb(strsql, Me.cmbCity, False)
        End If

    End Sub

    Private Sub cmbProvince_CL_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbProvince_CL.SelectedIndexChanged
        If Me.cmbProvince_CL.Items.Count > 0 Then
            If Me.cmbProvince_CL.SelectedIndex >= 0 Then
                ' This is the car-contact copy of the customer cascade and keeps the same
                ' index-pairing rule between name and ID boxes.
                Me.cmbProvince_CLID.SelectedIndex = Me.cmbProvince_CL.SelectedIndex
                Me.cmbCity_CL.Text = Nothing
            Else
                Me.cmbProvince_CLID.Text = Nothing
            End If
        End If
    End Sub

    Private Sub cmbProvince_CLID_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbProvince_CLID.SelectedIndexChanged

        ' Reloads the car-contact area lists for the chosen province ID, clearing each list first,
        ' in the same way as the customer-address handler.
        If Me.cmbProvince_CLID.SelectedIndex >= 0 Then
            '所属地区'
            cmbArea_CL.Items.Clear()
            strsql = "select distinct fAreaName,fAreaID from tb_crmArea with(nolock) where fprovinceID=" + Me.cmbProvince_CLID.Text.ToString.Trim + ""
            strsql = strsql + " order by fAreaID" & vbCrLf
            subAddCmb(strsql, Me.cmbArea_CL, False)
            cmbArea_CLID.Items.Clear()
            strsql = "select distinct fAreaID from tb_crmArea with(nolock) where fprovinceID=" + Me.cmbProvince_CLID.Text.ToString.Trim + ""
            strsql = strsql + " order by fAreaID" & vbCrLf
            subAddCmb(strsql, Me.cmbArea_CLID, False)
        End If

    End Sub

    Private Sub cmbArea_CL_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbArea_CL.SelectedIndexChanged
        If Me.cmbArea_CL.Items.Count > 0 Then
            If Me.cmbArea_CL.SelectedIndex >= 0 Then
                ' Unlike the province handler, no city text is cleared here; the city list is
                ' reloaded through cmbArea_CLID_SelectedIndexChanged.
                Me.cmbArea_CLID.SelectedIndex = Me.cmbArea_CL.SelectedIndex

            Else
                Me.cmbArea_CLID.Text = Nothing
            End If
        End If
    End Sub

    Private Sub cmbArea_CLID_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbArea_CLID.SelectedIndexChanged
        ' Reloads the car-contact city names for the chosen area ID.
        If Me.cmbArea_CLID.SelectedIndex >= 0 Then
            '所属城市'
            cmbCity_CL.Items.Clear()
            strsql = "select distinct fCityName,fCityID from tb_crmCity with(nolock) where fareaID=" + Me.cmbArea_CLID.Text.ToString.Trim + ""
            strsql = strsql + " order by fCityID" & vbCrLf
            subAddCmb(strsql, Me.cmbCity_CL, False)
        End If
    End Sub

    ''' <summary>
    ''' True locks the customer fields: text boxes become read-only while combos and check boxes are
    ''' disabled. False unlocks them. The read-only state also changes txtKhmc and txtYb validation.
    ''' </summary>
    Sub ShowOffKH(ByVal flag As Boolean)
        Me.txtKhmc.ReadOnly = flag
        Me.txtKhpy.ReadOnly = flag
        Me.cmbProvince.Enabled = Not flag
        Me.cmbArea.Enabled = Not flag
        Me.cmbCity.Enabled = Not flag

        Me.txtYb.ReadOnly = flag
        Me.txtDz.ReadOnly = flag
        Me.txtLxr.ReadOnly = flag
        Me.txtDhqh.ReadOnly = flag
        Me.txtLxdh.ReadOnly = flag
        Me.TxtSFZH.ReadOnly = flag

        Me.cmbKhlb.Enabled = Not flag
        Me.cmbKhlx.Enabled = Not flag
        Me.txtsh.ReadOnly = flag
        Me.txtZh.ReadOnly = flag
        Me.chkFwtx.Enabled = Not flag

        Me.cmbwxfljj.Enabled = Not flag
        Me.txtwxfljjl.ReadOnly = flag
        Me.cmbxsj.Enabled = Not flag
        Me.txtRate.ReadOnly = flag

        Me.cmbJtxx.Enabled = Not flag
    End Sub

    ''' <summary>
    ''' Same lock rule for the car's basic and extra fields; True locks them, False unlocks them.
    ''' </summary>
    Sub ShowOffCl(ByVal flag As Boolean)
        ''获取车辆基本信息
        Me.txtPzh.ReadOnly = flag
        Me.txtVin.ReadOnly = flag
        Me.cmbCx.Enabled = Not flag
        Me.cmbCllx.Enabled = Not flag
        Me.TxtFDJH.ReadOnly = flag
        Me.cmb_clxz.Enabled = Not flag
        Me.cmbClyt.Enabled = Not flag
        Me.dtpGcrq.Enabled = Not flag
        Me.dtpSprq.Enabled = Not flag
        Me.txtGls.ReadOnly = flag
        Me.txtHbgls.ReadOnly = flag
        Me.txtXslc.ReadOnly = flag
        Me.chkEsc.Enabled = Not flag
        Me.txtBxkh.ReadOnly = flag

        Me.txt_txbygls.ReadOnly = flag
        Me.txt_txbyrq.ReadOnly = flag

        '车辆其它信息
        Me.cmbYs.Enabled = Not flag
        Me.chkBzxs.Enabled = Not flag
        Me.chkSbbz.Enabled = Not flag
        Me.chkxlbz.Enabled = Not flag
        Me.chkSp.Enabled = Not flag
    End Sub

    ''' <summary>
    ''' Same lock rule for the car-contact fields, including the contact's address cascade.
    ''' </summary>
    Sub ShowOffClLxr(ByVal flag As Boolean)
        '获取车辆联系人 

        Me.txtLxr_CL.ReadOnly = flag
        Me.txtSfzh_CL.ReadOnly = flag
        Me.txtMobile_CL.ReadOnly = flag
        Me.txtDhqh_cl.ReadOnly = flag
        Me.txtLxdh_Cl.ReadOnly = flag
        Me.cmbProvince_CL.Enabled = Not flag
        Me.cmbArea_CL.Enabled = Not flag
        Me.cmbCity_CL.Enabled = Not flag
        Me.txtYb_CL.ReadOnly = flag
        Me.txtLxdz_cl.ReadOnly = flag
        Me.txtEmail_CL.ReadOnly = flag
    End Sub

    Sub ClearKh()
        Me.txtKhh.Text = ""
        Me.txtKhmc.Text = ""
        Me.txtKhpy.Text = ""
        Me.cmbProvince.Text = Nothing
        Me.cmbArea.Text = Nothing
        Me.cmbCity.Text = Nothing
        Me.txtYb.Text = ""
        Me.chkFwtx.Checked = False
        Me.txtDz.Text = ""
        Me.txtLxr.Text = ""
        Me.txtDhqh.Text = ""
        Me.txtLxdh.Text = ""
        Me.TxtSFZH.Text = ""
        ' This index requires GetKhlb to have filled cmbKhlb already; an empty list would make
        ' index 0 out of range. The numeric boxes are set to 0 rather than left blank.
        Me.cmbKhlb.SelectedIndex = 0
        Me.cmbKhlx.Text = Nothing
        Me.txtsh.Text = ""
        Me.txtZh.Text = ""
        Me.cmbwxfljj.Text = Nothing
        Me.txtwxfljjl.Text = 0
        Me.cmbxsj.Text = Nothing
        Me.txtRate.Text = 0
        Me.cmbJtxx.Text = Nothing
    End Sub

    Sub ClearCl()
        Me.txtPzh.Text = ""
        Me.txtVin.Text = ""
        Me.cmbCx.Text = Nothing
        Me.cmbCllx.Text = Nothing
        Me.TxtFDJH.Text = ""
        Me.cmb_clxz.Text = Nothing
        Me.cmbClyt.Text = Nothing
        ' Both date pickers are reset to 1 January 1900, and the mileage boxes to "0.00", instead
        ' of being cleared.
        Me.dtpGcrq.Value = #1/1/1900#
        Me.dtpSprq.Value = #1/1/1900#
        Me.cmbYs.Text = Nothing
        Me.txtGls.Text = "0.00"
        Me.txtHbgls.Text = "0.00"
        Me.txtXslc.Text = "0.00"
        Me.txtBxkh.Text = ""
        Me.txt_txbygls.Text = "0.00"
        Me.txt_txbyrq.Text = ""
        Me.chkEsc.Checked = False
        Me.chkBzxs.Checked = False
        Me.chkSbbz.Checked = False
        Me.chkxlbz.Checked = False
        Me.chkSp.Checked = False
    End Sub

    Sub ClearClLxr()
        Me.txtLxr_CL.Text = ""
        Me.txtSfzh_CL.Text = ""
        Me.txtMobile_CL.Text = ""
        Me.txtDhqh_cl.Text = ""
        Me.txtLxdh_Cl.Text = ""
        Me.cmbProvince_CL.Text = Nothing
        Me.cmbArea_CL.Text = Nothing
        Me.cmbCity_CL.Text = Nothing
        Me.txtYb_CL.Text = ""
        Me.txtLxdz_cl.Text = ""
        Me.txtEmail_CL.Text = ""
    End Sub

    Sub GetKHDef()

        ' Only row 0 is read; an empty table leaves every customer field unchanged.
        If MytableKh.Rows.Count = 0 Then Exit Sub
        Me.txtKhh.Text = MytableKh.Rows(0).Item("fkhh").ToString.Trim
        Me.txtKhmc.Text = MytableKh.Rows(0).Item("fkhmc").ToString.Trim
        Me.txtKhpy.Text = MytableKh.Rows(0).Item("fpydm").ToString.Trim
        Me.cmbProvince.Text = MytableKh.Rows(0).Item("fprovince").ToString.Trim
        Me.cmbArea.Text = MytableKh.Rows(0).Item("farea").ToString.Trim
        Me.cmbCity.Text = MytableKh.Rows(0).Item("fcity").ToString.Trim
        ' Only a stored "Y" ticks the reminder box; any other value, blank included, leaves it
        ' unticked.
        Me.chkFwtx.Checked = IIf(MytableKh.Rows(0).Item("fremind").ToString.Trim = "Y", True, False)
        Me.txtYb.Text = MytableKh.Rows(0).Item("fyb").ToString.Trim
        Me.txtDz.Text = MytableKh.Rows(0).Item("fdz").ToString.Trim
        Me.txtLxr.Text = MytableKh.Rows(0).Item("flxr").ToString.Trim
        Me.txtDhqh.Text = MytableKh.Rows(0).Item("fdhqh").ToString.Trim
        Me.txtLxdh.Text = MytableKh.Rows(0).Item("fdh").ToString.Trim
        Me.TxtSFZH.Text = MytableKh.Rows(0).Item("fsfzh").ToString.Trim
        ' The category code maps to a list index by subtracting one. For example, flb "2" gives
        ' index 1, "2|供应商". A blank flb becomes "0", which gives -1 and clears the selection.
        Me.cmbKhlb.SelectedIndex = CInt(IIf(MytableKh.Rows(0).Item("flb").ToString.Trim = "", "0", MytableKh.Rows(0).Item("flb").ToString.Trim)) - 1
        Me.cmbKhlx.Text = MytableKh.Rows(0).Item("fkhlx").ToString.Trim
        Me.txtsh.Text = MytableKh.Rows(0).Item("fsh").ToString.Trim
        Me.txtZh.Text = MytableKh.Rows(0).Item("fzh").ToString.Trim
        Me.cmbwxfljj.Text = MytableKh.Rows(0).Item("fwxfljj").ToString.Trim
        Me.txtwxfljjl.Text = MytableKh.Rows(0).Item("fwxfljjl").ToString.Trim
        Me.cmbxsj.Text = MytableKh.Rows(0).Item("fxsj").ToString.Trim
        Me.txtRate.Text = MytableKh.Rows(0).Item("frate").ToString.Trim
        ' The group box text is rebuilt in GetGroup's "code|name" form. A blank group number
        ' clears the box instead of showing a lone "|".
        If MytableKh.Rows(0).Item("fjtbh").ToString.Trim <> "" Then
            Me.cmbJtxx.Text = MytableKh.Rows(0).Item("fjtbh").ToString.Trim & "|" & MytableKh.Rows(0).Item("fjtmc").ToString.Trim
        Else
            Me.cmbJtxx.Text = Nothing
        End If
    End Sub

    Private Function GetCxmcFromCllx(ByVal strCllx As String) As String
        Dim mDs As DataSet
        Dim fcllx As String = ""
        Dim fcxmc As String


        fcxmc = ""
        ' Returns the "code|name" text for a vehicle-type code, matching the item form GetCllx
        ' loads. For example, code "A01" gives "A01|" followed by that type's name, and an unknown
        ' code gives "". Quotes are doubled for the SQL literal.
        fcllx = "select rtrim(fcllx)+'|'+fcxmc as fcxmc from tb_cllx with(nolock) where fcllx='" + strCllx.Trim.Replace("'", "''") + "' "


        mDs = GetDataset(fcllx)
        ' Only the first matching row is used, so a duplicate code still yields one value.
        If mDs.Tables(0).Rows.Count > 0 Then
            fcxmc = mDs.Tables(0).Rows(0).Item("fcxmc").ToString.Trim
        Else
            fcxmc = ""
        End If
        Return fcxmc
    End Function

    Sub GetClDef()
        ' Reads row 0 of the car table; an empty table leaves the car fields unchanged.
        If MytableCL.Rows.Count = 0 Then Exit Sub
        Me.txtPzh.Text = MytableCL.Rows(0).Item("fpzh").ToString.Trim
        Me.txtVin.Text = MytableCL.Rows(0).Item("fdph").ToString.Trim
        ' A DropDownList box only accepts text that matches one of its items. The style is
        ' switched to DropDown around this assignment so the looked-up code|name text can be set.
        Me.cmbCllx.DropDownStyle = ComboBoxStyle.DropDown
        Me.cmbCllx.Text = GetCxmcFromCllx(MytableCL.Rows(0).Item("fcllx").ToString.Trim)
        Me.cmbCllx.DropDownStyle = ComboBoxStyle.DropDownList
        Me.TxtFDJH.Text = MytableCL.Rows(0).Item("ffdjh").ToString.Trim
        Me.cmb_clxz.Text = MytableCL.Rows(0).Item("fclxz").ToString.Trim
        Me.cmbClyt.Text = MytableCL.Rows(0).Item("fclyt").ToString.Trim
        Me.dtpGcrq.Value = DateOrToday(MytableCL.Rows(0).Item("flzrq"))
        Me.dtpSprq.Value = DateOrToday(MytableCL.Rows(0).Item("fgcrq"))
        Me.cmbYs.Text = MytableCL.Rows(0).Item("fys").ToString.Trim
        Me.txtGls.Text = MytableCL.Rows(0).Item("fgls").ToString.Trim
        Me.txtHbgls.Text = MytableCL.Rows(0).Item("fhbgl").ToString.Trim
        Me.txtXslc.Text = MytableCL.Rows(0).Item("fxsgls").ToString.Trim
        Me.txtBxkh.Text = MytableCL.Rows(0).Item("fbxkh").ToString.Trim
        Me.txt_txbygls.Text = MytableCL.Rows(0).Item("fbygls").ToString.Trim
        Me.txt_txbyrq.Text = MytableCL.Rows(0).Item("fbytxrq").ToString.Trim
        ' Each flag below is ticked only when its stored value is exactly "1"; blank or any other
        ' value unticks it.
        Me.chkEsc.Checked = IIf(MytableCL.Rows(0).Item("fesc").ToString.Trim = "1", True, False)

        If MytableCL.Rows(0).Item("fbzxsbz").ToString.Trim = "1" Then
            chkBzxs.Checked = True
        Else
            chkBzxs.Checked = False
        End If
        If MytableCL.Rows(0).Item("fsbbz").ToString.Trim = "1" Then
            Me.chkSbbz.Checked = True
        Else
            Me.chkSbbz.Checked = False
        End If

        If MytableCL.Rows(0).Item("fxlbz").ToString.Trim = "1" Then
            Me.chkxlbz.Checked = True
        Else
            Me.chkxlbz.Checked = False
        End If

        If MytableCL.Rows(0).Item("fspbz").ToString.Trim = "1" Then
            Me.chkSp.Checked = True
        Else
            Me.chkSp.Checked = False
        End If

    End Sub

    Sub GetClLxrDef()
        ' Reads the contact fields from the same row 0 of MytableCL as GetClDef, and likewise
        ' stops early when the table is empty.
        If MytableCL.Rows.Count = 0 Then Exit Sub
        Me.txtLxr_CL.Text = MytableCL.Rows(0).Item("flxr").ToString.Trim
        Me.txtSfzh_CL.Text = MytableCL.Rows(0).Item("fsfzh").ToString.Trim
        Me.txtMobile_CL.Text = MytableCL.Rows(0).Item("fmobile").ToString.Trim
        Me.txtDhqh_cl.Text = MytableCL.Rows(0).Item("fdhqh").ToString.Trim
        Me.txtLxdh_Cl.Text = MytableCL.Rows(0).Item("flxdh").ToString.Trim
        Me.cmbProvince_CL.Text = MytableCL.Rows(0).Item("fprovince").ToString.Trim
        Me.cmbArea_CL.Text = MytableCL.Rows(0).Item("farea").ToString.Trim
        Me.cmbCity_CL.Text = MytableCL.Rows(0).Item("fcity").ToString.Trim
        Me.txtYb_CL.Text = MytableCL.Rows(0).Item("fyb").ToString.Trim
        Me.txtLxdz_cl.Text = MytableCL.Rows(0).Item("flxdz").ToString.Trim
        Me.txtEmail_CL.Text = MytableCL.Rows(0).Item("femail").ToString.Trim

    End Sub

    Sub GetClOtherDef()
        If MytableCL.Rows.Count = 0 Then Exit Sub
    End Sub

    Sub GetDefaulValue()
        ' Fills a new record from system parameters. When a text matches a list item, setting it
        ' can raise the cascade handlers, and the province handler clears the city text, so each
        ' city is set after its province and area.
        Me.txtDhqh.Text = GetParaValue("电话区号").ToString.Trim
        Me.txtYb.Text = GetParaValue("客户邮编").ToString.Trim
        Me.cmbProvince.Text = GetParaValue("默认省份").ToString.Trim
        Me.cmbArea.Text = GetParaValue("默认地区").ToString.Trim
        Me.cmbCity.Text = GetParaValue("默认城市").ToString.Trim
        ' The default vehicle-type parameter holds a code, so it goes through GetCxmcFromCllx to
        ' match the "code|name" list items.
        Me.cmbCllx.Text = GetCxmcFromCllx(GetParaValue("缺省车型").ToString.Trim)
        Me.cmbProvince_CL.Text = GetParaValue("默认省份").ToString.Trim
        Me.cmbArea_CL.Text = GetParaValue("默认地区").ToString.Trim
        Me.cmbCity_CL.Text = GetParaValue("默认城市").ToString.Trim
        Me.txtYb_CL.Text = GetParaValue("客户邮编").ToString.Trim
        Me.txtPzh.Text = GetParaValue("缺省牌照号").ToString.Trim
        Me.txtDhqh_cl.Text = GetParaValue("电话区号").ToString.Trim

    End Sub

    Private Sub txtKhmc_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtKhmc.Validating
        ' The pinyin code is rebuilt from the name only while the name is editable, so locked
        ' records keep the stored code.
        If Me.txtKhmc.ReadOnly = True Then Exit Sub
        If Me.txtKhmc.Text.Trim = "" Then
            Me.txtKhpy.Text = ""
        Else
            Me.txtKhpy.Text = fun_getPY(Me.txtKhmc.Text.Trim)
        End If

    End Sub

    Private Sub txtYb_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtYb.KeyPress
        ' Only numeric characters and Backspace get through; every other key is swallowed.
        ' Char.IsNumber also accepts numeric characters beyond ASCII 0-9, which is why Validating
        ' converts and checks the text again.
        If Not (Char.IsNumber(e.KeyChar) Or e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Back)) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtYb_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtYb.Validating
        ' An empty postal code is allowed. Otherwise, after conversion, it must be exactly 6
        ' digits.
        If Me.txtYb.Text.Trim = "" Then Exit Sub
        Me.txtYb.Text = QuanJiaoConvert(Me.txtYb.Text.Trim)
        ' The pattern requires exactly six ASCII digits. For example, "100080" passes, while
        ' "10008" and "1000800" fail.
        If Not System.Text.RegularExpressions.Regex.IsMatch(Me.txtYb.Text.Trim, "^[0-9]{6}$") Then
            MsgBox("邮编格式不对，必须输入6位数字!", vbExclamation, "系统提示")
            ' Focus is kept on the box only while it is editable; a read-only box shows the
            ' message but does not block leaving.
            e.Cancel = Not Me.txtYb.ReadOnly
            Me.txtYb.Focus()
        End If
    End Sub

    Private Sub txtDhqh_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDhqh.KeyPress
        ' Same key filter as the postal-code box: numeric characters and Backspace only.
        If Not (Char.IsNumber(e.KeyChar) Or e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Back)) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtDhqh_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtDhqh.Validating
        ' The text is only trimmed and passed through QuanJiaoConvert; no format is checked, so
        ' any content is accepted.
        Me.txtDhqh.Text = QuanJiaoConvert(Me.txtDhqh.Text.Trim)

    End Sub

    Private Sub txtLxdh_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtLxdh.Validating
        ' Like the area code, the phone number is trimmed and converted but not checked for
        ' format.
        Me.txtLxdh.Text = QuanJiaoConvert(Me.txtLxdh.Text.Trim)

    End Sub
End Class
