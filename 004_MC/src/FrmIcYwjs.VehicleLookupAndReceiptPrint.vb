' Fills the vehicle fields on the settlement form when a plate is chosen, and prints the
' settlement receipt through a FastReport template. A plate is looked up first in the shared
' vehicle table and then in the card-vehicle table. The first lookup that succeeds fills the text
' boxes and strFfdjh_dc.
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports System.Environment

Partial Public Class FrmIcYwjs
    Inherits FormBasePage

    Private Sub cmbDph_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDph.SelectedIndexChanged
        ' A disabled combo can still change index from code, so no lookup runs then.
        If cmbDph.Enabled = False Then Exit Sub

        If cmbDph.Text.Trim = "" Then Exit Sub
        ' A setting value of "F" turns off the vehicle-detail lookup entirely.
        If Pstr_CarMemberYkdc = "F" Then Exit Sub
        Dim strsql As String
        Dim ds As DataSet
        ' The table sits in the database named by gstrSvwName, and single quotes are doubled so
        ' the plate text stays a literal.
        strsql = "select * from " & gPara.gstrSvwName.Trim.Trim & ".dbo.tb_cl with(nolock) where fdph='" & cmbDph.Text.Trim.Replace("'", "''") & "' "
        ds = GetDataset(strsql)
        If Not ds.Tables(0).Rows.Count < 1 Then
            txtXkDph.Text = cmbDph.Text.Trim
            txtXkpzh.Text = ds.Tables(0).Rows(0).Item("fpzh").ToString.Trim
            txtXkcllx.Text = ds.Tables(0).Rows(0).Item("fcllx").ToString.Trim
            txtClxz.Text = ds.Tables(0).Rows(0).Item("fclxz").ToString.Trim
            ' When the vehicle nature is blank, the usage column fills the same box.
            If txtClxz.Text.Trim = "" Then txtClxz.Text = ds.Tables(0).Rows(0).Item("fclyt").ToString.Trim
            TxtXklzrq.Text = Format(ds.Tables(0).Rows(0).Item("flzrq"), "yyyy-MM-dd")
            txtXklxr.Text = ds.Tables(0).Rows(0).Item("flxr").ToString.Trim
            txtxkmobile.Text = ds.Tables(0).Rows(0).Item("fmobile").ToString.Trim
            TxtXklxdh.Text = ds.Tables(0).Rows(0).Item("flxdh").ToString.Trim
            strFfdjh_dc = ds.Tables(0).Rows(0).Item("ffdjh").ToString.Trim
        Else
            ' This fallback needs the full card number, built from the PIcStart prefix plus the
            ' typed card, and the current station code.
            strsql = "select * from Tb_card_car with(nolock) where fdph='" & cmbDph.Text.Trim.Replace("'", "''") & "' and fmcardno='" & PIcStart.Trim & TxtXkIckh.Text.Trim.Replace("'", "''") & "' and fcmpno='" & gPara.gstrSSTCODE.Trim & "' "
            ds = GetDataset(strsql)
            ' Anything other than exactly one row leaves the fields unchanged. This branch never
            ' sets txtClxz, so that box keeps its earlier value.
            If ds.Tables(0).Rows.Count = 1 Then
                txtXkDph.Text = cmbDph.Text.Trim
                txtXkpzh.Text = ds.Tables(0).Rows(0).Item("fpzh").ToString.Trim
                txtXkcllx.Text = ds.Tables(0).Rows(0).Item("fcllx").ToString.Trim
                TxtXklzrq.Text = Format(ds.Tables(0).Rows(0).Item("flzrq"), "yyyy-MM-dd")
                txtXklxr.Text = ds.Tables(0).Rows(0).Item("flxr").ToString.Trim
                txtxkmobile.Text = ds.Tables(0).Rows(0).Item("fmobile").ToString.Trim
                TxtXklxdh.Text = ds.Tables(0).Rows(0).Item("flxdh").ToString.Trim
                strFfdjh_dc = ds.Tables(0).Rows(0).Item("ffdjh").ToString.Trim
            End If

        End If
    End Sub

    Private Sub btnPrint_dj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint_dj.Click
        ' A value of "F" means receipt printing is switched off in the member settings.
        If Pstr_Print_XP = "F" Then
            MsgBox("请到【会员制度管理-基本参数设置】中启用结算小票打印！", MsgBoxStyle.Information, "系统提示")
            Exit Sub
        End If
        ' This one station code uses its own "_0844" template pair.
        If gPara.gstrSSTCODE = "74308440" Then
            ' The maintenance settlement type gets the parts template, and every other type gets
            ' the "_bj" variant.
            If strJslx = "维修保养" Then
                Print_fastReport_xp("fst_ywjs_pj_0844.frx")
            Else
                Print_fastReport_xp("fst_ywjs_pj_bj_0844.frx")
            End If
        Else
            If strJslx = "维修保养" Then
                Print_fastReport_xp("fst_ywjs_pj.frx")
            Else
                Print_fastReport_xp("fst_ywjs_pj_bj.frx")
            End If
        End If
    End Sub
End Class
