Imports System.Net
Imports Normeto.Debugging

''' <summary>
''' Asks the update address for the product's release version and offers the installer when it is newer.
''' The address is psUpdatePath ({0} product, {1} version), or the System key UpdatePath where one is set.
''' It answers with the release version on its first line and the installer's address on its second.
''' </summary>
Public Class Update
	Inherits BaseClasses.OptionsBase

	Public Enum Context
		frmUpdate
		Startup
		Login
		UnDefined
	End Enum

	Public Enum Actions
		None
		Install
		Skip
		''' <summary>
		''' An installer was started: the caller cancels its start-up.
		''' </summary>
		UpdatePending
		RebootRequired = UpdatePending
		[Exit] = UpdatePending
		Exit_Now = UpdatePending
	End Enum

	Private ReadOnly pbLog As Boolean

	Public Sub New(bLog As Boolean)
		pbLog = bLog
	End Sub

	''' <summary>
	''' bSilent: no window unless a newer release is offered. bForce: check whatever the schedule says.
	''' </summary>
	Public Function CheckForUpdate(eContext As Context, bIsDeveloper As Boolean, Optional bSilent As Boolean = True, Optional bForce As Boolean = False) As Actions
		Try
			If pbLog Then goLog.StartProc($"Update.CheckForUpdate({eContext})")
			If Not bForce AndAlso Not IsScheduled() Then Return Actions.None

			Dim sProduct As String = My.Application.Info.ProductName
			Dim sURL As String = String.Format(Registry.GetKey("UpdatePath", psUpdatePath, "", BaseKeys.System), Uri.EscapeDataString(sProduct), Version)
			Dim aAnswer() As String
			Using oClient As New WebClient
				aAnswer = oClient.DownloadString(sURL).Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)
			End Using
			Registry.SetKeyDT("LastUpdateCheck", Now, "", False, BaseKeys.System)

			Dim sRelease As String = aAnswer(0).Trim
			If New BaseClasses.Version(Version).CheckVersion(sRelease) <> BaseClasses.CheckVersionResults.Newer Then
				If Not bSilent Then
					Using oForm As New frmUpdate(sProduct, Version, Version, "")
						oForm.ShowDialog()
					End Using
				End If
				Return Actions.None
			End If

			Dim sInstallerURL As String = aAnswer(1).Trim
			Dim eAction As Actions = Actions.Install
			If Not (bSilent AndAlso Registry.GetKeyB("UpdateAutomatically", False, "", BaseKeys.System)) Then
				Using oForm As New frmUpdate(sProduct, Version, sRelease, sInstallerURL)
					oForm.ShowDialog()
					eAction = oForm.Action
				End Using
			End If
			If eAction <> Actions.Install Then Return eAction

			Return If(DownloadUpdate(sInstallerURL, True).Length > 0, Actions.UpdatePending, Actions.None)
		Catch ex As Exception
			If pbLog Then goLog.Post("Update check failed", "", ex)
			Return Actions.None
		Finally
			If pbLog Then goLog.StopProc("", Nothing, ErrorState.Notification)
		End Try
	End Function

	''' <summary>
	''' Downloads the installer into the application folder and returns its path ("" when it fails). bRun starts it.
	''' </summary>
	Public Function DownloadUpdate(sURL As String, bRun As Boolean) As String
		Try
			Dim sFile As String = AppPath & IO.Path.GetFileName(New Uri(sURL).LocalPath)
			Using oClient As New WebClient
				oClient.DownloadFile(sURL, sFile)
			End Using
			If bRun Then Utility.OpenWithProgram(sFile)
			Return sFile
		Catch ex As Exception
			If pbLog Then goLog.Post("Update download failed", "", ex)
			Return ""
		End Try
	End Function

	''' <summary>
	''' UpdateSchedule: 0 Off, 1 Monthly, 2 Weekly, 3 On Launch, 4 On Exit (not at start).
	''' </summary>
	Private Function IsScheduled() As Boolean
		Dim dtLast As DateTime = Registry.GetKeyDT("LastUpdateCheck", "", "", BaseKeys.System)
		Select Case Registry.GetKeyI("UpdateSchedule", 1, "", BaseKeys.System)
			Case 1 : Return Now >= dtLast.AddMonths(1)
			Case 2 : Return Now >= dtLast.AddDays(7)
			Case 3 : Return True
			Case Else : Return False
		End Select
	End Function
End Class
