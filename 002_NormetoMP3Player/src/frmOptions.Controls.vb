Partial Public Class frmOptions
    Inherits Normeto.[Inherits].Forms.frmOptionsBase

    ''' <summary>
    ''' Because these fields are declared WithEvents, methods of this class with matching Handles
    ''' clauses receive the controls' events. Assigning a new control to a field moves those
    ''' handlers from the old instance to the new one, and setting a field to Nothing detaches them.
    ''' </summary>
    Private WithEvents chkAlwaysChooseCatalog As CheckBox
    Private WithEvents chkAutoSkipMissingTrack As CheckBox
    Private WithEvents imgBookmark As PictureBox
    Private WithEvents lblBookmark As Label
    Private WithEvents lblLoop As Label
    Private WithEvents imgLoop As PictureBox
    Private WithEvents lblError As Label
    Private WithEvents imgError As PictureBox
    Private WithEvents txtExtensions As TextBox
    Private WithEvents lblSearchLyricsURL As Label
    Private WithEvents txtSearchLyricsURL As TextBox
    Private WithEvents chkPlayedFlagOnPlaylistLoad As CheckBox
    Private WithEvents lblNext As Label
    Private WithEvents imgNext As PictureBox
    Private WithEvents lblPlayed As Label
    Private WithEvents imgPlayed As PictureBox
    Private WithEvents lblQuickQueue As Label
    Private WithEvents imgQuickQueue As PictureBox
    Private WithEvents chkPlayedFlagOnPlaylistComplete As CheckBox
    Private WithEvents chkShowDeleteConfirmationDialog As CheckBox
    Private WithEvents txtSearchTabURL As TextBox
    Private WithEvents lblSearchTabURL As Label

    Private WithEvents chkTrackFocus As CheckBox

    Private WithEvents grpExtensions As GroupBox
    Private WithEvents lblExtensions As Label

    ''' <summary>
    ''' The sample list uses the Normeto.Controls ListView type, not the standard Windows Forms one,
    ''' so its members and events come from that type.
    ''' </summary>
    Private WithEvents lvColorSample As Normeto.Controls.ListView
    Private WithEvents pnlColors As Panel
    Private WithEvents chkStartupVolume As CheckBox
    ''' <summary>
    ''' Being Friend rather than Private, this slider can be read or replaced by any code in the
    ''' same assembly; a replacement keeps this class's Handles bindings through WithEvents.
    ''' </summary>
    Friend WithEvents slStartupVolume As Normeto.Slider.Bar

    Private WithEvents cmdRefresh As Button
    Private WithEvents lblRefreshTags As Label
    Private WithEvents chkAutoSkipRemoveTrack As CheckBox
    Private WithEvents pnlRefreshTags As GroupBox
    Private WithEvents chkSkipTrackOnDelete As CheckBox

    Private WithEvents cmdCopyVolume As Button
    ''' <summary>
    ''' Friend fields are reachable across the assembly, while Private ones are visible only inside
    ''' frmOptions, including its other partial files.
    ''' </summary>
    Friend WithEvents pnlSearch As Normeto.Controls.Panel
    Friend WithEvents lvExcludedFolders As Normeto.Controls.ListView
    Friend WithEvents cmdAddExcludedFolder As Button
    Friend WithEvents txtExcludedFolder As TextBox
    Private WithEvents lblDefault As Label
    Private WithEvents imgDefault As PictureBox
    Private WithEvents cmdCopySystemVolume As Button
    Private WithEvents chkSystemVolume As CheckBox
    ''' <summary>
    ''' The system-volume slider uses the same Normeto.Slider.Bar type and Friend access as the
    ''' startup-volume slider.
    ''' </summary>
    Friend WithEvents slSystemVolume As Normeto.Slider.Bar
    Friend WithEvents cmdResetPlaylistWidths As Button
    Friend WithEvents chkShowLyricSearch As CheckBox
    Friend WithEvents chkShowTabSearch As CheckBox
    Friend WithEvents pnlCatalog As Normeto.Controls.Panel
    Private WithEvents grpExclusions As GroupBox
    Friend WithEvents chkSPACER As CheckBox
    Private WithEvents grpVolumes As GroupBox
    Friend WithEvents lblVolumes As Label
    Private WithEvents chkMarkPlayed As CheckBox
    Friend WithEvents imgDefaults As PictureBox
    Friend WithEvents lblCatalogName As Label
    Friend WithEvents lblCatalogOrder As Label
    Private WithEvents lstCatalogOrder As ComboBox
    Friend WithEvents cmdPurgeDB As Button
    ''' <summary>
    ''' The history list shares the custom ListView type with the colour sample and excluded-folder
    ''' lists.
    ''' </summary>
    Friend WithEvents lvpoHistory As Normeto.Controls.ListView
    Private WithEvents imgPlaying As PictureBox
End Class
