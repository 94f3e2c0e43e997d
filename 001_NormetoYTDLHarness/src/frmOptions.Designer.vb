Option Infer Off
Option Strict On
Option Explicit On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmOptions
    Inherits Normeto.[Inherits].Forms.frmOptionsBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.lblDownloadPath = New System.Windows.Forms.Label()
        Me.txtDownloadPath = New System.Windows.Forms.TextBox()
        Me.cmdDownloadPathBrowse = New System.Windows.Forms.Button()
        Me.lblWatchPath = New System.Windows.Forms.Label()
        Me.txtWatchPath = New System.Windows.Forms.TextBox()
        Me.cmdWatchPathBrowse = New System.Windows.Forms.Button()
        Me.lblYTDLPath = New System.Windows.Forms.Label()
        Me.txtYTDLPath = New System.Windows.Forms.TextBox()
        Me.cmdYTDLPathBrowse = New System.Windows.Forms.Button()
        Me.lblYTDLCommandLine = New System.Windows.Forms.Label()
        Me.txtYTDLCommandLine = New System.Windows.Forms.TextBox()
        Me.lblYTDLCommandLineR = New System.Windows.Forms.Label()
        Me.txtYTDLCommandLineR = New System.Windows.Forms.TextBox()
        Me.lblMPCPath = New System.Windows.Forms.Label()
        Me.txtMPCPath = New System.Windows.Forms.TextBox()
        Me.cmdMPCPathBrowse = New System.Windows.Forms.Button()
        Me.lblMPCCommandLine = New System.Windows.Forms.Label()
        Me.txtMPCCommandLine = New System.Windows.Forms.TextBox()
        Me.lblYouTubeURL = New System.Windows.Forms.Label()
        Me.txtYouTubeURL = New System.Windows.Forms.TextBox()
        Me.lblYouTubeURLOpen = New System.Windows.Forms.Label()
        Me.txtYouTubeURLOpen = New System.Windows.Forms.TextBox()
        Me.lblDownloadDelay = New System.Windows.Forms.Label()
        Me.txtDownloadDelay = New System.Windows.Forms.TextBox()
        Me.lblDownloadLimit = New System.Windows.Forms.Label()
        Me.txtDownloadLimit = New System.Windows.Forms.TextBox()
        Me.chkAutoStartWatch = New System.Windows.Forms.CheckBox()
        Me.chkWatchDownloads = New System.Windows.Forms.CheckBox()
        Me.chkDebugYTDLOutput = New System.Windows.Forms.CheckBox()
        Me.lblHistoryFilter = New System.Windows.Forms.Label()
        Me.chkHFToday = New System.Windows.Forms.CheckBox()
        Me.chkHFYesterday = New System.Windows.Forms.CheckBox()
        Me.chkHFLast7Days = New System.Windows.Forms.CheckBox()
        Me.chkHFLast14Days = New System.Windows.Forms.CheckBox()
        Me.chkHFThisWeek = New System.Windows.Forms.CheckBox()
        Me.chkHFThisMonth = New System.Windows.Forms.CheckBox()
        Me.chkHFLastWeek = New System.Windows.Forms.CheckBox()
        Me.chkHFLastMonth = New System.Windows.Forms.CheckBox()
        Me.chkHFLast3Months = New System.Windows.Forms.CheckBox()
        Me.chkHFLast6Months = New System.Windows.Forms.CheckBox()
        Me.chkHFThisYear = New System.Windows.Forms.CheckBox()
        Me.chkHFLastYear = New System.Windows.Forms.CheckBox()
        Me.pnlHistoryFilter = New Normeto.Controls.Panel()
        Me.pnlGeneral.SuspendLayout()
        Me.pnlHistoryFilter.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlGeneral
        '
        Me.pnlGeneral.Controls.Add(Me.lblDownloadPath)
        Me.pnlGeneral.Controls.Add(Me.txtDownloadPath)
        Me.pnlGeneral.Controls.Add(Me.cmdDownloadPathBrowse)
        Me.pnlGeneral.Controls.Add(Me.lblWatchPath)
        Me.pnlGeneral.Controls.Add(Me.txtWatchPath)
        Me.pnlGeneral.Controls.Add(Me.cmdWatchPathBrowse)
        Me.pnlGeneral.Controls.Add(Me.lblYTDLPath)
        Me.pnlGeneral.Controls.Add(Me.txtYTDLPath)
        Me.pnlGeneral.Controls.Add(Me.cmdYTDLPathBrowse)
        Me.pnlGeneral.Controls.Add(Me.lblYTDLCommandLine)
        Me.pnlGeneral.Controls.Add(Me.txtYTDLCommandLine)
        Me.pnlGeneral.Controls.Add(Me.lblYTDLCommandLineR)
        Me.pnlGeneral.Controls.Add(Me.txtYTDLCommandLineR)
        Me.pnlGeneral.Controls.Add(Me.lblMPCPath)
        Me.pnlGeneral.Controls.Add(Me.txtMPCPath)
        Me.pnlGeneral.Controls.Add(Me.cmdMPCPathBrowse)
        Me.pnlGeneral.Controls.Add(Me.lblMPCCommandLine)
        Me.pnlGeneral.Controls.Add(Me.txtMPCCommandLine)
        Me.pnlGeneral.Controls.Add(Me.lblYouTubeURL)
        Me.pnlGeneral.Controls.Add(Me.txtYouTubeURL)
        Me.pnlGeneral.Controls.Add(Me.lblYouTubeURLOpen)
        Me.pnlGeneral.Controls.Add(Me.txtYouTubeURLOpen)
        Me.pnlGeneral.Controls.Add(Me.lblDownloadDelay)
        Me.pnlGeneral.Controls.Add(Me.txtDownloadDelay)
        Me.pnlGeneral.Controls.Add(Me.lblDownloadLimit)
        Me.pnlGeneral.Controls.Add(Me.txtDownloadLimit)
        Me.pnlGeneral.Controls.Add(Me.chkAutoStartWatch)
        Me.pnlGeneral.Controls.Add(Me.chkWatchDownloads)
        Me.pnlGeneral.Controls.Add(Me.chkDebugYTDLOutput)
        '
        'pnlHistoryFilter
        '
        Me.pnlHistoryFilter.Controls.Add(Me.lblHistoryFilter)
        Me.pnlHistoryFilter.Controls.Add(Me.chkHFToday)
        Me.pnlHistoryFilter.Controls.Add(Me.chkHFYesterday)
        Me.pnlHistoryFilter.Controls.Add(Me.chkHFLast7Days)
        Me.pnlHistoryFilter.Controls.Add(Me.chkHFLast14Days)
        Me.pnlHistoryFilter.Controls.Add(Me.chkHFThisWeek)
        Me.pnlHistoryFilter.Controls.Add(Me.chkHFThisMonth)
        Me.pnlHistoryFilter.Controls.Add(Me.chkHFLastWeek)
        Me.pnlHistoryFilter.Controls.Add(Me.chkHFLastMonth)
        Me.pnlHistoryFilter.Controls.Add(Me.chkHFLast3Months)
        Me.pnlHistoryFilter.Controls.Add(Me.chkHFLast6Months)
        Me.pnlHistoryFilter.Controls.Add(Me.chkHFThisYear)
        Me.pnlHistoryFilter.Controls.Add(Me.chkHFLastYear)
        Me.pnlHistoryFilter.Location = New System.Drawing.Point(8, 88)
        Me.pnlHistoryFilter.Name = "pnlHistoryFilter"
        Me.pnlHistoryFilter.Padding = New System.Windows.Forms.Padding(8)
        Me.pnlHistoryFilter.Size = New System.Drawing.Size(762, 409)
        Me.pnlHistoryFilter.TabIndex = 100
        '
        'lblDownloadPath
        '
        Me.lblDownloadPath.BackColor = System.Drawing.Color.Transparent
        Me.lblDownloadPath.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblDownloadPath.Location = New System.Drawing.Point(16, 15)
        Me.lblDownloadPath.Name = "lblDownloadPath"
        Me.lblDownloadPath.Size = New System.Drawing.Size(150, 20)
        Me.lblDownloadPath.TabIndex = 1
        Me.lblDownloadPath.Text = "Download Folder"
        '
        'txtDownloadPath
        '
        Me.txtDownloadPath.BackColor = System.Drawing.Color.DimGray
        Me.txtDownloadPath.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.txtDownloadPath.Location = New System.Drawing.Point(170, 12)
        Me.txtDownloadPath.Name = "txtDownloadPath"
        Me.txtDownloadPath.Size = New System.Drawing.Size(430, 22)
        Me.txtDownloadPath.TabIndex = 2
        '
        'cmdDownloadPathBrowse
        '
        Me.cmdDownloadPathBrowse.BackColor = System.Drawing.Color.Transparent
        Me.cmdDownloadPathBrowse.FlatAppearance.BorderSize = 0
        Me.cmdDownloadPathBrowse.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDownloadPathBrowse.Image = My.Resources.Resources.folder_24x24
        Me.cmdDownloadPathBrowse.Location = New System.Drawing.Point(605, 9)
        Me.cmdDownloadPathBrowse.Name = "cmdDownloadPathBrowse"
        Me.cmdDownloadPathBrowse.Size = New System.Drawing.Size(30, 28)
        Me.cmdDownloadPathBrowse.TabIndex = 3
        Me.cmdDownloadPathBrowse.UseVisualStyleBackColor = False
        '
        'lblWatchPath
        '
        Me.lblWatchPath.BackColor = System.Drawing.Color.Transparent
        Me.lblWatchPath.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblWatchPath.Location = New System.Drawing.Point(16, 41)
        Me.lblWatchPath.Name = "lblWatchPath"
        Me.lblWatchPath.Size = New System.Drawing.Size(150, 20)
        Me.lblWatchPath.TabIndex = 4
        Me.lblWatchPath.Text = "Watch Folder"
        '
        'txtWatchPath
        '
        Me.txtWatchPath.BackColor = System.Drawing.Color.DimGray
        Me.txtWatchPath.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.txtWatchPath.Location = New System.Drawing.Point(170, 38)
        Me.txtWatchPath.Name = "txtWatchPath"
        Me.txtWatchPath.Size = New System.Drawing.Size(430, 22)
        Me.txtWatchPath.TabIndex = 5
        '
        'cmdWatchPathBrowse
        '
        Me.cmdWatchPathBrowse.BackColor = System.Drawing.Color.Transparent
        Me.cmdWatchPathBrowse.FlatAppearance.BorderSize = 0
        Me.cmdWatchPathBrowse.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdWatchPathBrowse.Image = My.Resources.Resources.folder_24x24
        Me.cmdWatchPathBrowse.Location = New System.Drawing.Point(605, 35)
        Me.cmdWatchPathBrowse.Name = "cmdWatchPathBrowse"
        Me.cmdWatchPathBrowse.Size = New System.Drawing.Size(30, 28)
        Me.cmdWatchPathBrowse.TabIndex = 6
        Me.cmdWatchPathBrowse.UseVisualStyleBackColor = False
        '
        'lblYTDLPath
        '
        Me.lblYTDLPath.BackColor = System.Drawing.Color.Transparent
        Me.lblYTDLPath.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblYTDLPath.Location = New System.Drawing.Point(16, 67)
        Me.lblYTDLPath.Name = "lblYTDLPath"
        Me.lblYTDLPath.Size = New System.Drawing.Size(150, 20)
        Me.lblYTDLPath.TabIndex = 7
        Me.lblYTDLPath.Text = "Downloader (yt-dlp)"
        '
        'txtYTDLPath
        '
        Me.txtYTDLPath.BackColor = System.Drawing.Color.DimGray
        Me.txtYTDLPath.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.txtYTDLPath.Location = New System.Drawing.Point(170, 64)
        Me.txtYTDLPath.Name = "txtYTDLPath"
        Me.txtYTDLPath.Size = New System.Drawing.Size(430, 22)
        Me.txtYTDLPath.TabIndex = 8
        '
        'cmdYTDLPathBrowse
        '
        Me.cmdYTDLPathBrowse.BackColor = System.Drawing.Color.Transparent
        Me.cmdYTDLPathBrowse.FlatAppearance.BorderSize = 0
        Me.cmdYTDLPathBrowse.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdYTDLPathBrowse.Image = My.Resources.Resources.folder_24x24
        Me.cmdYTDLPathBrowse.Location = New System.Drawing.Point(605, 61)
        Me.cmdYTDLPathBrowse.Name = "cmdYTDLPathBrowse"
        Me.cmdYTDLPathBrowse.Size = New System.Drawing.Size(30, 28)
        Me.cmdYTDLPathBrowse.TabIndex = 9
        Me.cmdYTDLPathBrowse.UseVisualStyleBackColor = False
        '
        'lblYTDLCommandLine
        '
        Me.lblYTDLCommandLine.BackColor = System.Drawing.Color.Transparent
        Me.lblYTDLCommandLine.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblYTDLCommandLine.Location = New System.Drawing.Point(16, 93)
        Me.lblYTDLCommandLine.Name = "lblYTDLCommandLine"
        Me.lblYTDLCommandLine.Size = New System.Drawing.Size(150, 20)
        Me.lblYTDLCommandLine.TabIndex = 10
        Me.lblYTDLCommandLine.Text = "YouTube Options"
        '
        'txtYTDLCommandLine
        '
        Me.txtYTDLCommandLine.BackColor = System.Drawing.Color.DimGray
        Me.txtYTDLCommandLine.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.txtYTDLCommandLine.Location = New System.Drawing.Point(170, 90)
        Me.txtYTDLCommandLine.Name = "txtYTDLCommandLine"
        Me.txtYTDLCommandLine.Size = New System.Drawing.Size(430, 22)
        Me.txtYTDLCommandLine.TabIndex = 11
        '
        'lblYTDLCommandLineR
        '
        Me.lblYTDLCommandLineR.BackColor = System.Drawing.Color.Transparent
        Me.lblYTDLCommandLineR.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblYTDLCommandLineR.Location = New System.Drawing.Point(16, 119)
        Me.lblYTDLCommandLineR.Name = "lblYTDLCommandLineR"
        Me.lblYTDLCommandLineR.Size = New System.Drawing.Size(150, 20)
        Me.lblYTDLCommandLineR.TabIndex = 12
        Me.lblYTDLCommandLineR.Text = "Reddit Options"
        '
        'txtYTDLCommandLineR
        '
        Me.txtYTDLCommandLineR.BackColor = System.Drawing.Color.DimGray
        Me.txtYTDLCommandLineR.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.txtYTDLCommandLineR.Location = New System.Drawing.Point(170, 116)
        Me.txtYTDLCommandLineR.Name = "txtYTDLCommandLineR"
        Me.txtYTDLCommandLineR.Size = New System.Drawing.Size(430, 22)
        Me.txtYTDLCommandLineR.TabIndex = 13
        '
        'lblMPCPath
        '
        Me.lblMPCPath.BackColor = System.Drawing.Color.Transparent
        Me.lblMPCPath.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblMPCPath.Location = New System.Drawing.Point(16, 145)
        Me.lblMPCPath.Name = "lblMPCPath"
        Me.lblMPCPath.Size = New System.Drawing.Size(150, 20)
        Me.lblMPCPath.TabIndex = 14
        Me.lblMPCPath.Text = "Media Player"
        '
        'txtMPCPath
        '
        Me.txtMPCPath.BackColor = System.Drawing.Color.DimGray
        Me.txtMPCPath.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.txtMPCPath.Location = New System.Drawing.Point(170, 142)
        Me.txtMPCPath.Name = "txtMPCPath"
        Me.txtMPCPath.Size = New System.Drawing.Size(430, 22)
        Me.txtMPCPath.TabIndex = 15
        '
        'cmdMPCPathBrowse
        '
        Me.cmdMPCPathBrowse.BackColor = System.Drawing.Color.Transparent
        Me.cmdMPCPathBrowse.FlatAppearance.BorderSize = 0
        Me.cmdMPCPathBrowse.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdMPCPathBrowse.Image = My.Resources.Resources.folder_24x24
        Me.cmdMPCPathBrowse.Location = New System.Drawing.Point(605, 139)
        Me.cmdMPCPathBrowse.Name = "cmdMPCPathBrowse"
        Me.cmdMPCPathBrowse.Size = New System.Drawing.Size(30, 28)
        Me.cmdMPCPathBrowse.TabIndex = 16
        Me.cmdMPCPathBrowse.UseVisualStyleBackColor = False
        '
        'lblMPCCommandLine
        '
        Me.lblMPCCommandLine.BackColor = System.Drawing.Color.Transparent
        Me.lblMPCCommandLine.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblMPCCommandLine.Location = New System.Drawing.Point(16, 171)
        Me.lblMPCCommandLine.Name = "lblMPCCommandLine"
        Me.lblMPCCommandLine.Size = New System.Drawing.Size(150, 20)
        Me.lblMPCCommandLine.TabIndex = 17
        Me.lblMPCCommandLine.Text = "Player Options"
        '
        'txtMPCCommandLine
        '
        Me.txtMPCCommandLine.BackColor = System.Drawing.Color.DimGray
        Me.txtMPCCommandLine.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.txtMPCCommandLine.Location = New System.Drawing.Point(170, 168)
        Me.txtMPCCommandLine.Name = "txtMPCCommandLine"
        Me.txtMPCCommandLine.Size = New System.Drawing.Size(430, 22)
        Me.txtMPCCommandLine.TabIndex = 18
        '
        'lblYouTubeURL
        '
        Me.lblYouTubeURL.BackColor = System.Drawing.Color.Transparent
        Me.lblYouTubeURL.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblYouTubeURL.Location = New System.Drawing.Point(16, 197)
        Me.lblYouTubeURL.Name = "lblYouTubeURL"
        Me.lblYouTubeURL.Size = New System.Drawing.Size(150, 20)
        Me.lblYouTubeURL.TabIndex = 19
        Me.lblYouTubeURL.Text = "YouTube URL"
        '
        'txtYouTubeURL
        '
        Me.txtYouTubeURL.BackColor = System.Drawing.Color.DimGray
        Me.txtYouTubeURL.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.txtYouTubeURL.Location = New System.Drawing.Point(170, 194)
        Me.txtYouTubeURL.Name = "txtYouTubeURL"
        Me.txtYouTubeURL.Size = New System.Drawing.Size(430, 22)
        Me.txtYouTubeURL.TabIndex = 20
        '
        'lblYouTubeURLOpen
        '
        Me.lblYouTubeURLOpen.BackColor = System.Drawing.Color.Transparent
        Me.lblYouTubeURLOpen.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblYouTubeURLOpen.Location = New System.Drawing.Point(16, 223)
        Me.lblYouTubeURLOpen.Name = "lblYouTubeURLOpen"
        Me.lblYouTubeURLOpen.Size = New System.Drawing.Size(150, 20)
        Me.lblYouTubeURLOpen.TabIndex = 21
        Me.lblYouTubeURLOpen.Text = "Browser"
        '
        'txtYouTubeURLOpen
        '
        Me.txtYouTubeURLOpen.BackColor = System.Drawing.Color.DimGray
        Me.txtYouTubeURLOpen.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.txtYouTubeURLOpen.Location = New System.Drawing.Point(170, 220)
        Me.txtYouTubeURLOpen.Name = "txtYouTubeURLOpen"
        Me.txtYouTubeURLOpen.Size = New System.Drawing.Size(430, 22)
        Me.txtYouTubeURLOpen.TabIndex = 22
        '
        'lblDownloadDelay
        '
        Me.lblDownloadDelay.BackColor = System.Drawing.Color.Transparent
        Me.lblDownloadDelay.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblDownloadDelay.Location = New System.Drawing.Point(16, 249)
        Me.lblDownloadDelay.Name = "lblDownloadDelay"
        Me.lblDownloadDelay.Size = New System.Drawing.Size(150, 20)
        Me.lblDownloadDelay.TabIndex = 23
        Me.lblDownloadDelay.Text = "Delay (seconds)"
        '
        'txtDownloadDelay
        '
        Me.txtDownloadDelay.BackColor = System.Drawing.Color.DimGray
        Me.txtDownloadDelay.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.txtDownloadDelay.Location = New System.Drawing.Point(170, 246)
        Me.txtDownloadDelay.Name = "txtDownloadDelay"
        Me.txtDownloadDelay.Size = New System.Drawing.Size(60, 22)
        Me.txtDownloadDelay.TabIndex = 24
        '
        'lblDownloadLimit
        '
        Me.lblDownloadLimit.BackColor = System.Drawing.Color.Transparent
        Me.lblDownloadLimit.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblDownloadLimit.Location = New System.Drawing.Point(270, 249)
        Me.lblDownloadLimit.Name = "lblDownloadLimit"
        Me.lblDownloadLimit.Size = New System.Drawing.Size(150, 20)
        Me.lblDownloadLimit.TabIndex = 25
        Me.lblDownloadLimit.Text = "Downloads at once"
        '
        'txtDownloadLimit
        '
        Me.txtDownloadLimit.BackColor = System.Drawing.Color.DimGray
        Me.txtDownloadLimit.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.txtDownloadLimit.Location = New System.Drawing.Point(420, 246)
        Me.txtDownloadLimit.Name = "txtDownloadLimit"
        Me.txtDownloadLimit.Size = New System.Drawing.Size(60, 22)
        Me.txtDownloadLimit.TabIndex = 26
        '
        'chkAutoStartWatch
        '
        Me.chkAutoStartWatch.BackColor = System.Drawing.Color.Transparent
        Me.chkAutoStartWatch.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.chkAutoStartWatch.Location = New System.Drawing.Point(170, 274)
        Me.chkAutoStartWatch.Name = "chkAutoStartWatch"
        Me.chkAutoStartWatch.Size = New System.Drawing.Size(220, 22)
        Me.chkAutoStartWatch.TabIndex = 27
        Me.chkAutoStartWatch.Text = "Start folder watch on startup"
        Me.chkAutoStartWatch.UseVisualStyleBackColor = False
        '
        'chkWatchDownloads
        '
        Me.chkWatchDownloads.BackColor = System.Drawing.Color.Transparent
        Me.chkWatchDownloads.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.chkWatchDownloads.Location = New System.Drawing.Point(170, 298)
        Me.chkWatchDownloads.Name = "chkWatchDownloads"
        Me.chkWatchDownloads.Size = New System.Drawing.Size(430, 22)
        Me.chkWatchDownloads.TabIndex = 28
        Me.chkWatchDownloads.Text = "Also watch the download folder for shortcuts"
        Me.chkWatchDownloads.UseVisualStyleBackColor = False
        '
        'chkDebugYTDLOutput
        '
        Me.chkDebugYTDLOutput.BackColor = System.Drawing.Color.Transparent
        Me.chkDebugYTDLOutput.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.chkDebugYTDLOutput.Location = New System.Drawing.Point(400, 274)
        Me.chkDebugYTDLOutput.Name = "chkDebugYTDLOutput"
        Me.chkDebugYTDLOutput.Size = New System.Drawing.Size(230, 22)
        Me.chkDebugYTDLOutput.TabIndex = 29
        Me.chkDebugYTDLOutput.Text = "Log the downloader's output"
        Me.chkDebugYTDLOutput.UseVisualStyleBackColor = False
        '
        'lblHistoryFilter
        '
        Me.lblHistoryFilter.BackColor = System.Drawing.Color.Transparent
        Me.lblHistoryFilter.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblHistoryFilter.Location = New System.Drawing.Point(16, 19)
        Me.lblHistoryFilter.Name = "lblHistoryFilter"
        Me.lblHistoryFilter.Size = New System.Drawing.Size(600, 20)
        Me.lblHistoryFilter.TabIndex = 30
        Me.lblHistoryFilter.Text = "Views offered in the main window's view list (All is always offered):"
        '
        'chkHFToday
        '
        Me.chkHFToday.BackColor = System.Drawing.Color.Transparent
        Me.chkHFToday.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.chkHFToday.Location = New System.Drawing.Point(32, 48)
        Me.chkHFToday.Name = "chkHFToday"
        Me.chkHFToday.Size = New System.Drawing.Size(200, 22)
        Me.chkHFToday.TabIndex = 31
        Me.chkHFToday.Text = "Today"
        Me.chkHFToday.UseVisualStyleBackColor = False
        '
        'chkHFYesterday
        '
        Me.chkHFYesterday.BackColor = System.Drawing.Color.Transparent
        Me.chkHFYesterday.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.chkHFYesterday.Location = New System.Drawing.Point(32, 76)
        Me.chkHFYesterday.Name = "chkHFYesterday"
        Me.chkHFYesterday.Size = New System.Drawing.Size(200, 22)
        Me.chkHFYesterday.TabIndex = 32
        Me.chkHFYesterday.Text = "Yesterday"
        Me.chkHFYesterday.UseVisualStyleBackColor = False
        '
        'chkHFLast7Days
        '
        Me.chkHFLast7Days.BackColor = System.Drawing.Color.Transparent
        Me.chkHFLast7Days.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.chkHFLast7Days.Location = New System.Drawing.Point(32, 104)
        Me.chkHFLast7Days.Name = "chkHFLast7Days"
        Me.chkHFLast7Days.Size = New System.Drawing.Size(200, 22)
        Me.chkHFLast7Days.TabIndex = 33
        Me.chkHFLast7Days.Text = "Last 7 Days"
        Me.chkHFLast7Days.UseVisualStyleBackColor = False
        '
        'chkHFLast14Days
        '
        Me.chkHFLast14Days.BackColor = System.Drawing.Color.Transparent
        Me.chkHFLast14Days.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.chkHFLast14Days.Location = New System.Drawing.Point(32, 132)
        Me.chkHFLast14Days.Name = "chkHFLast14Days"
        Me.chkHFLast14Days.Size = New System.Drawing.Size(200, 22)
        Me.chkHFLast14Days.TabIndex = 34
        Me.chkHFLast14Days.Text = "Last 14 Days"
        Me.chkHFLast14Days.UseVisualStyleBackColor = False
        '
        'chkHFThisWeek
        '
        Me.chkHFThisWeek.BackColor = System.Drawing.Color.Transparent
        Me.chkHFThisWeek.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.chkHFThisWeek.Location = New System.Drawing.Point(32, 160)
        Me.chkHFThisWeek.Name = "chkHFThisWeek"
        Me.chkHFThisWeek.Size = New System.Drawing.Size(200, 22)
        Me.chkHFThisWeek.TabIndex = 35
        Me.chkHFThisWeek.Text = "This Week"
        Me.chkHFThisWeek.UseVisualStyleBackColor = False
        '
        'chkHFThisMonth
        '
        Me.chkHFThisMonth.BackColor = System.Drawing.Color.Transparent
        Me.chkHFThisMonth.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.chkHFThisMonth.Location = New System.Drawing.Point(32, 188)
        Me.chkHFThisMonth.Name = "chkHFThisMonth"
        Me.chkHFThisMonth.Size = New System.Drawing.Size(200, 22)
        Me.chkHFThisMonth.TabIndex = 36
        Me.chkHFThisMonth.Text = "This Month"
        Me.chkHFThisMonth.UseVisualStyleBackColor = False
        '
        'chkHFLastWeek
        '
        Me.chkHFLastWeek.BackColor = System.Drawing.Color.Transparent
        Me.chkHFLastWeek.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.chkHFLastWeek.Location = New System.Drawing.Point(252, 48)
        Me.chkHFLastWeek.Name = "chkHFLastWeek"
        Me.chkHFLastWeek.Size = New System.Drawing.Size(200, 22)
        Me.chkHFLastWeek.TabIndex = 37
        Me.chkHFLastWeek.Text = "Last Week"
        Me.chkHFLastWeek.UseVisualStyleBackColor = False
        '
        'chkHFLastMonth
        '
        Me.chkHFLastMonth.BackColor = System.Drawing.Color.Transparent
        Me.chkHFLastMonth.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.chkHFLastMonth.Location = New System.Drawing.Point(252, 76)
        Me.chkHFLastMonth.Name = "chkHFLastMonth"
        Me.chkHFLastMonth.Size = New System.Drawing.Size(200, 22)
        Me.chkHFLastMonth.TabIndex = 38
        Me.chkHFLastMonth.Text = "Last Month"
        Me.chkHFLastMonth.UseVisualStyleBackColor = False
        '
        'chkHFLast3Months
        '
        Me.chkHFLast3Months.BackColor = System.Drawing.Color.Transparent
        Me.chkHFLast3Months.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.chkHFLast3Months.Location = New System.Drawing.Point(252, 104)
        Me.chkHFLast3Months.Name = "chkHFLast3Months"
        Me.chkHFLast3Months.Size = New System.Drawing.Size(200, 22)
        Me.chkHFLast3Months.TabIndex = 39
        Me.chkHFLast3Months.Text = "Last 3 Months"
        Me.chkHFLast3Months.UseVisualStyleBackColor = False
        '
        'chkHFLast6Months
        '
        Me.chkHFLast6Months.BackColor = System.Drawing.Color.Transparent
        Me.chkHFLast6Months.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.chkHFLast6Months.Location = New System.Drawing.Point(252, 132)
        Me.chkHFLast6Months.Name = "chkHFLast6Months"
        Me.chkHFLast6Months.Size = New System.Drawing.Size(200, 22)
        Me.chkHFLast6Months.TabIndex = 40
        Me.chkHFLast6Months.Text = "Last 6 Months"
        Me.chkHFLast6Months.UseVisualStyleBackColor = False
        '
        'chkHFThisYear
        '
        Me.chkHFThisYear.BackColor = System.Drawing.Color.Transparent
        Me.chkHFThisYear.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.chkHFThisYear.Location = New System.Drawing.Point(252, 160)
        Me.chkHFThisYear.Name = "chkHFThisYear"
        Me.chkHFThisYear.Size = New System.Drawing.Size(200, 22)
        Me.chkHFThisYear.TabIndex = 41
        Me.chkHFThisYear.Text = "This Year"
        Me.chkHFThisYear.UseVisualStyleBackColor = False
        '
        'chkHFLastYear
        '
        Me.chkHFLastYear.BackColor = System.Drawing.Color.Transparent
        Me.chkHFLastYear.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.chkHFLastYear.Location = New System.Drawing.Point(252, 188)
        Me.chkHFLastYear.Name = "chkHFLastYear"
        Me.chkHFLastYear.Size = New System.Drawing.Size(200, 22)
        Me.chkHFLastYear.TabIndex = 42
        Me.chkHFLastYear.Text = "Last Year"
        Me.chkHFLastYear.UseVisualStyleBackColor = False
        '
        'frmOptions
        '
        Me.Controls.Add(Me.pnlHistoryFilter)
        Me.Name = "frmOptions"
        Me.Opacity = 0.999!
        Me.Text = "Options - YTDL Harness"
        Me.Controls.SetChildIndex(Me.pnlHistoryFilter, 0)
        Me.pnlGeneral.ResumeLayout(False)
        Me.pnlGeneral.PerformLayout()
        Me.pnlHistoryFilter.ResumeLayout(False)
        Me.pnlHistoryFilter.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblDownloadPath As System.Windows.Forms.Label
    Friend WithEvents txtDownloadPath As System.Windows.Forms.TextBox
    Friend WithEvents cmdDownloadPathBrowse As System.Windows.Forms.Button
    Friend WithEvents lblWatchPath As System.Windows.Forms.Label
    Friend WithEvents txtWatchPath As System.Windows.Forms.TextBox
    Friend WithEvents cmdWatchPathBrowse As System.Windows.Forms.Button
    Friend WithEvents lblYTDLPath As System.Windows.Forms.Label
    Friend WithEvents txtYTDLPath As System.Windows.Forms.TextBox
    Friend WithEvents cmdYTDLPathBrowse As System.Windows.Forms.Button
    Friend WithEvents lblYTDLCommandLine As System.Windows.Forms.Label
    Friend WithEvents txtYTDLCommandLine As System.Windows.Forms.TextBox
    Friend WithEvents lblYTDLCommandLineR As System.Windows.Forms.Label
    Friend WithEvents txtYTDLCommandLineR As System.Windows.Forms.TextBox
    Friend WithEvents lblMPCPath As System.Windows.Forms.Label
    Friend WithEvents txtMPCPath As System.Windows.Forms.TextBox
    Friend WithEvents cmdMPCPathBrowse As System.Windows.Forms.Button
    Friend WithEvents lblMPCCommandLine As System.Windows.Forms.Label
    Friend WithEvents txtMPCCommandLine As System.Windows.Forms.TextBox
    Friend WithEvents lblYouTubeURL As System.Windows.Forms.Label
    Friend WithEvents txtYouTubeURL As System.Windows.Forms.TextBox
    Friend WithEvents lblYouTubeURLOpen As System.Windows.Forms.Label
    Friend WithEvents txtYouTubeURLOpen As System.Windows.Forms.TextBox
    Friend WithEvents lblDownloadDelay As System.Windows.Forms.Label
    Friend WithEvents txtDownloadDelay As System.Windows.Forms.TextBox
    Friend WithEvents lblDownloadLimit As System.Windows.Forms.Label
    Friend WithEvents txtDownloadLimit As System.Windows.Forms.TextBox
    Friend WithEvents chkAutoStartWatch As System.Windows.Forms.CheckBox
    Friend WithEvents chkWatchDownloads As System.Windows.Forms.CheckBox
    Friend WithEvents chkDebugYTDLOutput As System.Windows.Forms.CheckBox
    Friend WithEvents lblHistoryFilter As System.Windows.Forms.Label
    Friend WithEvents chkHFToday As System.Windows.Forms.CheckBox
    Friend WithEvents chkHFYesterday As System.Windows.Forms.CheckBox
    Friend WithEvents chkHFLast7Days As System.Windows.Forms.CheckBox
    Friend WithEvents chkHFLast14Days As System.Windows.Forms.CheckBox
    Friend WithEvents chkHFThisWeek As System.Windows.Forms.CheckBox
    Friend WithEvents chkHFThisMonth As System.Windows.Forms.CheckBox
    Friend WithEvents chkHFLastWeek As System.Windows.Forms.CheckBox
    Friend WithEvents chkHFLastMonth As System.Windows.Forms.CheckBox
    Friend WithEvents chkHFLast3Months As System.Windows.Forms.CheckBox
    Friend WithEvents chkHFLast6Months As System.Windows.Forms.CheckBox
    Friend WithEvents chkHFThisYear As System.Windows.Forms.CheckBox
    Friend WithEvents chkHFLastYear As System.Windows.Forms.CheckBox
    Friend WithEvents pnlHistoryFilter As Normeto.Controls.Panel
End Class
