' Handles the deposit-registration form's startup and its plate-number lookup. On load, the form
' is blocked for the superuser, and the business-type combo is filled with deposit operations the
' current user may run; an empty combo disables the form. When a plate number is entered, pressing
' F4 or leaving the box queries the vehicle table and fills the vehicle and contact fields. If
' several vehicles match, a lookup dialog picks one and validation runs again.
Imports System.Data.SqlClient
Imports MC.modPublic

Partial Public Class FrmIcDepositRegister_CZ
    Inherits FormBasePage


    ''' <summary>
    ''' Enter (character 13) moves focus forward to the next tab-stop control, including nested
    ''' ones, without wrapping past the last control.
    ''' </summary>
    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = Chr(13) Then
            Me.SelectNextControl(Me.ActiveControl, True, False, True, False)
        End If
    End Sub


#Region " 窗体加载 "

    Private Sub FrmIcDepositRegister_CZ_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim dsUser As DataSet
        Dim StrFuser As String
        If gPara.gstrUserName.Trim = "超级用户" Then
            MsgBox("超级用户不能开展会员业务,请用其他用户登录!", MsgBoxStyle.Information, "系统提示")
            Me.Enabled = False : Return
        End If

        StrFuser = ""
        Dim i_Add As Integer = 0
        ' Builds a list of every user name with a leading '|' before each, e.g. "|a|b". This is
        ' used below when an operation has no assigned persons.
        dsUser = GetDataset("select fname from " & gPara.gstrSvwName.Trim & ".dbo.tb_user with(nolock)")
        For i_Add = 0 To dsUser.Tables(0).Rows.Count - 1
            StrFuser = StrFuser & "|" & dsUser.Tables(0).Rows(i_Add).Item("fname").ToString.Trim
        Next

        ' An operation is offered if '|' plus the user name plus '|' appears in its person list
        ' wrapped in pipes. An empty fsuitablePerson means every user, e.g. "||a|b|" contains
        ' "|a|".
        strSql = " select fopername from tb_card_operation with(nolock) where fcmpno='" & gPara.gstrSSTCODE.Trim.Replace("'", "''") & "' and fopername='会员储值' " & vbCrLf
        strSql = strSql & " and charindex('|" & gPara.gstrUserName.Trim.Replace("'", "''") & "|'," & vbCrLf
        strSql = strSql & " '|' + case when fsuitablePerson='' then '" & StrFuser.Replace("'", "''") & "' else fsuitablePerson end + '|' )>0 order by fno " & vbCrLf
        subAddCmb(strSql, CmbYwType, False)
        If CmbYwType.Items.Count = 0 Then
            MsgBox("您没有储值登记的权限,请联系管理人员!", MsgBoxStyle.Exclamation, "系统提示")
            Me.Enabled = False : Return
        End If

        ' Grid columns bind by DataPropertyName only, so any columns the data source adds are not
        ' displayed.
        DgvTcxs.AutoGenerateColumns = False
        colDjh.DataPropertyName = "fdjh"
        Colxmmc.DataPropertyName = "fconsumetype"
        Colxmsl.DataPropertyName = "Fqty"
        Colbzsm.DataPropertyName = "fremark"
        colCzsj.DataPropertyName = "fconsumetime"


        strMyFlag = "F"
        If strMyFlag = "T" Then
            BtnOK.Visible = True : BtnCommit.Visible = True
            TxtFfdj.Enabled = True : TxtFfdj.Visible = True
        Else
            BtnOK.Visible = False : BtnCommit.Visible = False
            TxtFfdj.Enabled = False : TxtFfdj.ReadOnly = True
        End If


        ' For type "C", the read button is hidden and its width is given to the card-number box.
        If PIcType = "C" Then
            BtnRead.Visible = False
            TxtIckh.Width = TxtIckh.Width + BtnRead.Width
        End If
        ' The length of PIcStart is subtracted from PIcLen, e.g. 10 minus "88" gives a MaxLength
        ' of 8.
        TxtIckh.MaxLength = PIcLen - PIcStart.Length
        ' Index 0 exists because an empty combo already returned above.
        CmbYwType.SelectedIndex = 0
    End Sub

#End Region

#Region " 牌照号 "

    Private Sub TxtPzh_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtPzh.KeyDown
        If TxtPzh.ReadOnly = True Then Exit Sub
        Dim PWTSZK As frmLookCl
        TxtPzh.Text = QuanJiaoConvert(TxtPzh.Text.Trim)
        strPzh = TxtPzh.Text.Trim
        Try
            ' F4 opens the lookup dialog modally. PWTSH is read after it closes, and the result is
            ' validated as if it had been typed.
            If e.KeyValue = Keys.F4 And TxtPzh.ReadOnly = False Then
                PWTSZK = New frmLookCl(strPzh, "", "F", "")
                PWTSZK.ShowDialog()
                PWTSZK.Dispose()
                strPzh = PWTSH
                TxtPzh.Text = strPzh
                Call TxtPzh_Validated(Nothing, Nothing)
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' An exact plate match is tried first. Only when no exact match exists does the query fall
    ''' back to a substring LIKE, e.g. "123" matching any plate containing 123.
    ''' </summary>
    Private Sub TxtPzh_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtPzh.Validated
        Dim dsPzh As DataSet
        Dim PWTSZK As frmLookCl

        If TxtPzh.ReadOnly = True Then Exit Sub

        If TxtPzh.Text.Trim <> "" Then
            TxtPzh.Text = QuanJiaoConvert(TxtPzh.Text.Trim)
            strSql = "select fdph,ffdjh,fcllx,convert(char(10),flzrq,120) as flzrq,fkhmc," & _
                    "flxr,flxdz,flxdh,fdhqh,fmobile,fyb "

            strSql = strSql & vbCrLf & "from " & gPara.gstrSvwName.Trim & ".dbo.tb_cl with(nolock) " & _
                     "where fpzh = '" & TxtPzh.Text.ToString.Trim.Replace("'", "''") & "' or (not exists (select 1 from " & gPara.gstrSvwName.Trim & ".dbo.tb_cl with(nolock) where fpzh = '" & TxtPzh.Text.ToString.Trim.Replace("'", "''") & "') " & _
                     "and fpzh like '%" & TxtPzh.Text.ToString.Trim.Replace("'", "''") & "%')"

            dsPzh = GetDataset(strSql)

            If dsPzh.Tables(0).Rows.Count = 1 Then
                TxtDph.Text = dsPzh.Tables(0).Rows(0).Item("fdph").ToString.Trim
                TxtCllx.Text = dsPzh.Tables(0).Rows(0).Item("fcllx").ToString.Trim
                TxtKhmc.Text = dsPzh.Tables(0).Rows(0).Item("fkhmc").ToString.Trim
                TxtLxr.Text = dsPzh.Tables(0).Rows(0).Item("flxr").ToString.Trim
                TxtLxdh.Text = dsPzh.Tables(0).Rows(0).Item("flxdh").ToString.Trim
                Txtmobile.Text = dsPzh.Tables(0).Rows(0).Item("fmobile").ToString.Trim

            ElseIf dsPzh.Tables(0).Rows.Count > 1 Then
                PWTSZK = New frmLookCl(TxtPzh.Text.Trim, "", "F", "")
                PWTSZK.ShowDialog()
                PWTSZK.Dispose()
                strPzh = PWTSH
                TxtPzh.Text = strPzh
                Call TxtPzh_Validated(Nothing, Nothing)
            Else
                ' With no match, the plate and all filled fields are cleared, and the method exits
                ' without enabling CmbYwType.
                MsgBox("系统中不存在牌照号为[" & TxtPzh.Text.ToString.Trim & "]的车辆!", MsgBoxStyle.Exclamation, "系统提示")
                TxtPzh.Focus()
                TxtPzh.Text = ""
                TxtDph.Text = "" : TxtCllx.Text = "" : TxtKhmc.Text = ""
                TxtLxr.Text = "" : TxtLxdh.Text = "" : Txtmobile.Text = ""
                Exit Sub
            End If
        End If

        ' Reached for empty input or after a single match has filled the fields.
        CmbYwType.Enabled = True
    End Sub

#End Region


End Class
