Imports System.Configuration
Imports System.Data.Common
Imports System.IO
Imports System.Reflection
Imports Xunit

Public Class FrmUpdateTests
    Private ReadOnly factory As DbProviderFactory = DbProviderFactories.GetFactory("Mono.Data.Sqlite")
    Private ReadOnly connectionString As String = "Data Source=" & Path.GetTempFileName()

    Public Sub New()
        DbHelperOleDb.ConnectionSetting = New ConnectionStringSettings("ConnectionString", connectionString, "Mono.Data.Sqlite")
        Scalar("CREATE TABLE t (a INTEGER)")
    End Sub

    Private Function Scalar(ByVal sql As String) As Object
        Using conn As DbConnection = factory.CreateConnection()
            conn.ConnectionString = connectionString
            conn.Open()
            Using cmd As DbCommand = conn.CreateCommand()
                cmd.CommandText = sql
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    Private Shared Function Invoke(ByVal name As String, ByVal ParamArray args() As Object) As Object
        Return GetType(FrmUpdate).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Static).Invoke(Nothing, args)
    End Function

    Private Shared Function RunScript(ByVal script As String) As String
        Dim file As String = Path.GetTempFileName()
        IO.File.WriteAllText(file, script)
        Invoke("执行SQL语句", file)
        Return file
    End Function

    <Fact>
    Public Sub UpdateScriptRunsAndIsDeleted()
        Dim file As String = RunScript("INSERT INTO" & vbCrLf & "t (a) VALUES (1);" & vbCrLf & "INSERT INTO t (a) VALUES (2);" & vbCrLf)
        Assert.Equal(3L, Scalar("SELECT SUM(a) FROM t"))
        Assert.False(IO.File.Exists(file))
    End Sub

    <Fact>
    Public Sub FailingUpdateScriptRollsBackAndStays()
        Dim file As String = RunScript("INSERT INTO t (a) VALUES (1);" & vbCrLf & "INSERT INTO missing (a) VALUES (2);" & vbCrLf)
        Assert.Equal(0L, Scalar("SELECT COUNT(*) FROM t"))
        Assert.True(IO.File.Exists(file))
    End Sub

    <Fact>
    Public Sub DownloadsStayInsideTheUpdateFolder()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "update")
        Assert.True(Invoke("位于目录内", folder, Path.Combine(folder, "bin", "a.dll")))
        Assert.False(Invoke("位于目录内", folder, Path.Combine(folder, "..", "a.dll")))
        Assert.False(Invoke("位于目录内", folder, folder & "2" & Path.DirectorySeparatorChar & "a.dll"))
    End Sub
End Class
