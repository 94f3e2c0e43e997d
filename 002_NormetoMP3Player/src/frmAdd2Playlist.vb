' A dialog that lets the user pick an existing playlist or name a new one, then hands the chosen
' ID and a navigate flag back to the caller through PlaylistID and Navigate. Form_Load fills the
' list from spGetPlaylists and preselects the playlist and option kept in the registry.
' cmdOK_Click turns the user's choice into an ID, saves a new playlist when needed, and writes the
' option and ID back to the registry. Cancel clears the result. The caller should read PlaylistID
' and Navigate only after the form closes, and set the constructor flags before showing it,
' because only Form_Load applies them.
Imports Normeto.Core
Imports Normeto.Controls
Imports Normeto.Debugging
Public Class frmAdd2Playlist

#Region " Variables "

    ''' <summary>
    ''' Filled in Form_Load and searched by cmdOK_Click for duplicate names; either button disposes
    ''' it before closing.
    ''' </summary>
    Private pdtPlaylists As DataTable
    Private pbDisableNavigate As Boolean = False
    Private pbNavigate As Boolean = False
    ''' <summary>
    ''' Read when the form is built, so Form_Load can preselect the last playlist; Form_Load then
    ''' resets it to -1, so -1 means the user has not chosen yet.
    ''' </summary>
    Private piPlaylistID As Integer = Registry.GetKeyI("LastPlaylist", -1, goOptions.CatalogKey & "\Add2Playlist", BaseKeys.CurrentUser)
    Private peViewState As ViewStates = ViewStates.Default

#End Region

#Region " Constructor "

    ''' <summary>
    ''' Stored here because Form_Load is the only code that applies them to the controls; changing
    ''' them after the form loads has no visible effect.
    ''' </summary>
    Public Sub New(Optional ByVal eViewState As ViewStates = ViewStates.Default, Optional ByVal bDisableNavigate As Boolean = False)
        InitializeComponent()
        Me.pbDisableNavigate = bDisableNavigate
        Me.peViewState = eViewState
    End Sub

#End Region

#Region " Properties "

    Public Property DisableNavigate() As Boolean
        <DebuggerStepThrough()> _
        Get
            Return pbDisableNavigate
        End Get
        <DebuggerStepThrough()> _
        Set(ByVal bDisableNavigate As Boolean)
            Me.pbDisableNavigate = bDisableNavigate
        End Set
    End Property

#End Region

#Region " Properties "

    ''' <summary>
    ''' Sets the checkbox's starting state. It takes the checkbox value only when OK yields an ID,
    ''' Cancel forces it to False, and otherwise it keeps what the caller set.
    ''' </summary>
    Public Property Navigate() As Boolean
        <DebuggerStepThrough()> _
        Get
            Return pbNavigate
        End Get
        <DebuggerStepThrough()> _
        Set(ByVal bNavigate As Boolean)
            Me.pbNavigate = bNavigate
        End Set
    End Property

#End Region

#Region " Properties "

    ''' <summary>
    ''' -1 when nothing was chosen; otherwise the ID of the existing or newly saved playlist.
    ''' </summary>
    Public Property PlaylistID() As Integer
        <DebuggerStepThrough()> _
        Get
            Return piPlaylistID
        End Get
        <DebuggerStepThrough()> _
        Set(ByVal iPlaylistID As Integer)
            piPlaylistID = iPlaylistID
        End Set
    End Property

#End Region

#Region " Properties "

    Public Property ViewState() As ViewStates
        <DebuggerStepThrough()> _
        Get
            Return peViewState
        End Get
        <DebuggerStepThrough()> _
        Set(ByVal eViewState As ViewStates)
            peViewState = eViewState
        End Set
    End Property

#End Region

#Region " Form_Load(System.Object, System.EventArgs) "

    <DebuggerStepThrough()> _
    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            goLog.StartProc("frmAdd2Playlist.Form_Load()")

            'set the playlist columns width
            lvPlaylists.Columns.Add("Playlists").Width = lvPlaylists.ClientSize.Width

            'read the options variable from registry
            Dim iOption As Integer = Registry.GetKeyI("Option", 0, goOptions.CatalogKey & "\Add2Playlist", BaseKeys.CurrentUser)

            'get the playlists from database
            goDatabase.Parameters.Add("@CatalogID", goOptions.CatalogID)
            ' The @CatalogID parameter added just above goes with this call; the result may be
            ' Nothing or empty, and the next check handles both.
            pdtPlaylists = goDatabase.GetDataTable("spGetPlaylists", "DT")

            'check to see if we need to enable playlist controls
            If Not pdtPlaylists Is Nothing AndAlso pdtPlaylists.Rows.Count > 0 Then
                optPlaylist.Enabled = True

                'loop through playlists and add to listview
                For Each oRow As DataRow In pdtPlaylists.Rows
                    ' Tag keeps the numeric ID alongside the string key.
                    Dim itm As PKListViewItem = lvPlaylists.Items.Add(oRow("PlaylistID").ToString(), oRow("Label").ToString(), 0)
                    itm.Tag = Convert.ToInt32(oRow("PlaylistID"))

                    'preselect the last playlist used
                    If piPlaylistID > 0 And piPlaylistID = Convert.ToInt32(oRow("PlaylistID")) Then
                        itm.Selected = True
                    End If

                    'release the list item object
                    itm = Nothing
                Next
                lvPlaylists.Enabled = True
            Else
                optPlaylist.Enabled = False
                lvPlaylists.Enabled = False
                ' With no playlists the only way forward is typing a new name.
                txtPlaylist.Enabled = True

                'override option, as only new playlists are allowed at this time
                iOption = 0
            End If

            'check to see which playlist type to start out with
            Select Case iOption
                ' Both -1 and 0 start on the new-name path; cmdOK_Click only ever writes 0 or 1.
                Case -1, 0
                    optPlaylistNew.Checked = True
                    txtPlaylist.Select()
                Case +1
                    optPlaylist.Checked = True
                    lvPlaylists.Select()
            End Select

            'set view state
            Select Case peViewState
                ' Runs after the option was picked, so it only disables the unused path and does
                ' not change which option is checked.
                Case ViewStates.NewOnly
                    optPlaylist.Enabled = False
                    lvPlaylists.Enabled = False

                Case ViewStates.ExistingOnly
                    optPlaylistNew.Enabled = False
                    txtPlaylist.Enabled = False

                Case ViewStates.Default
                    'do nothing

            End Select

            ' The checkbox mirrors the Navigate value the caller set before showing the form.
            chkNavigate.Checked = pbNavigate
            chkNavigate.Enabled = Not pbDisableNavigate

            ' The stored playlist only preselects; PlaylistID is set again only by a choice made
            ' here, so closing the dialog any other way returns -1.
            piPlaylistID = -1

            goLog.StopProc("", Nothing, ErrorState.None, True)
        Catch ex As Exception
            goLog.StopProc("", ex, ErrorState.None, True)
            If gbIsIDE Then Stop
        End Try
    End Sub

#End Region

#Region " cmdOK_Click(System.Object, System.EventArgs) "

    <DebuggerStepThrough()> _
    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Set only when the user turns down an existing name, so Finally leaves the form open for
        ' another try.
        Dim bRetry As Boolean = False
        Try
            goLog.StartProc("frmAdd2Playlist.cmdOK_Click()")
            Dim iOption As Integer = 0

            'determine which control is enabled
            If optPlaylistNew.Checked Then
                'store the new playlist name
                If txtPlaylist.Text.Trim.Length > 0 Then
                    'check for duplicates
                    Dim oRow As DataRow() = pdtPlaylists.Select("Label='" & txtPlaylist.Text.Replace("'", "''") & "'")
                    ' GetUpperBound(0) is -1 for an empty array, so this branch means at least one
                    ' match, and the first one is used.
                    If oRow.GetUpperBound(0) <> -1 Then
                        If MessageBox.Show("This Playlist already exists, would you like to use the existing playlist?" & Environment.NewLine & Environment.NewLine & "(Click Yes to switch to this playlist, or No to enter a different name)", "Duplicate Item", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                            piPlaylistID = Convert.ToInt32(oRow(0)("PlaylistID"))
                        Else
                            'clear out and refocus the textbox
                            piPlaylistID = -1
                            txtPlaylist.Text = ""
                            txtPlaylist.Focus()
                            bRetry = True
                        End If
                    Else
                        'save the playlist
                        goDatabase.Parameters.Add("@PlaylistID", 0)
                        goDatabase.Parameters.Add("@Label", txtPlaylist.Text)
                        goDatabase.Parameters.Add("@CatalogID", goOptions.CatalogID)
                        piPlaylistID = goDatabase.GetInt("spSavePlaylist", 0)
                    End If
                End If
            ElseIf optPlaylist.Checked Then
                'store the selected playlist
                If lvPlaylists.SelectedItems.Count > 0 Then
                    ' Only this path records 1. A duplicate name that resolves to an existing
                    ' playlist still saves 0, so the next load starts on the new-name path.
                    iOption = 1
                    piPlaylistID = lvPlaylists.SelectedItems(0).ID
                End If
            End If

            ' Still -1 from the reset in Form_Load when the name was blank or nothing was
            ' selected. In that case the registry and Navigate are left as they were, but the form
            ' still closes.
            If piPlaylistID > -1 Then
                'see if navigate to playlist check box is checked
                pbNavigate = chkNavigate.Checked

                'save the option value to the registry
                Registry.SetKeyI("Option", iOption, goOptions.CatalogKey & "\Add2Playlist", BaseKeys.CurrentUser)

                'save the playlist to the registry
                Registry.SetKeyI("LastPlaylist", piPlaylistID, goOptions.CatalogKey & "\Add2Playlist", BaseKeys.CurrentUser)
            End If

            goLog.StopProc("", Nothing, ErrorState.None, True)
        Catch ex As Exception
            goLog.StopProc("", ex, ErrorState.None, True)
            If gbIsIDE Then Stop
        Finally
            ' Finally also runs after an exception, so the form closes then too unless a retry was
            ' requested.
            If Not bRetry Then
                'release the datatable
                If pdtPlaylists IsNot Nothing Then pdtPlaylists.Dispose()

                'clear the playlist controls
                txtPlaylist.Text = ""

                'close the form
                Me.Close()
            End If
        End Try
    End Sub

#End Region

#Region " cmdCancel_Click(System.Object, System.EventArgs) "

    <DebuggerStepThrough()> _
    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click

        'don't save any options or navigate to the playlist
        piPlaylistID = -1
        ' Clearing both tells the caller that nothing was chosen and nothing should be opened.
        pbNavigate = False

        'release the datatable
        If pdtPlaylists IsNot Nothing Then pdtPlaylists.Dispose()

        'clear the playlist controls
        txtPlaylist.Text = ""

        'close the form
        Me.Close()
    End Sub

#End Region

#Region " optPlaylist_CheckedChanged(System.Object, System.EventArgs) "

    ''' <summary>
    ''' One handler serves both radio buttons and fires on check and on uncheck. It moves focus to
    ''' the input that belongs to whichever button is now checked.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub optPlaylist_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optPlaylistNew.CheckedChanged, optPlaylist.CheckedChanged
        If optPlaylist.Checked Then
            lvPlaylists.Focus()
        Else
            txtPlaylist.Focus()
        End If
    End Sub

#End Region

End Class
