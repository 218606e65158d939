' Backs up two SQL Server databases through SQL-DMO. On load, the form fills the connection fields
' from gPara. It also proposes a backup file for each database in the folder of that database's
' data file. The confirm button connects once and backs up the txtDatabaseHuiyuan database, then
' the txtDatabase one. The result or error goes into txtContent, and the connection is then
' closed.
Imports SQLDMO
Public Class frmDBBack

    Private Sub cmd_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_cancel.Click
        Me.Close()
    End Sub

    Private Sub cmd_sure_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_sure.Click
        txtContent.Text = ""
        Dim strSever As Object = txtServer.Text.Trim()
        Dim strDatabase As Object = txtDatabase.Text.Trim()
        Dim strName As Object = txtId.Text.Trim()
        Dim strPwd As Object = txtPwd.Text.Trim()
        Dim strAddr As Object = txtAddress.Text.Trim()
        Dim strDatabaseHuiyuan As Object = txtDatabaseHuiyuan.Text.Trim
        Dim strAddrHuiyuan As Object = txtAddressHuiyuan.Text.Trim

        ' Created before the Try so that the Finally block can always call DisConnect, even when
        ' Connect throws.
        Dim SQLServerObject As SQLServer = New SQLServerClass()

        Try
            SQLServerObject.Connect(strSever, strName, strPwd)
            Dim BackupObject As Backup = New BackupClass()

            BackupObject.Action = SQLDMO_BACKUP_TYPE.SQLDMOBackup_Database
            ' Initialize set to True makes each backup overwrite the target file's existing backup
            ' sets instead of appending.
            BackupObject.Initialize = True
            BackupObject.Files = CStr(strAddrHuiyuan)
            BackupObject.Database = CStr(strDatabaseHuiyuan)
            BackupObject.SQLBackup(SQLServerObject)

            ' The same Backup object is reused, so Files and Database are reassigned before the
            ' second SQLBackup call.
            BackupObject.Files = CStr(strAddr)
            BackupObject.Database = CStr(strDatabase)
            BackupObject.SQLBackup(SQLServerObject)

            txtContent.Text = "备份成功"

        Catch ex As Exception
            ' If the first backup fails, the second is never attempted.
            txtContent.Text = ex.Message
        Finally
            SQLServerObject.DisConnect()
        End Try
    End Sub

    Private Sub frmDBBack_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtDatabase.Text = gPara.gstrSvwName
        txtPwd.Text = gPara.gstrDBPwd
        txtServer.Text = gPara.gstrSever
        txtId.Text = gPara.gstrDBUser
        txtDatabaseHuiyuan.Text = gPara.gstrDB
        '得到数据文件的物理路径
        Dim sql As Object = "select Convert(char(100),filename) as f_name from Master.dbo.sysdatabases where name='" & Replace(gPara.gstrSvwName, "'", "''") & "'"
        Dim ds As DataSet = GetDataset(sql)
        ' Every pass reads Rows(0), so only the first row matters; with no row, txtAddress keeps
        ' its designer value.
        For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
            Dim f_name As Object = ds.Tables(0).Rows(0)("f_name").ToString()
            ' For example, the file D:\Data\abc.mdf with name abc gives D:\Data\abc, the current
            ' time as yyyyMMdd_HHmm, then .bak.
            txtAddress.Text = f_name.Substring(0, f_name.LastIndexOf("\")) + "\" + gPara.gstrSvwName + Date.Now.ToString("yyyyMMdd_HHmm") + ".bak"
            ' Square brackets delimit the file name in the SQL-DMO Files property.
            txtAddress.Text = String.Format("[{0}]", txtAddress.Text)

        Next
        sql = "select Convert(char(100),filename) as f_name from Master.dbo.sysdatabases where name='" & Replace(gPara.gstrDB, "'", "''") & "'"
        Dim ds_1 As DataSet = GetDataset(sql)
        For i As Integer = 0 To ds_1.Tables(0).Rows.Count - 1
            Dim f_name As Object = ds_1.Tables(0).Rows(0)("f_name").ToString()
            txtAddressHuiyuan.Text = f_name.Substring(0, f_name.LastIndexOf("\")) + "\" + gPara.gstrDB + Date.Now.ToString("yyyyMMdd_HHmm") + ".bak"
            txtAddressHuiyuan.Text = String.Format("[{0}]", txtAddressHuiyuan.Text)

        Next

    End Sub
End Class
