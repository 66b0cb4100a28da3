Imports System.Xml
Imports System.IO
Imports System.Net
Imports System.Threading


Public Class FrmUpdate

    ''' <summary>
    ''' Folder under the startup path that receives the server list and the downloaded files. 下载模式
    ''' sets it, and 位于目录内 checks every save path against it.
    ''' </summary>
    Dim updateFolder As String
    ''' <summary>
    ''' Entries that 清单检查 selects from the server list on the worker thread; the UI thread reads
    ''' them when index 999 arrives.
    ''' </summary>
    Dim serverFiles As Xml.XmlNodeList
    Dim updateInfo As String
    Dim elapsedSeconds As Integer
    Dim appName As String
    ''' <summary>
    ''' Counts loads of the server list, so only the first load sends the 999 signal that builds the
    ''' download list.
    ''' </summary>
    Dim checkCount As Integer
    Dim mainProgram As String
    Dim workThread As System.Threading.Thread
    Dim localFiles As XmlNodeList
    ''' <summary>
    ''' Whether the user is offered to start the main program at the end. Any command-line argument
    ''' clears it, and killing a running copy sets it again.
    ''' </summary>
    Dim askToStart As Boolean = True
    ''' <summary>
    ''' Cleared only in the silent start, which hides the form and skips the start prompt after a
    ''' check that finds nothing to update.
    ''' </summary>
    Dim interactive As Boolean = True
    ''' <summary>
    ''' Maps download URL to local save path in insertion order. The n-th entry matches the n-th row
    ''' of lvFiles, and 自动更新 relies on this to report progress by row index.
    ''' </summary>
    Dim downloadList As System.Collections.Specialized.OrderedDictionary
    Dim localVersionFile As String
    ''' <summary>
    ''' File name to version, read from the local file and compared with server versions to decide
    ''' what to download.
    ''' </summary>
    Dim localVersions As Hashtable
    Dim serverUrl As String

#Region "初始化"
    Public Sub New()
        iZON6SgRAPLUM0VqCj.FqXKTnqVYUfM5EqwbE.SLV0fFIsptsZtjvFft17()
        下载模式()
    End Sub

    Public Sub New(ByVal args() As String)
        iZON6SgRAPLUM0VqCj.FqXKTnqVYUfM5EqwbE.SLV0fFIsptsZtjvFft17()
        ' Any argument turns off the final start prompt. Only a first argument equal to the fixed
        ' string, compared in lower case, makes the run silent.
        askToStart = False
        '自启动
        If args.Length >= 1 Then
            ' The form is hidden and made a non-top-level control before 下载模式 runs
            ' InitializeComponent.
            If args(0).ToLower = GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(846) Then
                interactive = False
                Me.Visible = False
                Me.TopLevel = False
            End If
        End If
        下载模式()
    End Sub
#End Region


    '初始化
    Private Sub 初始化(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Created first so that 清单检查 can save the server list into it.
        If Directory.Exists(updateFolder) = False Then
            MkDir(updateFolder)
        End If
        ' Must run before the labels are filled and the worker starts, because appName,
        ' updateInfo, serverUrl and localVersions come from it.
        Call 读取本地升级文件()
        ' Reset so the first list load on the new worker sends the 999 signal.
        checkCount = 0
        lblTitle.Text = appName + GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(858)
        lblStatus.Text = GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(870)
        lblUpdateInfo.Text = GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(904) + updateInfo
        ' Background thread, so a slow list download leaves the window responsive and does not
        ' keep the process alive after exit.
        workThread = New Threading.Thread(AddressOf 清单检查)
        workThread.IsBackground = True
        workThread.Start()

    End Sub

    Private Sub 取消下载(ByVal sender As Object, ByVal e As System.EventArgs)
        Application.Exit()
    End Sub

    Private Sub 下载开始(ByVal sender As Object, ByVal e As System.EventArgs)
        下载更新()
    End Sub

    ''' <summary>
    ''' Timer tick that shows the tick count and switches to a fixed message after the 16th tick.
    ''' 下载状态 stops the timer once the list download reports (888) or the list is processed (999).
    ''' </summary>
    Private Sub 时间计数器(ByVal sender As Object, ByVal e As System.EventArgs)
        elapsedSeconds = elapsedSeconds + 1
        lblStatus.Text = GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(918) & elapsedSeconds
        If elapsedSeconds > 15 Then
            lblStatus.Text = GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(952)
        End If
    End Sub

    ''' <summary>
    ''' Has the same signature as 下载状态, so a worker thread can marshal a call to it through Invoke.
    ''' </summary>
    Public Delegate Sub AddItemCallback(ByVal index As Integer, ByVal current As String, ByVal total As String)

    ''' <summary>
    ''' Single entry point for worker reports. Index 999 means the server list is loaded, 888 is
    ''' progress of the list download, and any other index is an lvFiles row, with byte counts
    ''' passed as strings.
    ''' </summary>
    Private Sub 下载状态(ByVal index As Integer, ByVal current As String, ByVal total As String)
        If GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.bfKjZoYdW(12) Then Exit Sub
        Try
            Application.DoEvents()
            ' Calls from worker threads go back to the UI thread through a blocking Invoke, so the
            ' worker waits until the report is handled.
            If lblTitle.InvokeRequired Then
                Dim d As New AddItemCallback(AddressOf 下载状态)
                Me.Invoke(d, New Object() {index, current, total})
            Else
                If index = 999 Then
                    Dim systemCount As Integer
                    Dim appPath As String
                    ' A server entry is listed only if its save path resolves inside updateFolder
                    ' and its version differs from the local one.
                    For systemCount = 0 To serverFiles.Count - 1
                        Dim name As String '文件名称
                        Dim version As String '文件的版本号
                        Dim size As String '文件的大小
                        Dim downUrl As String '网络地址
                        Dim dirUrl As String '本地保存路径
                        name = serverFiles.Item(systemCount).Item(GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(1004)).InnerText
                        version = serverFiles.Item(systemCount).Item(GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(1016)).InnerText
                        size = serverFiles.Item(systemCount).Item(GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(1026)).InnerText
                        downUrl = serverUrl + name
                        ' The save path is updateFolder plus the server name after a string
                        ' replacement; the next line checks that the result stays inside
                        ' updateFolder.
                        dirUrl = updateFolder + name.Replace(GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(1038), GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(1044))
                        ' A name missing from localVersions yields Nothing, which VB compares as
                        ' an empty string, so new files are listed too. A duplicate name makes
                        ' downloadList.Add throw; the outer Catch shows it in a box, and the
                        ' remaining entries are skipped.
                        If 位于目录内(updateFolder, dirUrl) AndAlso localVersions.Item(name) <> version Then
                            Dim listItem As ListViewItem
                            ' The row and the downloadList entry are added in the same step, which
                            ' keeps their indexes aligned.
                            listItem = lvFiles.Items.Add(name)
                            listItem.SubItems.Add(version)
                            listItem.SubItems.Add(size)
                            listItem.SubItems.Add(GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(1050))
                            downloadList.Add(downUrl, dirUrl)
                        End If

                    Next
                    tmrWait.Enabled = False
                    ' With nothing to update, pending SQL scripts still run before the program
                    ' exits.
                    If lvFiles.Items.Count <= 0 Then
                        lblStatus.Text = GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(1058)
                        ' This IIf pattern recurs throughout the class. It drops the final
                        ' character of StartupPath when the path ends with the given string, and
                        ' then a suffix is appended.
                        appPath = IIf(Application.StartupPath.EndsWith(GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(1084)), Application.StartupPath.Substring(0, Application.StartupPath.Length - 1), Application.StartupPath)
                        Dim files As String()
                        ' Every matching entry is run as a script. 执行SQL语句 deletes a file only
                        ' after its transaction commits, so a failed script is tried again on a
                        ' later run.
                        files = System.IO.Directory.GetFileSystemEntries(appPath + GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(1090), GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(1096))
                        If 0 < files.Length Then
                            For systemCount = 0 To files.Length - 1
                                执行SQL语句(files(systemCount))
                            Next
                        End If

                        ' Silent runs skip the prompt and go straight to exit.
                        If interactive Then
                            If System.Windows.Forms.MessageBox.Show(GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(1110), GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(1150), System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Exclamation) = System.Windows.Forms.DialogResult.Yes Then
                                Try
                                    Process.Start(IIf(Application.StartupPath.EndsWith(GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(1158)), Application.StartupPath.Substring(0, Application.StartupPath.Length - 1), Application.StartupPath) & GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(1164) & mainProgram + GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(1170))
                                Catch e As Exception
                                    MessageBox.Show(e.Message, GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(1182), MessageBoxButtons.OK, MessageBoxIcon.Error)
                                End Try
                            End If

                        End If
                        ' Reached whether or not the main program was started.
                        Application.Exit()
                    Else
                        ' When updates are found, the download starts at once, without waiting for
                        ' the button.
                        lblStatus.Text = GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(1190)
                        btnUpdate.Enabled = True
                        下载更新()
                    End If
                ElseIf index = 888 Then
                    ' The list download has no row in lvFiles, so its progress only stops the
                    ' waiting timer.
                    tmrWait.Enabled = False
                ElseIf CDbl(total) > 0 Then
                    ' A total of -1 (the server sent no length) or 0 skips the display. For
                    ' example, 512 of 2048 bytes gives 25 plus a suffix, and 1 of 3 gives
                    ' 33.3333…, which Mid cuts to its first five characters, "33.33".
                    lvFiles.Items(index).SubItems(3).Text = Mid(CStr((CDbl(current) / CDbl(total)) * 100), 1, 5) + GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(1228)
                    ' CInt rounds the same percentage for the bar, so it stays in 0 to 100 as long
                    ' as the received count does not exceed the total.
                    pbDownload.Value = CInt((CDbl(current) / CDbl(total)) * 100)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(1234), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#Region "初始化全局变量"
    ''' <summary>
    ''' Every constructor must call this first. It sets the paths, creates the collections that all
    ''' later methods use, and only then builds the controls.
    ''' </summary>
    Private Sub 下载模式()
        localVersionFile = IIf(Application.StartupPath.EndsWith(GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(1242)), Application.StartupPath.Substring(0, Application.StartupPath.Length - 1), Application.StartupPath) + GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(1248)
        updateFolder = IIf(Application.StartupPath.EndsWith(GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(1282)), Application.StartupPath.Substring(0, Application.StartupPath.Length - 1), Application.StartupPath) + GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(1288)
        downloadList = New System.Collections.Specialized.OrderedDictionary
        localVersions = New Hashtable
        InitializeComponent()
    End Sub
#End Region

#Region "下载模式"


    ''' <summary>
    ''' Runs on the UI thread, either from the button or right after the list is built.
    ''' </summary>
    Private Sub 下载更新()

        If GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.bfKjZoYdW(16) Then Exit Sub
        btnUpdate.Enabled = False
        ' An empty list leads to an optional offer to start the main program, followed by exit in
        ' either case.
        If lvFiles.Items.Count() = 0 Then
            If askToStart Then
                If System.Windows.Forms.MessageBox.Show(GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(1316), GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(1356), System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Exclamation) = System.Windows.Forms.DialogResult.Yes Then
                    Try
                        Process.Start(IIf(Application.StartupPath.EndsWith(GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(1364)), Application.StartupPath.Substring(0, Application.StartupPath.Length - 1), Application.StartupPath) & GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(1370) & mainProgram + GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(1376))

                    Catch e As Exception
                        MessageBox.Show(e.Message, GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(1388), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                End If
            End If
            Application.Exit()
        Else
            Dim entry As DictionaryEntry
            Dim enumerator As IDictionaryEnumerator
            ' Planned downloads are scanned before starting. Only URLs containing the main
            ' program's name plus a suffix, or one of two other strings, trigger a check for
            ' running processes named mainProgram.
            enumerator = downloadList.GetEnumerator
            While enumerator.MoveNext
                entry = CType(enumerator.Current, DictionaryEntry)
                Dim url As String = CStr(entry.Key).ToLower
                If url.Contains(mainProgram.ToLower & GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(1396)) OrElse url.Contains(GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(1408)) OrElse url.Contains(GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(1420)) Then
                    Dim aryProcess() As Process = Process.GetProcessesByName(mainProgram)
                    For Each runningProcess As Process In aryProcess
                        ' Each running copy is asked about in turn. Yes kills it, shows the form,
                        ' turns the final start prompt on and leaves the scan, so at most one copy
                        ' is killed. No exits without downloading.
                        If MessageBox.Show(GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(1432), GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(1478), System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Exclamation) = DialogResult.Yes Then
                            runningProcess.Kill()
                            Me.Visible = True
                            Me.TopLevel = True
                            askToStart = True
                            Exit While
                        Else
                            Application.Exit()
                            Exit Sub
                        End If
                    Next
                End If
            End While
            ' Downloads run on a background worker, which leaves the UI thread free to handle the
            ' progress reports the worker marshals to it.
            pbDownload.Visible = True
            btnUpdate.Text = GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(1486)
            btnUpdate.Enabled = False
            workThread = New Threading.Thread(AddressOf 自动更新)
            workThread.IsBackground = True
            workThread.Start()
        End If
    End Sub
#End Region

#Region "读取XML文件"
    '读取XML文件
    Private Sub 读取本地升级文件()
        If GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.bfKjZoYdW(20) Then Exit Sub
        ' Any failure (a missing file, a missing element, or a file name listed twice so that
        ' Hashtable.Add throws) ends reading silently and keeps the fields already set.
        Try
            Dim xmlDoc As New XmlDocument
            xmlDoc.Load(localVersionFile)
            ' Each value is the text of a child element under a named element of the document.
            appName = xmlDoc(GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(1504))(GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(1530)).InnerText '获得信息
            mainProgram = xmlDoc(GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(1556))(GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(1582)).InnerText '获得信息
            serverUrl = xmlDoc(GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(1602))(GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(1628)).InnerText '获得信息
            updateInfo = xmlDoc(GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(1656))(GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(1682)).InnerText '获得信息
            ' Each selected node must have the name and version children that the loop reads.
            localFiles = xmlDoc.SelectNodes(GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(1714))
            Dim I As Integer
            For I = 0 To localFiles.Count - 1
                Dim fileName As String = localFiles.Item(I).Item(GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(1754)).InnerText
                Dim fileVersion As String = localFiles.Item(I).Item(GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(1766)).InnerText
                localVersions.Add(fileName, fileVersion)
            Next
        Catch
        End Try
    End Sub
#End Region


#Region "实现方法"


    ''' <summary>
    ''' Returns True only when target, after full path resolution, lies under baseFolder. The added
    ''' separator stops a sibling from matching: with base /tmp/update, both /tmp/update2/a.dll and
    ''' /tmp/update/../a.dll (which resolves to /tmp/a.dll) are rejected. Paths that GetFullPath
    ''' cannot resolve give False.
    ''' </summary>
    Private Shared Function 位于目录内(ByVal baseFolder As String, ByVal target As String) As Boolean
        Try
            Dim basePath As String = Path.GetFullPath(baseFolder)
            If Not basePath.EndsWith(Path.DirectorySeparatorChar.ToString()) Then
                basePath &= Path.DirectorySeparatorChar
            End If
            Return Path.GetFullPath(target).StartsWith(basePath, StringComparison.OrdinalIgnoreCase)
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Downloads one URL to a file and reports progress with p_iIndex after every chunk. Any error
    ''' returns False instead of throwing, and an empty URL counts as done.
    ''' </summary>
    Private Function 下载文件(ByVal p_sFileUrl As String, ByVal p_sSaveTo As String, ByVal p_iIndex As Integer) As Boolean
        If p_sFileUrl <> "" Then
            Dim objDownLoad As HttpWebRequest
            Dim objResponse As HttpWebResponse
            Dim objStream As Stream = Nothing
            Dim objFileStream As Stream = Nothing
            Dim intFileSize As Long
            Try
                objDownLoad = HttpWebRequest.Create(p_sFileUrl)
                objDownLoad.AllowAutoRedirect = True
                ' At most three redirects are followed, and response headers are capped at 4 KB.
                objDownLoad.MaximumAutomaticRedirections = 3
                objDownLoad.MaximumResponseHeadersLength = 4
                objResponse = objDownLoad.GetResponse()
                ' ContentLength is -1 when the server sends no length. The loop still reads to the
                ' end, and 下载状态 then skips the progress display.
                intFileSize = objResponse.ContentLength
                objStream = objResponse.GetResponseStream
                ' The folder is the save path up to the last occurrence of a fixed string. If that
                ' string is absent, LastIndexOf gives -1, Substring throws, and the call returns
                ' False.
                If Directory.Exists(p_sSaveTo.Substring(0, p_sSaveTo.LastIndexOf(GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(1776)))) = False Then
                    MkDir(p_sSaveTo.Substring(0, p_sSaveTo.LastIndexOf(GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(1782))))
                End If
                ' FileMode.Create truncates an existing file, so each retry starts from an empty
                ' file.
                objFileStream = New FileStream(p_sSaveTo, FileMode.Create)
                Dim intBufferSize As Integer
                Dim received As Long = 0
                ' VB array bounds make this a 1025-byte buffer.
                Dim objPart(1024) As Byte
                intBufferSize = objStream.Read(objPart, 0, objPart.Length)
                While intBufferSize > 0
                    objFileStream.Write(objPart, 0, intBufferSize)
                    received = intBufferSize + received
                    ' When called from a worker, this waits for the UI thread to update the row
                    ' before reading the next chunk.
                    Call 下载状态(p_iIndex, CStr(received), CStr(intFileSize))
                    intBufferSize = objStream.Read(objPart, 0, objPart.Length)
                End While
                objFileStream.Close()
                objStream.Close()
                Return True
            Catch
                ' On failure the streams are closed, but the partly written file remains; 自动更新
                ' deletes it after the last attempt.
                If objFileStream IsNot Nothing Then objFileStream.Close()
                If objStream IsNot Nothing Then objStream.Close()
                Return False
            End Try
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Worker-thread body of the update. It downloads every planned file, moves the downloaded tree
    ''' into place, runs pending SQL scripts, offers to start the main program and exits.
    ''' </summary>
    Private Sub 自动更新()
        If GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.bfKjZoYdW(24) Then Exit Sub
        Dim systemCount As Integer
        Dim downloaded As Boolean = True
        Dim entry As DictionaryEntry
        Dim enumerator As IDictionaryEnumerator
        enumerator = downloadList.GetEnumerator
        ' i follows the downloadList order, which is also the row order of lvFiles.
        Dim i As Integer = 0
        While enumerator.MoveNext
            entry = CType(enumerator.Current, DictionaryEntry)
            downloaded = 下载文件(CStr(entry.Key), CStr(entry.Value), i)
            If Not downloaded Then
                ' Up to three retries follow the first try, four attempts in all; the inner If
                ' skips further attempts once one succeeds.
                For systemCount = 0 To 2
                    If Not downloaded Then
                        downloaded = 下载文件(CStr(entry.Key), CStr(entry.Value), i)
                    End If
                Next
            End If
            ' A file that never downloaded is deleted, so a partial copy is not moved into place;
            ' errors while deleting are ignored.
            If Not downloaded Then
                Try
                    If System.IO.File.Exists(entry.Value.ToString) Then
                        Kill(entry.Value.ToString)
                    End If
                Catch

                End Try
            End If
            i += 1
        End While
        Try
            Dim srcFolder As String
            Dim destFolder As String
            srcFolder = IIf(Application.StartupPath.EndsWith(GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(1788)), Application.StartupPath.Substring(0, Application.StartupPath.Length - 1), Application.StartupPath) + GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(1794)
            destFolder = IIf(Application.StartupPath.EndsWith(GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(1822)), Application.StartupPath.Substring(0, Application.StartupPath.Length - 1), Application.StartupPath) + GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(1828)
            Dim dir As IO.DirectoryInfo = New IO.DirectoryInfo(srcFolder)
            Dim subdir As IO.DirectoryInfo '我们要复制到的目录
            Dim strDir As String '临时变量，用来存储FullName的值
            subdir = New IO.DirectoryInfo(destFolder)
            For Each d As IO.DirectoryInfo In dir.GetDirectories(GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(1834), IO.SearchOption.AllDirectories)
                strDir = d.FullName.Remove(0, dir.FullName.Length)
                subdir.CreateSubdirectory(strDir)
            Next

            For Each f As IO.FileInfo In dir.GetFiles(GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(1840), IO.SearchOption.AllDirectories)
                strDir = subdir.FullName + f.FullName.Remove(0, dir.FullName.Length)
                f.CopyTo(strDir, True)
                Microsoft.VisualBasic.Kill(f.FullName)
            Next
        Catch ex As Exception
            ' A copy error shows a box, but the method still runs the scripts and exits.
            MessageBox.Show(ex.Message, GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(1846), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Dim files As String()
        ' Each matching script runs in its own transaction and is deleted only if that transaction
        ' commits.
        files = System.IO.Directory.GetFileSystemEntries(IIf(Application.StartupPath.EndsWith(GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(1854)), Application.StartupPath.Substring(0, Application.StartupPath.Length - 1), Application.StartupPath) + GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(1860), GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(1866))
        If 0 < files.Length Then
            For systemCount = 0 To files.Length - 1
                执行SQL语句(files(systemCount))
            Next
        End If
        ' True in a start without arguments, or after a running copy was killed.
        If askToStart Then
            If System.Windows.Forms.MessageBox.Show(GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(1880), GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(1912), System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Exclamation) = System.Windows.Forms.DialogResult.Yes Then
                Try
                    Process.Start(IIf(Application.StartupPath.EndsWith(GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(1920)), Application.StartupPath.Substring(0, Application.StartupPath.Length - 1), Application.StartupPath) & GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(1926) + mainProgram + GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(1932))
                Catch ee As Exception
                    MessageBox.Show(ee.Message, GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(1944), MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            End If
        End If
        ' Reached whether the downloads succeeded or not.
        Application.Exit()
    End Sub

    ''' <summary>
    ''' Worker-thread start. It fetches the server list with progress index 888, loads it, and on
    ''' the first load hands over to the UI thread with index 999.
    ''' </summary>
    Private Sub 清单检查()
        Try

            Dim listFile As String = updateFolder + GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(1952)
            下载文件(serverUrl + GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(1984), listFile, 888)
            Dim xmlDoc = New Xml.XmlDocument
            xmlDoc.Load(listFile)
            serverFiles = xmlDoc.SelectNodes(GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(2016))
            checkCount += 1
            If checkCount <= 1 Then
                下载状态(999, "", "")
            End If
        Catch
        End Try
    End Sub
#End Region

#Region "执行SQL语句"
    ''' <summary>
    ''' Runs one script file as a single transaction and deletes the file only on success. A failing
    ''' statement is swallowed and the file kept, but opening and reading happen outside the Try, so
    ''' those errors reach the caller.
    ''' </summary>
    Private Shared Sub 执行SQL语句(ByVal SqlFilePath As String)
        If GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.bfKjZoYdW(28) Then Exit Sub
        Dim Reader As StreamReader = System.IO.File.OpenText(SqlFilePath)
        Dim LineString As String = ""
        Dim CurrentLine As String = Nothing
        Do
            CurrentLine = Reader.ReadLine()
            If Not CurrentLine Is Nothing Then
                ' Lines are joined with CrLf, so one statement can span several lines.
                LineString += CurrentLine & vbCrLf
            Else
                Exit Do
            End If
        Loop
        Reader.Close()
        ' The text is split on every semicolon and the last piece dropped, so text after the final
        ' semicolon never runs. For example, "A;" CrLf "B;" CrLf splits into "A", CrLf "B" and
        ' CrLf, and the loop keeps only the first two.
        Dim SqlList() As String = LineString.Split(New Char() {";"c})
        Dim SqlListTemp As New ArrayList()
        Dim i As Integer = 0
        For i = 0 To SqlList.Length - 2 Step 1
            SqlListTemp.Add(SqlList(i))
        Next i
        Try
            DbHelperOleDb.ExecuteSqlTran(SqlListTemp)
            System.IO.File.Delete(SqlFilePath)
        Catch
        End Try
    End Sub
#End Region

End Class
