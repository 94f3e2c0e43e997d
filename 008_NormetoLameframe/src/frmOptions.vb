Option Explicit On
Option Strict On

Imports Normeto.Debugging
Imports Normeto.Inherits.Forms

''' <summary>
''' Options: the Profiles panel (first after General, so StartPanelIndex 1 opens it) edits a working
''' copy of goProfiles through frmProfile and frmProfilePort; Save writes it under Profiles/Key, where
''' frmMain.LoadProfiles reads it. General holds the FFMpeg command that Job puts before an ffmpeg
''' profile's command line.
''' </summary>
Public Class frmOptions
    Inherits frmOptionsBase

    Private poProfiles As New Dictionary(Of String, Profile)
    ''' <summary>
    ''' Keys to remove from the settings on Save: deleted profiles and the old key of a renamed one.
    ''' </summary>
    Private poDeletedKeys As New List(Of String)
    Private pbProfilesModified As Boolean = False

    Public ReadOnly Property ProfilesModified As Boolean
        Get
            Return pbProfilesModified
        End Get
    End Property

    <DebuggerStepThrough()>
    Private Sub Form_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            goLog.StartProc("frmOptions.Form_Load()")

            ' Added before the Application panel, so the Profiles panel takes header slot 1.
            AddToolbarItem("Profiles", pnlProfiles, My.Resources.form_blue_48x48)
            AddApplicationPanel(goOptions.HasTrayIcon, goOptions.HasIdleShutdown)
            If gbIsDeveloper Then AddDebugPanel()

            ' The image indexes are the profiles' ImageIndex: blue, green, red, yellow.
            ilProfiles.Images.AddRange({My.Resources.form_blue_flat_24x24, My.Resources.form_green_flat_24x24, My.Resources.form_red_flat_24x24, My.Resources.form_yellow_flat_24x24})
            lvProfiles.Columns.Add("Profile", lvProfiles.ClientSize.Width - 4)
            txtFFMpegCmd.Text = goOptions.FFMpegCmd
            For Each oProfile As Profile In goProfiles.Values
                poProfiles(oProfile.Key) = oProfile.Copy
            Next
            LoadProfiles()

            If ValidateUIOnInit Then ValidateUI()
            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc("", ex, ErrorState.None)
            If gbIsIDE Then Stop
        End Try
    End Sub

    Private Sub LoadProfiles()
        lvProfiles.Items.Clear()
        For Each oProfile As Profile In poProfiles.Values
            lvProfiles.Items.Add(oProfile.Key, oProfile.Name, oProfile.ImageIndex)
        Next
    End Sub

    ''' <summary>
    ''' A profile that comes back with another key replaces the one under sOldKey, whose key is then
    ''' deleted on Save. A profile with the key of another one replaces it.
    ''' </summary>
    Private Sub StoreProfile(oProfile As Profile, Optional sOldKey As String = "")
        If sOldKey.Length > 0 AndAlso sOldKey <> oProfile.Key Then
            poProfiles.Remove(sOldKey)
            poDeletedKeys.Add(sOldKey)
        End If
        poProfiles(oProfile.Key) = oProfile
        pbProfilesModified = True
    End Sub

    Private Function SelectedProfile() As Profile
        If lvProfiles.SelectedItems.Count = 0 Then Return Nothing
        Return poProfiles(lvProfiles.SelectedItems(0).Name)
    End Function

    ''' <summary>
    ''' Opens frmProfile on oProfile (Nothing for a new one) and stores what it saves.
    ''' </summary>
    Private Sub EditProfile(oProfile As Profile, sOldKey As String)
        Using oForm As New frmProfile(oProfile)
            If oForm.ShowDialog(Me) = DialogResult.OK Then
                StoreProfile(oForm.Profile, sOldKey)
                LoadProfiles()
            End If
        End Using
    End Sub

    Private Sub cmdNewProfile_Click(sender As Object, e As EventArgs) Handles cmdNewProfile.Click
        EditProfile(Nothing, "")
    End Sub

    Private Sub cmdEditProfile_Click(sender As Object, e As EventArgs) Handles cmdEditProfile.Click, lvProfiles.DoubleClick
        Dim oProfile As Profile = SelectedProfile()
        If oProfile IsNot Nothing Then EditProfile(oProfile.Copy, oProfile.Key)
    End Sub

    ''' <summary>
    ''' A copy keeps the original, so it needs a new name to become a profile of its own.
    ''' </summary>
    Private Sub cmdCopyProfile_Click(sender As Object, e As EventArgs) Handles cmdCopyProfile.Click
        Dim oProfile As Profile = SelectedProfile()
        If oProfile IsNot Nothing Then EditProfile(oProfile.Copy, "")
    End Sub

    Private Sub cmdDeleteProfile_Click(sender As Object, e As EventArgs) Handles cmdDeleteProfile.Click
        Dim oProfile As Profile = SelectedProfile()
        If oProfile IsNot Nothing Then
            poProfiles.Remove(oProfile.Key)
            poDeletedKeys.Add(oProfile.Key)
            pbProfilesModified = True
            LoadProfiles()
        End If
    End Sub

    Private Sub cmdImportProfiles_Click(sender As Object, e As EventArgs) Handles cmdImportProfiles.Click
        Try
            goLog.StartProc("frmOptions.cmdImportProfiles_Click()")
            Using oForm As New frmProfilePort(ProfilePortMode.Import)
                If oForm.ShowDialog(Me) = DialogResult.OK Then
                    For Each oProfile As Profile In oForm.Profiles
                        StoreProfile(oProfile)
                    Next
                    LoadProfiles()
                End If
            End Using
            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc("", ex, ErrorState.None)
            If gbIsIDE Then Stop
        End Try
    End Sub

    ''' <summary>
    ''' Exports the selected profiles, or all of them when none is selected.
    ''' </summary>
    Private Sub cmdExportProfiles_Click(sender As Object, e As EventArgs) Handles cmdExportProfiles.Click
        Dim oExport As New List(Of Profile)
        For Each oItem As ListViewItem In lvProfiles.Items
            If oItem.Selected OrElse lvProfiles.SelectedItems.Count = 0 Then oExport.Add(poProfiles(oItem.Name))
        Next
        Using oForm As New frmProfilePort(ProfilePortMode.Export)
            ' Added once the form has loaded its saved format, so the text is in that format.
            AddHandler oForm.Load, Sub() oExport.ForEach(AddressOf oForm.Add)
            oForm.ShowDialog(Me)
        End Using
    End Sub

    <DebuggerStepThrough()>
    Public Overrides Function Save() As Boolean
        Try
            goLog.StartProc("frmOptions.Save()")
            Dim bSuccess As Boolean = ValidateUI()
            If bSuccess Then
                goOptions.FFMpegCmd = txtFFMpegCmd.Text
                If pbProfilesModified Then
                    ' Deleted first, so a key that was removed and then used again is written.
                    For Each sKey As String In poDeletedKeys
                        Registry.DeleteKey(sKey, "Profiles", BaseKeys.CurrentUser)
                    Next
                    For Each oProfile As Profile In poProfiles.Values
                        Dim sPath As String = "Profiles/" & oProfile.Key
                        Registry.SetKey("Name", oProfile.Name, sPath, BaseKeys.CurrentUser)
                        Registry.SetKey("EncoderPath", oProfile.EncoderPath, sPath, BaseKeys.CurrentUser)
                        Registry.SetKey("CommandLine", oProfile.CommandLine, sPath, BaseKeys.CurrentUser)
                        Registry.SetKeyI("EncoderWindowStyle", oProfile.EncoderWindowStyle, sPath, BaseKeys.CurrentUser)
                        Registry.SetKeyI("ImageIndex", oProfile.ImageIndex, sPath, BaseKeys.CurrentUser)
                        Registry.SetKey("OutputPath", oProfile.OutputPath, sPath, BaseKeys.CurrentUser)
                        Registry.SetKeyB("OutputToSourcePath", oProfile.OutputToSourcePath, sPath, BaseKeys.CurrentUser)
                        Registry.SetKey("SourceExt", oProfile.SourceExt, sPath, BaseKeys.CurrentUser)
                        Registry.SetKey("TargetExt", oProfile.TargetExt, sPath, BaseKeys.CurrentUser)
                    Next
                End If
                MyBase.Save()
                ' Options.Save flushes the settings file, the profiles included.
                goOptions.Save()
            End If
            goLog.StopProc(bSuccess.ToString)
            Return bSuccess
        Catch ex As Exception
            goLog.StopProc("", ex, ErrorState.None)
            If gbIsIDE Then Stop
            Return False
        End Try
    End Function

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        If Save() Then
            DialogResult = DialogResult.OK
            Close()
        End If
    End Sub

End Class
