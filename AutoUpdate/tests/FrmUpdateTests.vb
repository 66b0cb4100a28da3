Imports System.Configuration
Imports System.Data.Common
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Text
Imports System.Threading.Tasks
Imports Xunit

Public Class FrmUpdateTests
    ''' <summary>
    ''' Runs the real code against SQLite, so the Mono.Data.Sqlite provider must be registered.
    ''' </summary>
    Private ReadOnly factory As DbProviderFactory = DbProviderFactories.GetFactory("Mono.Data.Sqlite")
    ''' <summary>
    ''' xUnit creates a new instance for each test, so every test gets its own database file.
    ''' </summary>
    Private ReadOnly connectionString As String = "Data Source=" & Path.GetTempFileName()

    Public Sub New()
        ' Replacing the shared setting points DbHelperOleDb.ExecuteSqlTran at the test database.
        DbHelperOleDb.ConnectionSetting = New ConnectionStringSettings("ConnectionString", connectionString, "Mono.Data.Sqlite")
        Scalar("CREATE TABLE t (a INTEGER)")
    End Sub

    ''' <summary>
    ''' Opens its own connection, so it sees only what the code under test committed.
    ''' </summary>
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

    ''' <summary>
    ''' Finds private members by name through reflection; for shared methods, form is Nothing.
    ''' </summary>
    Private Shared Function Invoke(ByVal form As FrmUpdate, ByVal name As String, ByVal ParamArray args() As Object) As Object
        Return GetType(FrmUpdate).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Static Or BindingFlags.Instance).Invoke(form, args)
    End Function

    '在本机依次回答请求，每次一个原样的响应后断开连接；返回其地址
    Private Shared Function Serve(ByVal ParamArray responses() As String) As String
        ' Port 0 lets the system pick a free port.
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Task.Run(Sub()
                     For Each response As String In responses
                         Using client As TcpClient = listener.AcceptTcpClient()
                             Dim stream As NetworkStream = client.GetStream()
                             Dim request As String = ""
                             ' Reads the request up to the blank line that ends its headers and
                             ' ignores the path. Each response is then sent verbatim.
                             Do Until request.EndsWith(vbCrLf & vbCrLf)
                                 request &= ChrW(stream.ReadByte())
                             Loop
                             Dim bytes() As Byte = Encoding.ASCII.GetBytes(response)
                             stream.Write(bytes, 0, bytes.Length)
                         End Using
                     Next
                     listener.Stop()
                 End Sub)
        Return "http://127.0.0.1:" & CType(listener.LocalEndpoint, IPEndPoint).Port & "/list"
    End Function

    Private Shared Function Download(ByVal form As FrmUpdate, ByVal url As String, ByVal file As String, ByVal index As Integer) As Boolean
        ' The call runs on a worker, so a blocked call fails the test after 20 seconds instead of
        ' hanging it.
        Dim call_ As Task(Of Object) = Task.Run(Function() Invoke(form, "下载文件", url, file, index))
        Assert.True(call_.Wait(20000), "download hangs (an error box is shown)")
        Return call_.Result
    End Function

    Private Shared Function RunScript(ByVal script As String) As String
        Dim file As String = Path.GetTempFileName()
        IO.File.WriteAllText(file, script)
        Invoke(Nothing, "执行SQL语句", file)
        Return file
    End Function

    <Fact>
    Public Sub UpdateScriptRunsAndIsDeleted()
        ' The first statement spans two lines, and the text after the last semicolon is dropped,
        ' so exactly 1 and 2 are inserted, summing to 3.
        Dim file As String = RunScript("INSERT INTO" & vbCrLf & "t (a) VALUES (1);" & vbCrLf & "INSERT INTO t (a) VALUES (2);" & vbCrLf)
        Assert.Equal(3L, Scalar("SELECT SUM(a) FROM t"))
        Assert.False(IO.File.Exists(file))
    End Sub

    <Fact>
    Public Sub FailingUpdateScriptRollsBackAndStays()
        ' The second statement names a missing table, so the first insert is rolled back and the
        ' script file is kept.
        Dim file As String = RunScript("INSERT INTO t (a) VALUES (1);" & vbCrLf & "INSERT INTO missing (a) VALUES (2);" & vbCrLf)
        Assert.Equal(0L, Scalar("SELECT COUNT(*) FROM t"))
        Assert.True(IO.File.Exists(file))
    End Sub

    <Fact>
    Public Sub DownloadsStayInsideTheUpdateFolder()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "update")
        ' The three cases are a path inside the folder, an escape through "..", and a sibling
        ' folder that shares the name as a prefix.
        Assert.True(Invoke(Nothing, "位于目录内", folder, Path.Combine(folder, "bin", "a.dll")))
        Assert.False(Invoke(Nothing, "位于目录内", folder, Path.Combine(folder, "..", "a.dll")))
        Assert.False(Invoke(Nothing, "位于目录内", folder, folder & "2" & Path.DirectorySeparatorChar & "a.dll"))
    End Sub

    <Fact>
    Public Sub SilentStartInitializesTheUpdateForm()
        ' The argument is the string the constructor compares with, so the hidden path is taken,
        ' and the form must still build its controls.
        Assert.NotEmpty(New FrmUpdate(New String() {GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(846)}).Controls)
    End Sub

    <Fact>
    Public Sub DownloadsSurviveBrokenAndUnsizedResponses()
        Dim form As New FrmUpdate()
        Dim file As String = Path.GetTempPath() & GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(1776) & Guid.NewGuid().ToString()
        ' The first reply ends inside a chunked body, so reading fails. The second sends no length
        ' and ends when the connection closes, so ContentLength is -1.
        Dim url As String = Serve("HTTP/1.1 200 OK" & vbCrLf & "Transfer-Encoding: chunked" & vbCrLf & vbCrLf & "3" & vbCrLf & "abc" & vbCrLf,
                                  "HTTP/1.1 200 OK" & vbCrLf & "Connection: close" & vbCrLf & vbCrLf & "abcdef")
        ' Index 888 keeps the progress reports away from the list rows.
        Assert.False(Download(form, url, file, 888))
        Dim files As Windows.Forms.ListView = GetType(FrmUpdate).GetField("lvFiles", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form)
        ' Row 0 gets four columns, so any progress report for index 0 has a column to write to.
        files.Items.Add("a").SubItems.AddRange(New String() {"2", "6", ""})
        Assert.True(Download(form, url, file, 0))
        Assert.Equal("abcdef", IO.File.ReadAllText(file))
    End Sub
End Class
