''' <summary>
''' A form that looks up one operation record by its id and shows its fields in read-only style
''' controls. The constructor puts the id into txtOperationId and stores a flag. Load then runs the
''' same lookup that leaving the id box triggers. An empty flag reads Tb_card_Recm_Operation2,
''' joined to the newest tb_card_updown row for each document number and limited to unfinished
''' records. Any other flag reads tb_card_recm_operation directly. Exit clears the shared PWTSH
''' value and closes the form.
''' </summary>
Public Class frmIcRecm_OpertionMx
    Dim strPzh As String = ""
    Dim strPzhs As String = ""
    Dim strDjh As String = ""
    Dim strMyDataFrom As String = ""
    Dim strMyDjh As String = ""
    Dim strEditFlag As String = ""
    Dim strSqdh As String = ""
    Dim strClshbz As String = ""
    Dim strMyFlag As String = ""

    Dim strSql As String = ""
    Dim ds As DataSet
    Dim dstmp As DataSet
    Dim strFlag As String = ""
    ''' <summary>
    ''' The id is trimmed before it is stored in the text box, and flag picks the query path used by
    ''' the lookup.
    ''' </summary>
    Sub New(ByVal strDjh As String, Optional ByVal flag As String = "")
        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        txtOperationId.Text = strDjh.Trim()
        strFlag = flag
    End Sub
    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        PWTSH = ""
        Me.Close()
    End Sub

    Private Sub frmIcRecm_Opertion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The lookup handler ignores its sender and event arguments, so passing Nothing loads the
        ' id given to the constructor as soon as the form opens.
        Call txtOperationId_LostFocus(Nothing, Nothing)
    End Sub

    Private Sub txtOperationId_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOperationId.LostFocus
        Dim mydataset As DataSet
        Dim tmpsql As String = ""
        If (strFlag = "") Then
            ' SELECT INTO fails if #mytemp already exists, so any earlier copy is dropped first.
            DropTable("#mytemp")
            ' For each fdjh, this keeps the rows whose fsqdh+fdjh string equals max(fsqdh)+fdjh.
            ' For example, rows A1/D and A2/D keep only A2/D.
            tmpsql = "select * into #mytemp from tb_card_updown where fsqdh+fdjh in (select max(fsqdh)+fdjh from tb_card_updown with(nolock) group by fdjh)"
            ' SELECT INTO returns no result set, so the joined query that follows becomes
            ' Tables(0) below.
            tmpsql = tmpsql & "select a.*,isnull(b.fclshbz,'') as fclshbz,isnull(b.ffinish,'F') as ffinish,"
            tmpsql = tmpsql & " isnull(b.ftype,'') as ftype,fsqdh"
            tmpsql = tmpsql & " from Tb_card_Recm_Operation2 a with(nolock) "
            tmpsql = tmpsql & " left join  #mytemp b with(nolock) "
            tmpsql = tmpsql & " on a.foperationid=b.fdjh where a.fcmpno='" & gPara.gstrSSTCODE.Trim.Replace("'", "''") & "'"
            ' When an operation has no matching request row, isnull gives ffinish 'F', so that
            ' operation still passes this filter.
            tmpsql = tmpsql & " and isnull(b.ffinish,'F')='F'"
            tmpsql = tmpsql & " and a.foperationid='" & txtOperationId.Text.Trim.Replace("'", "''") & "'"
        Else
            ' Empty fclshbz and fsqdh columns are added so that the same field-reading code works
            ' for either query.
            tmpsql = "select *,'' as fclshbz,'' as fsqdh from tb_card_recm_operation with(nolock) where fcmpno='" & gPara.gstrSSTCODE.Trim.Replace("'", "''") & "' " & vbCrLf
            tmpsql = tmpsql & "and foperationid='" & txtOperationId.Text.Trim.Replace("'", "''") & "'"
        End If

        mydataset = GetDataset(tmpsql)
        ' When no row is found, the controls, strClshbz and strSqdh keep their earlier values.
        If mydataset.Tables(0).Rows.Count > 0 Then
            strClshbz = mydataset.Tables(0).Rows(0)("fclshbz").ToString.Trim
            txtOperationId.Text = mydataset.Tables(0).Rows(0)("fOperationId").ToString.Trim
            CmbYwType.Text = mydataset.Tables(0).Rows(0)("fOperationType").ToString.Trim
            ' This is called directly so that the contract field's visibility follows the loaded
            ' operation type.
            CmbYwType_SelectedIndexChanged(Nothing, Nothing)
            txtRegister.Text = mydataset.Tables(0).Rows(0)("fRegister").ToString.Trim
            DtpRegisteDate.Value = mydataset.Tables(0).Rows(0)("fRegisteDate")
            txtRecmPzh.Text = mydataset.Tables(0).Rows(0)("fRecmPzh").ToString.Trim
            txtRecmPerson.Text = mydataset.Tables(0).Rows(0)("fRecmPerson").ToString.Trim
            txtRecmCustomName.Text = mydataset.Tables(0).Rows(0)("fRecmCustomName").ToString.Trim
            txtConcId.Text = mydataset.Tables(0).Rows(0)("fConcId").ToString.Trim
            dtpConcDate.Value = mydataset.Tables(0).Rows(0)("fConcDate")
            txtConcPersion.Text = mydataset.Tables(0).Rows(0)("fConcPerson").ToString.Trim
            txtSalesMan.Text = mydataset.Tables(0).Rows(0)("fSalesMan").ToString.Trim
            txtConcPzh.Text = mydataset.Tables(0).Rows(0)("fConcPzh").ToString.Trim
            txtConcVin.Text = mydataset.Tables(0).Rows(0)("fConcVin").ToString.Trim
            txtConcCustomName.Text = mydataset.Tables(0).Rows(0)("fConcCustomName").ToString.Trim
            txtRemark.Text = mydataset.Tables(0).Rows(0)("fbzsm").ToString.Trim
            TxtDealMoney.Text = mydataset.Tables(0).Rows(0)("Fdealmoney").ToString.Trim
            TxtJsrdh.Text = mydataset.Tables(0).Rows(0)("flxdh").ToString.Trim
            TxtContract.Text = mydataset.Tables(0).Rows(0)("fcontract").ToString.Trim
            strSqdh = mydataset.Tables(0).Rows(0)("fsqdh").ToString.Trim
        End If
    End Sub

    Private Sub CmbYwType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbYwType.SelectedIndexChanged
        ' Only this operation type shows the contract box and its label, and the box stays
        ' read-only in both cases.
        If CmbYwType.Text.Trim = "新车销售" Then
            TxtContract.ReadOnly = True
            TxtContract.Visible = True
            Label21.Visible = True
        Else
            TxtContract.ReadOnly = True
            TxtContract.Visible = False
            Label21.Visible = False
        End If
    End Sub
End Class
