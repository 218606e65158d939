' Both buttons print; the receipt button first checks a receipt switch, then passes
' Print_fastReport_xp a FastReport template chosen by site code and settlement type.
Imports MC.modTypeDefine
Imports MC.modPublic
Imports DBUtility
Partial Public Class frmIcJsdbdy
    Inherits FormBasePage

    Private Sub BtnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnPrint.Click
        Print_fastReport()

    End Sub

    ''' <summary>
    ''' 小票打印
    ''' </summary>
    Private Sub btnPrint_dj_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint_dj.Click
        ' A value of "F" means receipt printing is off, so nothing prints.
        If Pstr_Print_XP = "F" Then
            MsgBox("请到【会员制度管理-基本参数设置】中启用结算小票打印！", MsgBoxStyle.Information, "系统提示")
            Exit Sub
        End If
        ' This site code gets the "_0844" template variants.
        If gPara.gstrSSTCODE = "74308440" Then
            ' Any settlement type other than "维修保养", including blank, uses the "_bj" template.
            If Me.CmbJslx.Text.Trim() = "维修保养" Then
                Print_fastReport_xp("fst_ywjs_pj_0844.frx")
            Else
                Print_fastReport_xp("fst_ywjs_pj_bj_0844.frx")
            End If

        Else
            If Me.CmbJslx.Text.Trim() = "维修保养" Then
                Print_fastReport_xp("fst_ywjs_pj.frx")
            Else
                Print_fastReport_xp("fst_ywjs_pj_bj.frx")
            End If
        End If
    End Sub

End Class
