Imports System.Configuration
Imports System.Data.Common

'数据库访问类
Public Class DbHelperOleDb

    '连接设置，读自配置文件 connectionStrings 中的 "ConnectionString"
    Public Shared ConnectionSetting As ConnectionStringSettings = ConfigurationManager.ConnectionStrings("ConnectionString")

    '执行多条SQL语句，实现数据库事务；出错则回滚
    Public Shared Sub ExecuteSqlTran(ByVal SQLStringList As ArrayList)
        ' The provider comes from the ProviderName of the shared ConnectionSetting, so any
        ' registered ADO.NET provider works; with no "ConnectionString" entry in the
        ' configuration, ConnectionSetting is Nothing and this line throws.
        Dim factory As DbProviderFactory = DbProviderFactories.GetFactory(ConnectionSetting.ProviderName)
        Using conn As DbConnection = factory.CreateConnection()
            conn.ConnectionString = ConnectionSetting.ConnectionString
            conn.Open()
            Using tx As DbTransaction = conn.BeginTransaction()
                Try
                    For Each strsql As String In SQLStringList
                        ' Blank or whitespace-only entries are skipped, such as the piece between
                        ' two adjacent semicolons of a script.
                        If strsql.Trim().Length > 0 Then
                            Using cmd As DbCommand = conn.CreateCommand()
                                cmd.Transaction = tx
                                cmd.CommandText = strsql
                                cmd.ExecuteNonQuery()
                            End Using
                        End If
                    Next
                    tx.Commit()
                Catch
                    ' One failing statement undoes every earlier one in the list, and the rethrow
                    ' tells the caller that the batch did not apply.
                    tx.Rollback()
                    Throw
                End Try
            End Using
        End Using
    End Sub

End Class
