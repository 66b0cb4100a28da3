Partial Class FrmUpdate
    Inherits System.Windows.Forms.Form

    Private btnCancel As System.Windows.Forms.Button
    Private btnUpdate As System.Windows.Forms.Button
    Private colName As System.Windows.Forms.ColumnHeader
    Private colVersion As System.Windows.Forms.ColumnHeader
    Private colSize As System.Windows.Forms.ColumnHeader
    Private colProgress As System.Windows.Forms.ColumnHeader
    Private components As System.ComponentModel.IContainer = Nothing
    Private grpMain As System.Windows.Forms.GroupBox
    Private lblTitle As System.Windows.Forms.Label
    Private lblInfo As System.Windows.Forms.Label
    Private lblStatus As System.Windows.Forms.Label
    Private lblUpdateInfo As System.Windows.Forms.Label
    Private lvFiles As System.Windows.Forms.ListView
    Private picLogo As System.Windows.Forms.PictureBox
    Private pbDownload As System.Windows.Forms.ProgressBar
    Private tmrWait As System.Windows.Forms.Timer
    Private pnlMain As System.Windows.Forms.Panel

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private Sub InitializeComponent()
        If GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.bfKjZoYdW(8) Then Exit Sub
        components = New System.ComponentModel.Container
        Dim resources As New System.ComponentModel.ComponentResourceManager(GetType(FrmUpdate))
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblUpdateInfo = New System.Windows.Forms.Label
        Me.lblStatus = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnUpdate = New System.Windows.Forms.Button
        Me.pbDownload = New System.Windows.Forms.ProgressBar
        Me.lvFiles = New System.Windows.Forms.ListView
        Me.colName = New System.Windows.Forms.ColumnHeader
        Me.colVersion = New System.Windows.Forms.ColumnHeader
        Me.colSize = New System.Windows.Forms.ColumnHeader
        Me.colProgress = New System.Windows.Forms.ColumnHeader
        Me.tmrWait = New System.Windows.Forms.Timer(Me.components)
        Me.picLogo = New System.Windows.Forms.PictureBox
        Me.grpMain = New System.Windows.Forms.GroupBox
        Me.lblInfo = New System.Windows.Forms.Label
        Me.pnlMain = New System.Windows.Forms.Panel
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpMain.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Font = New System.Drawing.Font(GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(378), 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(8, 13)
        Me.lblTitle.Name = GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(386)
        Me.lblTitle.Size = New System.Drawing.Size(62, 16)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(402)
        '
        'lblUpdateInfo
        '
        Me.lblUpdateInfo.AutoSize = True
        Me.lblUpdateInfo.Location = New System.Drawing.Point(129, 39)
        Me.lblUpdateInfo.Name = GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(418)
        Me.lblUpdateInfo.Size = New System.Drawing.Size(137, 12)
        Me.lblUpdateInfo.TabIndex = 1
        Me.lblUpdateInfo.Text = GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(434)
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Location = New System.Drawing.Point(9, 251)
        Me.lblStatus.Name = GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(482)
        Me.lblStatus.Size = New System.Drawing.Size(41, 12)
        Me.lblStatus.TabIndex = 2
        Me.lblStatus.Text = GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(498)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(170, 270)
        Me.btnCancel.Name = GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(514)
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(532)
        Me.btnCancel.UseVisualStyleBackColor = True
        AddHandler Me.btnCancel.Click, AddressOf Me.取消下载
        '
        'btnUpdate
        '
        Me.btnUpdate.Enabled = False
        Me.btnUpdate.Location = New System.Drawing.Point(58, 270)
        Me.btnUpdate.Name = GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(540)
        Me.btnUpdate.Size = New System.Drawing.Size(75, 23)
        Me.btnUpdate.TabIndex = 4
        Me.btnUpdate.Text = GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(558)
        Me.btnUpdate.UseVisualStyleBackColor = True
        AddHandler Me.btnUpdate.Click, AddressOf Me.下载开始
        '
        'pbDownload
        '
        Me.pbDownload.Location = New System.Drawing.Point(11, 251)
        Me.pbDownload.Name = GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(568)
        Me.pbDownload.Size = New System.Drawing.Size(274, 13)
        Me.pbDownload.TabIndex = 5
        Me.pbDownload.Visible = False
        '
        'lvFiles
        '
        Me.lvFiles.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colName, Me.colVersion, Me.colSize, Me.colProgress})
        Me.lvFiles.FullRowSelect = True
        Me.lvFiles.GridLines = True
        Me.lvFiles.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvFiles.HideSelection = False
        Me.lvFiles.Location = New System.Drawing.Point(11, 55)
        Me.lvFiles.Name = GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(596)
        Me.lvFiles.Size = New System.Drawing.Size(274, 188)
        Me.lvFiles.TabIndex = 6
        Me.lvFiles.UseCompatibleStateImageBehavior = False
        Me.lvFiles.View = System.Windows.Forms.View.Details
        '
        'colName
        '
        Me.colName.Text = GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(614)
        Me.colName.Width = 92
        '
        'colVersion
        '
        Me.colVersion.Text = GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(624)
        Me.colVersion.Width = 70
        '
        'colSize
        '
        Me.colSize.Text = GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(632)
        '
        'colProgress
        '
        Me.colProgress.Text = GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(640)
        Me.colProgress.Width = 50
        '
        'tmrWait
        '
        Me.tmrWait.Enabled = True
        Me.tmrWait.Interval = 1000
        AddHandler Me.tmrWait.Tick, AddressOf Me.时间计数器
        '
        'picLogo
        '
        Me.picLogo.Image = CType(resources.GetObject(GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(648)), System.Drawing.Image)
        Me.picLogo.InitialImage = Nothing
        Me.picLogo.Location = New System.Drawing.Point(7, 9)
        Me.picLogo.Name = GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(686)
        Me.picLogo.Size = New System.Drawing.Size(150, 290)
        Me.picLogo.TabIndex = 7
        Me.picLogo.TabStop = False
        '
        'grpMain
        '
        Me.grpMain.Controls.Add(Me.lblInfo)
        Me.grpMain.Controls.Add(Me.btnCancel)
        Me.grpMain.Controls.Add(Me.btnUpdate)
        Me.grpMain.Controls.Add(Me.lvFiles)
        Me.grpMain.Controls.Add(Me.lblTitle)
        Me.grpMain.Controls.Add(Me.lblUpdateInfo)
        Me.grpMain.Controls.Add(Me.pbDownload)
        Me.grpMain.Controls.Add(Me.lblStatus)
        Me.grpMain.Location = New System.Drawing.Point(164, 2)
        Me.grpMain.Name = GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(712)
        Me.grpMain.Size = New System.Drawing.Size(297, 298)
        Me.grpMain.TabIndex = 8
        Me.grpMain.TabStop = False
        '
        'lblInfo
        '
        Me.lblInfo.AutoSize = True
        Me.lblInfo.Location = New System.Drawing.Point(9, 39)
        Me.lblInfo.Name = GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(734)
        Me.lblInfo.Size = New System.Drawing.Size(113, 12)
        Me.lblInfo.TabIndex = 9
        Me.lblInfo.Text = GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(750)
        '
        'pnlMain
        '
        Me.pnlMain.BackColor = System.Drawing.Color.White
        Me.pnlMain.Controls.Add(Me.picLogo)
        Me.pnlMain.Controls.Add(Me.grpMain)
        Me.pnlMain.Location = New System.Drawing.Point(5, 6)
        Me.pnlMain.Name = GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(772)
        Me.pnlMain.Size = New System.Drawing.Size(468, 308)
        Me.pnlMain.TabIndex = 9
        '
        'FrmUpdate
        '
        Me.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.ClientSize = New System.Drawing.Size(478, 318)
        Me.Controls.Add(Me.pnlMain)
        Me.Icon = CType(resources.GetObject(GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(788)), System.Drawing.Icon)
        Me.Name = GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(812)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = GAhP8e16QuUVOJu1HG.t9v7k0nG0dQXpq9L0C.t(834)
        AddHandler Me.Load, AddressOf Me.初始化
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpMain.ResumeLayout(False)
        Me.grpMain.PerformLayout()
        Me.pnlMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
