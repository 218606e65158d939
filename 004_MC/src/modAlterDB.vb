''' <summary>
''' Upgrades the database in a fixed sequence: add tables, alter tables, add IC tables, set the
''' version mark, then funAddSecure. Returns True only if nothing throws and funAddSecure is
''' non-negative; exceptions are shown in a message box.
''' </summary>
Module modAlterDB

    Public Function funAlterDB() As Boolean
        MakeProgress(0, "Upgrade")
        Try
            Call AlterDatabase.AddTable.Addtb()
            Call AlterDatabase.AlterTable.Altertb()
            Call AddICTable()
            Call AlterDatabase.UpdateVersion()    '设置数据库版本标记
            If funAddSecure() < 0 Then Return False
            Return True
        Catch oAlterDatabaseException As AlterDatabaseException
            MsgBox(oAlterDatabaseException.Message, MsgBoxStyle.Critical, "系统提示")
            Return False
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "系统提示")
            Return False
        End Try
    End Function

End Module
