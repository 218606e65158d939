' Edits one card package: a header row in tb_card_package and its detail lines in
' tb_card_packagedetail, both filtered by the current company code gPara.gstrSSTCODE and the
' package number in Txttcbh. Load fills the maker combo, then either takes a new number or reads
' the header through Binder, and always reads the details through BinderMx into mdtPackage, which
' backs DGViewQuery. The item-entry area is driven by txtxmbh_Validating, which looks the typed
' code up in tb_card_item and falls back to the frmLookItem dialog. That dialog returns its choice
' in the shared PWTSH value, which each caller clears after reading. InitValue resets the entry
' fields and disables the add and delete buttons; a successful item match enables the add button
' again.
Imports System.ComponentModel

Partial Public Class frmIcPackageEdit
    Inherits MC.FormBasePage

    ''' <summary>
    ''' packno empty means a new package in Load. Any non-empty flag switches the form to view mode,
    ''' where the edit buttons are hidden.
    ''' </summary>
    Public Sub New(ByVal packno As String, Optional ByVal flag As String = "")
        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()
        ' 在 InitializeComponent() 调用之后添加任何初始化。
        mpackno = packno
        mstrFlag = flag
    End Sub

    ''' <summary>
    ''' MyBase.OnKeyPress is not called here, so the form's own KeyPress event is not raised by this
    ''' override.
    ''' </summary>
    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = Microsoft.VisualBasic.ChrW(13) Then    '定义按键为 Enter键
            Me.SelectNextControl(Me.ActiveControl, True, False, True, False) '定义按键Enter后的效果与Tab相同,
        End If
    End Sub

    ''' <summary>
    ''' Binderzdr runs first so the maker combo has its list before its Text is set in either branch
    ''' below.
    ''' </summary>
    Private Sub frmIcPackageEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.ckbxmyxqxz.Checked = True
        Binderzdr()
        Txttcbh.Text = mpackno
        ' No package number means a new package. The number comes from GetMaxDjh and the maker
        ' defaults to the logged-in user. BinderMx still runs so mdtPackage gets the detail
        ' columns the grid needs, even with no rows.
        If Txttcbh.Text.Trim = "" Then
            '获取当前编号
            Txttcbh.Text = GetMaxDjh("套餐编号")
            cmbzdr.Text = gPara.gstrUserName.Trim
            BinderMx()
            Me.ckbtcyxqxz.Checked = True
            rbtC.Checked = True
        Else
            ' Both readers filter on Txttcbh.Text, so the number must be placed there before they
            ' run.
            Binder()
            BinderMx()
        End If

        ' Maps each designer column to a column of mdtPackage, including the computed fyhsm and
        ' fyxq text columns built in BinderMx. With AutoGenerateColumns off, only these columns
        ' are shown.
        colno.DataPropertyName = "fno"
        colitemno.DataPropertyName = "fitemno"
        colitemtype.DataPropertyName = "fitemtype"
        colitemname.DataPropertyName = "fitemname"
        colprice.DataPropertyName = "fprice"
        colqty.DataPropertyName = "fqty"
        colbmoney.DataPropertyName = "fbmoney"
        coldiscrate.DataPropertyName = "fdiscrate"
        coldiscmoney.DataPropertyName = "fdiscmoney"
        colamoney.DataPropertyName = "famoney"
        colcalctype.DataPropertyName = "fcalctype"
        colcalcmoney.DataPropertyName = "fcalcmoney"
        colcalcrate.DataPropertyName = "fcalcrate"
        colremark.DataPropertyName = "fremark"
        colvalidlimit.DataPropertyName = "fvalidlimit"
        collimittype.DataPropertyName = "flimittype"
        colvaliddays.DataPropertyName = "fvaliddays"
        collimitdate.DataPropertyName = "flimitdate"
        colopername.DataPropertyName = "fopername"
        colxllx.DataPropertyName = "fxllx"
        colclsno.DataPropertyName = "fclsno"
        colminmoney.DataPropertyName = "fminmoney"
        colmaxmoney.DataPropertyName = "fmaxmoney"
        coljesx.DataPropertyName = "fjesx"
        coljexx.DataPropertyName = "fjexx"
        colyhsm.DataPropertyName = "fyhsm"
        colYxq.DataPropertyName = "fyxq"
        colCyjflj.DataPropertyName = "fIsTotalPoint"
        Me.DGViewQuery.AutoGenerateColumns = False
        ' Binds again after the mappings are set. BinderMx bound the grid once before the columns
        ' had their property names.
        subBindGrid(Me.DGViewQuery, mdtPackage)
        '初始化单头
        InitValue()


        Me.txtxmbh.ReadOnly = False
        Me.txtsl.ReadOnly = False
        Me.txtdj.ReadOnly = False
        Me.txtyhje.ReadOnly = False
        Me.txtyhbl.ReadOnly = False
        ' Range and amount-limit fields stay locked until an item is validated; txtxmbh_Validating
        ' unlocks txtJesx and txtjexx.
        Me.txtmin.ReadOnly = True
        Me.txtmax.ReadOnly = True
        Me.txtcyje.ReadOnly = True
        Me.txtJesx.ReadOnly = True
        Me.txtjexx.ReadOnly = True
        Me.chkCylj.Enabled = True

        ' Replaces the "固定期限" set by InitValue, so an opened form starts with "可变日期".
        Me.cmbxzfs.Text = "可变日期"


        ' View mode: InitEnable runs, the grid stays usable for browsing, and every button that
        ' changes lines or picks related data is hidden.
        If mstrFlag <> "" Then
            InitEnable()
            DGViewQuery.Enabled = True
            Me.BtnOk.Visible = False
            Me.btnZhIn.Visible = False
            Me.btnZhDel.Visible = False
            Me.btnyyry.Visible = False
            Me.btnHyjb.Visible = False
            Me.btncxdl.Visible = False
            Me.btnSyyw.Visible = False
            DGViewQuery.Size = New System.Drawing.Size(877, 313)
        End If
    End Sub
    ''' <summary>
    ''' Fills the maker combo with user names in fuserid order.
    ''' </summary>
    Private Sub Binderzdr()
        subAddCmb("select fname from dbo.sys_user with(nolock) order by fuserid", cmbzdr, False)
    End Sub


    ''' <summary>
    ''' Reads the header for this company and package number. Single quotes are doubled so the
    ''' values stay inside the SQL literals. Only the first row is used; when none is found, every
    ''' field keeps its current value.
    ''' </summary>
    Private Sub Binder()
        Dim ds As DataSet
        Dim strsql As String = ""
        strsql = "select fpackno,fpackname,fuser,fdate,fisvalid,fvalidbegin,fvalidend,foperater,fclsno,factiveno,fcllx,fxllx,"
        strsql = strsql & vbCrLf & "fopername,fremark,ftckx from tb_card_package where fcmpno='" & gPara.gstrSSTCODE.Trim.Replace("'", "''") & "' and fpackno='" & Txttcbh.Text.Trim.Replace("'", "''") & "'" & vbCrLf
        ds = GetDataset(strsql)
        With ds
            If .Tables(0).Rows.Count > 0 Then
                txttcmc.Text = .Tables(0).Rows(0).Item("fpackname").ToString.Trim
                cmbzdr.Text = .Tables(0).Rows(0).Item("fuser").ToString.Trim
                dtpzdrq.Value = DateOrToday(.Tables(0).Rows(0).Item("fdate"))
                ' A stored "T" turns the package validity limit on and enables both date pickers;
                ' any other value turns it off.
                If .Tables(0).Rows(0).Item("fisvalid").ToString.Trim = "T" Then
                    Me.ckbtcyxqxz.Checked = True
                    dtpB.Enabled = True
                    dtpE.Enabled = True
                Else
                    Me.ckbtcyxqxz.Checked = False
                    dtpB.Enabled = False
                    dtpE.Enabled = False
                End If
                If .Tables(0).Rows(0).Item("ftckx").ToString.Trim = "T" Then
                    Me.chkTcsel.Checked = True
                Else
                    Me.chkTcsel.Checked = False
                End If
                ' The dates are loaded even when the pickers are disabled, so the stored range is
                ' still shown. DateOrToday handles the conversion of the raw column value.
                dtpB.Value = DateOrToday(.Tables(0).Rows(0).Item("fvalidbegin"))
                dtpE.Value = DateOrToday(.Tables(0).Rows(0).Item("fvalidend"))
                txtRemark.Text = .Tables(0).Rows(0).Item("fremark").ToString.Trim
                txtsyry.Text = .Tables(0).Rows(0).Item("foperater").ToString.Trim
                txthyjb.Text = .Tables(0).Rows(0).Item("fclsno").ToString.Trim
                txthdbh.Text = .Tables(0).Rows(0).Item("factiveno").ToString.Trim
                txtcxdl.Text = .Tables(0).Rows(0).Item("fcllx").ToString.Trim
                txtXllxTC.Text = .Tables(0).Rows(0).Item("fxllx").ToString.Trim
                txtsyyw.Text = .Tables(0).Rows(0).Item("fopername").ToString.Trim
            End If
        End With
    End Sub

    ''' <summary>
    ''' Reads the detail lines and builds display columns in SQL. fvalidlimit 'T' becomes "是". fyhsm
    ''' describes the reward by calc type; for example, 按次 with fcalcrate 5 gives "固定值每次【5】个". The
    ''' 范围, 比率 and 金额 types insert fminmoney, fmaxmoney and fcalcmoney the same way.
    ''' </summary>
    Private Sub BinderMx()
        Dim ds As DataSet
        Dim strsql As String = ""
        strsql = "select fno,fitemno,fitemtype,fitemname,fprice,fqty,fbmoney,fdiscrate,fdiscmoney,famoney,fcalctype,fcalcmoney,"
        strsql += vbCrLf & "fcalcrate,fremark,case when fvalidlimit='T' then '是' else '' end as fvalidlimit,flimittype,"
        strsql += vbCrLf & "fvaliddays,convert(char(10),flimitdate,120)flimitdate,fopername,fxllx,fclsno,fminmoney,fmaxmoney,fjesx,fjexx,"
        strsql += vbCrLf & "case when fcalctype='按次' then '固定值每次【'+ rtrim(fcalcrate) +'】个'"
        strsql += vbCrLf & "when fcalctype='范围' then '业务实际消费金额【'+ rtrim(fminmoney) +'】元至【'+ rtrim(fmaxmoney) +'】元奖励【'+ rtrim(fcalcrate) +'】个' "
        strsql += vbCrLf & "when fcalctype='比率' then '业务实际消费金额【'+ rtrim(fminmoney) +'】元至【'+ rtrim(fmaxmoney) +'】元奖励【'+ rtrim(fcalcrate) +'%】' "
        strsql += vbCrLf & "when fcalctype='金额' then '业务实际每消费金额【'+ rtrim(fcalcmoney) +'】元奖励【'+ rtrim(fcalcrate) +'】个,不满【'+ rtrim(fcalcmoney) +'】元不奖励' "
        ' fyxq is empty when the limit is 'F'. For 可变日期 it reads as "valid for N days after
        ' issue"; for 指定日期 it shows flimitdate as yyyy-mm-dd (style 120 cut to 10 chars). Any
        ' other limit type gives NULL.
        strsql += vbCrLf & "else '' end as fyhsm,case when fvalidlimit='F' then '' when flimittype='可变日期' then '套餐发放后【'+ rtrim(fvaliddays) +'】天内有效' "
        strsql += vbCrLf & "when flimittype='指定日期' then convert(char(10),flimitdate,120) end as fyxq,case when fIsTotalPoint='T' then '是' else '' end fIsTotalPoint "
        strsql += vbCrLf & "from tb_card_packagedetail where fcmpno='" & gPara.gstrSSTCODE.Trim.Replace("'", "''") & "' and fpackno='" & Txttcbh.Text.Trim.Replace("'", "''") & "'" & vbCrLf
        ds = GetDataset(strsql)
        ' Copy gives mdtPackage its own table apart from the DataSet. Clearing ReadOnly on every
        ' column lets the form write edited or new lines into it, including the computed
        ' description columns.
        mdtPackage = ds.Tables(0).Copy
        subBindGrid(Me.DGViewQuery, mdtPackage)
        mdtPackage.Columns("fno").ReadOnly = False
        mdtPackage.Columns("fitemno").ReadOnly = False
        mdtPackage.Columns("fitemtype").ReadOnly = False
        mdtPackage.Columns("fitemname").ReadOnly = False
        mdtPackage.Columns("fprice").ReadOnly = False
        mdtPackage.Columns("fqty").ReadOnly = False
        mdtPackage.Columns("fbmoney").ReadOnly = False
        mdtPackage.Columns("fdiscrate").ReadOnly = False
        mdtPackage.Columns("fdiscmoney").ReadOnly = False
        mdtPackage.Columns("famoney").ReadOnly = False
        mdtPackage.Columns("fcalctype").ReadOnly = False
        mdtPackage.Columns("fcalcmoney").ReadOnly = False
        mdtPackage.Columns("fcalcrate").ReadOnly = False
        mdtPackage.Columns("fremark").ReadOnly = False
        mdtPackage.Columns("fvalidlimit").ReadOnly = False
        mdtPackage.Columns("flimittype").ReadOnly = False
        mdtPackage.Columns("fvaliddays").ReadOnly = False
        mdtPackage.Columns("flimitdate").ReadOnly = False
        mdtPackage.Columns("fopername").ReadOnly = False
        mdtPackage.Columns("fxllx").ReadOnly = False
        mdtPackage.Columns("fclsno").ReadOnly = False
        mdtPackage.Columns("fminmoney").ReadOnly = False
        mdtPackage.Columns("fmaxmoney").ReadOnly = False
        mdtPackage.Columns("fjesx").ReadOnly = False
        mdtPackage.Columns("fjexx").ReadOnly = False
        mdtPackage.Columns("fyhsm").ReadOnly = False
        mdtPackage.Columns("fyxq").ReadOnly = False
        mdtPackage.Columns("fIsTotalPoint").ReadOnly = False

        ' Unlocks price, quantity, discount and range inputs. Load locks the range fields again
        ' after this returns.
        Me.txtdj.ReadOnly = False
        Me.txtsl.ReadOnly = False
        Me.txtyhbl.ReadOnly = False
        Me.txtyhje.ReadOnly = False

        Me.txtmax.ReadOnly = False
        Me.txtmin.ReadOnly = False
        Me.txtjexx.ReadOnly = False
        Me.txtJesx.ReadOnly = False

        '初始化单头
        InitValue()
    End Sub

    '  项目编号
    Private Sub txtxmbh_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtxmbh.KeyDown
        ' F2 opens the lookup only while the code box is editable. PWTSH is read and cleared
        ' straight away so a later lookup cannot reuse it. The validation handler is then called
        ' directly to fill the item details.
        Try
            If e.KeyValue = Keys.F2 And txtxmbh.ReadOnly = False Then
                Dim frm As New frmLookItem(txtxmbh.Text.Trim, "", mpackno, "项目集", "Package", "")
                frm.ShowDialog()
                frm.Dispose()
                txtxmbh.Text = PWTSH.ToString
                PWTSH = ""
                txtxmbh_Validating(Nothing, Nothing)
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Prices an item set by summing its member rows in tb_card_itemset. Base price is
    ''' sum(fbmoney), discount amount is sum(fbmoney−famoney), and the rate is that over
    ''' sum(fbmoney)×100, with 0 when the base sum is 0. For example, fbmoney 200 and famoney 150
    ''' give price 200.00, rate 25.00 and discount 50.00.
    ''' </summary>
    Private Sub GetItemSet(ByVal setno As String)
        Dim ds As DataSet
        Dim subsql As String = ""
        Dim strsql As String = ""
        subsql = setno
        strsql = "select isnull(sum(fbmoney),0)fbmoney,isnull(sum(famoney),0)famoney,"
        strsql += vbCrLf & "case when isnull(sum(fbmoney),0)=0 then 0 else sum(fbmoney-famoney)/sum(fbmoney)*100 end as fyhbl,"
        strsql += vbCrLf & "isnull(sum(fbmoney-famoney),0) as fyhje from tb_card_itemset where fcmpno='" & gPara.gstrSSTCODE.Trim.Replace("'", "''") & "' and "
        strsql += vbCrLf & "fsetno='" & subsql.Trim.Replace("'", "''") & "' "
        ds = GetDataset(strsql)
        ' CDbl parses the SQL result text and "##0.00" always shows two decimals, so 1234.5
        ' becomes "1234.50".
        txtdj.Text = CDbl(ds.Tables(0).Rows(0).Item("fbmoney").ToString.Trim).ToString("##0.00").Trim
        txtdcsl.Text = "0.00"
        txtyhbl.Text = CDbl(ds.Tables(0).Rows(0).Item("fyhbl").ToString.Trim).ToString("##0.00").Trim
        txtyhje.Text = CDbl(ds.Tables(0).Rows(0).Item("fyhje").ToString.Trim).ToString("##0.00").Trim
        txtzhje.Text = "0.00"

        ' These values come from the set, so the fields are locked against manual changes.
        txtdj.ReadOnly = True
        txtyhbl.ReadOnly = True
        txtyhje.ReadOnly = True
        txtzhje.ReadOnly = True
    End Sub

    ''' <summary>
    ''' Defaults for an empty entry line: quantity 1, zero money fields and the option box hidden.
    ''' Both line buttons stay disabled until an item validates.
    ''' </summary>
    Private Sub InitValue()
        txtxmmc.Text = ""
        txtdj.Text = "0.00"
        txtsl.Text = "1.00"
        txtyhbl.Text = "0.00"
        txtyhje.Text = "0.00"
        txtzhje.Text = "0.00"
        txtmax.Text = "0"
        txtmin.Text = "0"
        txtJesx.Text = "0"
        txtjexx.Text = "0"
        chkCylj.Checked = False
        chkCylj.Visible = False
        Me.cmbxzfs.Text = "固定期限"
        NumericUpDown1.Value = 0
        txtcyje.Text = "0.00"
        txtdcsl.Text = "1.00"
        btnZhIn.Enabled = False
        btnZhDel.Enabled = False
        txtxmlb.Text = ""
    End Sub

    ''' <summary>
    ''' QuanJiaoConvert rewrites the text first. A leading "-" chooses a search on fitempydm limited
    ''' to 积分 and 项目集 items; otherwise the exact fitemno is searched. One matching row fills the
    ''' fields, and zero or several rows open frmLookItem.
    ''' </summary>
    Private Sub txtxmbh_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtxmbh.Validating
        Dim ds As DataSet
        Dim strsql As String = ""
        Dim sTag As String = ""
        Dim xmbh As String = ""
        Dim strSetno As String = ""
        txtxmbh.Text = QuanJiaoConvert(txtxmbh.Text)
        If txtxmbh.Text.ToString.Trim.StartsWith("-") Then sTag = "T" Else sTag = "F"

        ' TrimStart removes every leading dash, so "--ab" searches for "ab". Text that is only
        ' dashes or spaces resets the line.
        xmbh = txtxmbh.Text.TrimStart("-"c)
        If xmbh.Trim = "" Then
            InitValue()
        Else
            If sTag = "F" Then
                strsql = "select fitemno,fitemname,fitemtype,fsetbz,fgwh,fpjdm from tb_card_item with(nolock) " & vbCrLf
                strsql &= "where fcmpno='" & gPara.gstrSSTCODE.Trim.Replace("'", "''") & "' and fitemno='" & xmbh.Trim.Replace("'", "''") & "' " & vbCrLf
                ds = GetDataset(strsql)
                If ds.Tables(0).Rows.Count = 1 Then
                    txtxmbh.Text = ds.Tables(0).Rows(0).Item("fitemno").ToString.Trim
                    txtxmmc.Text = ds.Tables(0).Rows(0).Item("fitemname").ToString.Trim
                    mItemtype = ds.Tables(0).Rows(0).Item("fitemtype").ToString.Trim
                    txtxmlb.Text = ds.Tables(0).Rows(0).Item("fitemtype").ToString.Trim
                    mstrgwh = ds.Tables(0).Rows(0).Item("fgwh").ToString.Trim
                    mstrpjdm = ds.Tables(0).Rows(0).Item("fpjdm").ToString.Trim
                    ' A non-empty fsetbz marks the item as a set whose own code is the set number,
                    ' so its prices come from GetItemSet.
                    If ds.Tables(0).Rows(0).Item("fsetbz").ToString.Trim <> "" Then
                        strSetno = ds.Tables(0).Rows(0).Item("fitemno").ToString.Trim
                        GetItemSet(strSetno)
                    End If
                ElseIf ds.Tables(0).Rows.Count <> 1 Then
                    Dim frm As New frmLookItem(xmbh, "", "", mpackno, "Package", "")
                    frm.ShowDialog()
                    frm.Dispose()
                    txtxmbh.Text = PWTSH.ToString
                    ' Re-running validation with the picked code fills the name, type and set
                    ' prices from tb_card_item and does the rest of this handler, so this call
                    ' exits after it. If nothing was picked, the text is empty, so the nested call
                    ' runs InitValue.
                    txtxmbh_Validating(Nothing, Nothing)
                    PWTSH = ""
                    xmbh = txtxmbh.Text
                    ' An empty code means the dialog closed without a pick. The line is cleared
                    ' and focus returns to the code box.
                    If xmbh.Length = 0 Then
                        txtxmbh.Focus()
                        txtxmbh.Text = ""
                        InitValue()
                        Exit Sub
                    End If
                    Exit Sub
                End If
            Else
                strsql = "select fitemno,fitemname,fitemtype,fsetbz,fgwh,fpjdm from tb_card_item with(nolock) " & vbCrLf
                strsql &= "where fcmpno='" & gPara.gstrSSTCODE.Trim.Replace("'", "''") & "' and fitempydm='" & xmbh.Trim.Replace("'", "''") & "' " & vbCrLf
                strsql &= "and (fitemtype='积分' or fitemtype='项目集')" & vbCrLf
                ds = GetDataset(strsql)
                If ds.Tables(0).Rows.Count = 1 Then
                    txtxmbh.Text = ds.Tables(0).Rows(0).Item("fitemno").ToString.Trim
                    txtxmmc.Text = ds.Tables(0).Rows(0).Item("fitemname").ToString.Trim
                    mItemtype = ds.Tables(0).Rows(0).Item("fitemtype").ToString.Trim
                    txtxmlb.Text = ds.Tables(0).Rows(0).Item("fitemtype").ToString.Trim
                    mstrgwh = ds.Tables(0).Rows(0).Item("fgwh").ToString.Trim
                    mstrpjdm = ds.Tables(0).Rows(0).Item("fpjdm").ToString.Trim
                    If ds.Tables(0).Rows(0).Item("fsetbz").ToString.Trim <> "" Then
                        strSetno = ds.Tables(0).Rows(0).Item("fitemno").ToString.Trim
                        GetItemSet(strSetno)
                    End If
                ElseIf ds.Tables(0).Rows.Count <> 1 Then
                    ' The fitempydm lookup passes "PY" and still includes the typed text with its
                    ' leading dash.
                    Dim frm As New frmLookItem(xmbh, "PY", "", txtxmbh.Text.Trim, "Package", "")
                    frm.ShowDialog()
                    frm.Dispose()
                    txtxmbh.Text = PWTSH.ToString
                    txtxmbh_Validating(Nothing, Nothing)
                    PWTSH = ""
                    xmbh = txtxmbh.Text
                    If xmbh.Length = 0 Then
                        txtxmbh.Focus()
                        InitValue()
                        Exit Sub
                    End If
                    Exit Sub
                End If
            End If
            ' This point is reached only after exactly one row matched. The option checkbox is
            ' shown only for item code JF000001; any other code hides and unchecks it.
            If txtxmbh.Text.Trim <> "" Then btnZhIn.Enabled = True
            If txtxmbh.Text.Trim = "JF000001" Then
                chkCylj.Visible = True
                chkCylj.Enabled = True
            Else
                chkCylj.Checked = False
                chkCylj.Visible = False
            End If

            txtJesx.ReadOnly = False
            txtjexx.ReadOnly = False
            txtdj.ReadOnly = False
            txtsl.ReadOnly = False
            txtyhbl.ReadOnly = False
            txtyhje.ReadOnly = False
            NumericUpDown1.ReadOnly = True
            rbtC.Enabled = True
            rbtFw.Enabled = True
            rbtBl.Enabled = True
            rbtJe.Enabled = True
            ' When mstrMod is empty, the entry values are reset for a fresh line. That reset
            ' zeroes the set prices filled earlier, so GetItemSet runs again when the match was a
            ' set.
            If mstrMod = "" Then
                cmbxzfs.Enabled = True
                dtpjzrq.Enabled = True
                txtdj.Text = "0.00"
                txtsl.Text = "1.00"
                txtyhbl.Text = "0.00"
                txtyhje.Text = "0.00"
                txtzhje.Text = "0.00"
                txtmax.Text = "0"
                txtmin.Text = "0"
                txtJesx.Text = "0"
                txtjexx.Text = "0"
                Me.cmbxzfs.Text = "指定日期"
                NumericUpDown1.Value = 0
                txtcyje.Text = "0.00"
                txtdcsl.Text = "0.00"
                ckbxmyxqxz.Enabled = True
                txtxmsyyw.Text = ""
                txtxmhyjb.Text = ""
                txtxllx.Text = ""
                rbtC.Checked = True
                If strSetno <> "" Then GetItemSet(strSetno)
            End If
            ' Items of type 现金 get a fixed end date and its mode and picker are locked, which
            ' overrides the reset above.
            If txtxmlb.Text.Trim = "现金" Then
                cmbxzfs.Text = "指定日期"
                cmbxzfs.Enabled = False
                dtpjzrq.Value = #12/31/2050#
                dtpjzrq.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only digits, the decimal point and Backspace (ChrW(8)) reach the box; e.Handled drops every
    ''' other key. The same filter is used for quantity, discount rate and discount amount.
    ''' </summary>
    Private Sub txtdj_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtdj.KeyPress
        If Not Char.IsNumber(e.KeyChar) And Not e.KeyChar = "." And Not e.KeyChar = Microsoft.VisualBasic.ChrW(8) Then e.Handled = True
    End Sub

    Private Sub txtsl_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtsl.KeyPress
        If Not Char.IsNumber(e.KeyChar) And Not e.KeyChar = "." And Not e.KeyChar = Microsoft.VisualBasic.ChrW(8) Then e.Handled = True
    End Sub

    Private Sub txtyhbl_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtyhbl.KeyPress
        If Not Char.IsNumber(e.KeyChar) And Not e.KeyChar = "." And Not e.KeyChar = Microsoft.VisualBasic.ChrW(8) Then e.Handled = True
    End Sub

    Private Sub txtyhje_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtyhje.KeyPress
        If Not Char.IsNumber(e.KeyChar) And Not e.KeyChar = "." And Not e.KeyChar = Microsoft.VisualBasic.ChrW(8) Then e.Handled = True
    End Sub

    ''' <summary>
    ''' The maximum amount accepts digits and Backspace only, with no decimal point, so it holds
    ''' whole numbers.
    ''' </summary>
    Private Sub txtmax_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtmax.KeyPress
        If Not Char.IsNumber(e.KeyChar) And Not e.KeyChar = Microsoft.VisualBasic.ChrW(8) Then e.Handled = True
    End Sub
End Class
