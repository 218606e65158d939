Imports System.IO
Imports MC

''' <summary>
''' The backup screen (frmDBBack) on database h_test: its button backs up both databases through
''' SQL-DMO (stubs/SQLDMO) to the files named in its boxes, which the SQL Server stand-in writes.
''' </summary>
Public Class DbBackupTests

    <Fact>
    Public Sub BackupWritesBothNamedFiles()
        SetUp("h_test", upgrade:=False)
        subExcuteSQL("if object_id('tb_backup_probe') is null create table tb_backup_probe(fid int)")
        Dim main As String = Path.Combine(Path.GetTempPath(), "h_test-" & Guid.NewGuid().ToString("N") & ".bak")
        Dim club As String = main.Replace(".bak", "-club.bak")
        Using f As frmDBBack = Opened(New frmDBBack)
            C(f, "txtAddress").Text = "[" & main & "]"
            C(f, "txtAddressHuiyuan").Text = "[" & club & "]"
            Answered(Windows.Forms.DialogResult.OK, Sub() C(f, "cmd_sure").PerformClick())
            Assert.Equal("备份成功", C(f, "txtContent").Text)
        End Using
        Assert.Contains("tb_backup_probe", File.ReadAllText(main))
        Assert.Contains("tb_backup_probe", File.ReadAllText(club))
        File.Delete(main)
        File.Delete(club)
    End Sub

End Class
