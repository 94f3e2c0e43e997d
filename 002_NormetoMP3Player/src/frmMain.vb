' Declares the fields of a designer-marked form class: WithEvents control fields for toolbar
' buttons, status bar labels, list views, sliders, timers and the tray icon, public delegate
' fields grouped under History, RecycleBin, Bookmarks and progress, plus private helpers for
' shuffling, randomness and a keyboard hook. All field initializers run when an instance is
' constructed, before the constructor body calls InitializeComponent, so these helpers exist
' before any control is set up.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmMain
    Inherits Normeto.Inherits.Forms.FormBase

    ''' <summary>
    ''' The count is read from goOptions once, when each form instance is created, so goOptions must
    ''' already be usable before New frmMain runs.
    ''' </summary>
    Private poArtists As New RollingQueue(goOptions.ShufflePlusCount) 'Tracks the artists used for PLUS shuffle option
    ''' <summary>
    ''' A single Random is kept for the form's lifetime and reused for each draw instead of being
    ''' created per call.
    ''' </summary>
    Private poRandom As New System.Random
    ''' <summary>
    ''' Each public delegate field starts as Nothing until some code assigns it, so any invoker must
    ''' check for Nothing first or a NullReferenceException results.
    ''' </summary>
    Public History_TrackDeletedHandler As History_TrackDeleted
    Public History_CatalogChangedHandler As History_CatalogChanged

    Public RecycleBin_TrackDeletedHandler As RecycleBin_TrackDeleted
    Public RecycleBin_TrackDeletedBulkHandler As RecycleBin_TrackDeletedBulk
    Public RecycleBin_CatalogChangedHandler As RecycleBin_CatalogChanged

    Public Bookmarks_BookmarkedHandler As Bookmarks_Bookmarked
    Public Bookmarks_TrackDeletedHandler As Bookmarks_TrackDeleted
    Public Bookmarks_CatalogChangedHandler As Bookmarks_CatalogChanged

    Public ProgressUpdatedHandler As ProgressUpdated

    ''' <summary>
    ''' Flag that starts False for each new form instance.
    ''' </summary>
    Private pbOptionsChangedEvent As Boolean = False
    ''' <summary>
    ''' Three values packed into one comma-separated string, so any reader has to split on commas
    ''' and parse each of the three parts.
    ''' </summary>
    Private psDefaultlvTracksColumnWidths As String = "300,100,50"

    ''' <summary>
    ''' Created together with the form and held in a field for as long as the form instance lives.
    ''' </summary>
    Private poHook As New KeyboardHook

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring the controls WithEvents lets Handles clauses attach to them, and assigning a new
    ''' object to one of these fields moves those handlers onto that object.
    ''' </summary>
    Friend WithEvents StatusBar As System.Windows.Forms.StatusStrip
    Friend WithEvents LeftBorder As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ProgressBar As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents SelectedTracks As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents RemainingTracks As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents TotalTracks As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsSpacerE As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents imgSpeaker As System.Windows.Forms.PictureBox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents btnOptions As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnExtras As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents cmdGotoTrack As System.Windows.Forms.Button
    Friend WithEvents btnCatalogs As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents lvTracks As Normeto.Controls.PKListView
    Friend WithEvents lstPlaygroups As System.Windows.Forms.ComboBox
    Friend WithEvents tmrPosition As System.Windows.Forms.Timer
    Friend WithEvents lvPlaylists As Normeto.Controls.PKListView
    Friend WithEvents imglstPlaylists As System.Windows.Forms.ImageList
    Friend WithEvents Splitter As System.Windows.Forms.Panel
    Friend WithEvents btnResetFlag As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPlay As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPause As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnStop As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnNext As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSpacerA As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnRepeat As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnShuffle As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSpacerB As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnNewPlaylist As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnAddToPlaylist As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSearchForFiles As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSpacerC As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tmrPauseIcon As System.Windows.Forms.Timer
    Friend WithEvents TrayIcon As System.Windows.Forms.NotifyIcon
    Friend WithEvents mnuTrayIcon As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents slVolume As Normeto.Slider.Bar
    Friend WithEvents slPosition As Normeto.Slider.Bar
    Friend WithEvents lblTime As System.Windows.Forms.Label
    Friend WithEvents pnlSplit As System.Windows.Forms.SplitContainer
    Friend WithEvents lblTrack As System.Windows.Forms.Label
    Friend WithEvents btnPrevious As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsToolstrip As Normeto.Controls.ToolStrip

    ''' <summary>
    ''' Calling InitializeComponent here is the only work this constructor does, so the controls are
    ''' built just once per instance.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
