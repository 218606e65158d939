Imports System.IO
Imports System.Reflection
Imports MC

''' <summary>
''' The backup screen (frmDBBack) on database h_test: its button backs up both databases through
''' SQL-DMO (stubs/SQLDMO) to the files named in its boxes, which the SQL Server stand-in writes.
''' </summary>
Public Class DbBackupTests

    <Fact>
    Public Sub BackupWritesBothNamedFiles()
        OpenConnect("Persist Security Info=False;User ID=sa;Password=Club2026;Initial Catalog=h_test;Server=127.0.0.1;Connection timeout=30")
        subExcuteSQL("if object_id('tb_backup_probe') is null create table tb_backup_probe(fid int)")
        Dim main As String = Path.Combine(Path.GetTempPath(), "h_test-" & Guid.NewGuid().ToString("N") & ".bak")
        Dim club As String = main.Replace(".bak", "-club.bak")
        Using f As New frmDBBack
            f.Show()
            Member(f, "txtAddress").Text = "[" & main & "]"
            Member(f, "txtAddressHuiyuan").Text = "[" & club & "]"
            Member(f, "cmd_sure").PerformClick()
            Assert.Equal("备份成功", Member(f, "txtContent").Text)
        End Using
        Assert.Contains("tb_backup_probe", File.ReadAllText(main))
        Assert.Contains("tb_backup_probe", File.ReadAllText(club))
        File.Delete(main)
        File.Delete(club)
    End Sub

    Private Shared Function Member(ByVal form As Object, ByVal name As String) As Object
        Return form.GetType().GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(form, Nothing)
    End Function
End Class
