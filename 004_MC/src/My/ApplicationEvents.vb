Namespace My

    ''' <summary>
    ''' Before the login window: the connection from ConnRegister.Conn (frmInit.CreateConn, which
    ''' asks for it with frmRegDatabase when it is missing or fails) and the list of systems the
    ''' login window offers, every one on the registered database.
    ''' </summary>
    Partial Friend Class MyApplication

        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            Global.MC.frmInit.CreateConn("")
            PdsSysUser = New DataSet
            Dim dt As DataTable = PdsSysUser.Tables.Add()
            dt.Columns.Add("fname")
            dt.Columns.Add("fdatabase")
            For Each item As Object In Global.MC.frmInit.cmbSystem.Items
                dt.Rows.Add(item.ToString, gPara.gstrSvwName)
            Next
        End Sub

    End Class

End Namespace
