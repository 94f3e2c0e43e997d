' Builds an options dialog whose toolbar switches between docked panels. The General panel is
' always present; the Application, Database, Debug and custom panels appear only when a derived
' form calls their Add methods. Each Add method loads its controls from Registry or from a
' ConnectionProperties object, sets a flag and appends a ToolbarButton to poToolbars. LoadToolbars
' then binds list entries 1 through 9 to the fixed image and label slots, and SelectPanel shows
' the panel whose list index is in piButton. The same flags decide which controls ValidateUI
' checks and which Registry values Save writes. Form_Load appends the General entry, so the Add
' methods must run after that handler to keep General at index 0; the Shown handler binds the
' toolbar again once they have run.
Imports Normeto.Database
Imports Normeto.Debugging

Namespace [Inherits].Forms
Public Class frmOptionsBase

#Region "Declarations "
	''' <summary>
	''' Holds one toolbar entry: the panel it reveals, plus the label and image shown in its slot.
	''' LoadToolbars overwrites Index with the list position, but its loop starts at 1, so the
	''' General entry keeps the default of 1. PanelColor is applied only when LoadToolbars is told
	''' not to tile panels.
	''' </summary>
	Protected Class ToolbarButton
		Public Property Index As Integer = 1
		Public Property Image As Image = Nothing
		Public Property Label As String = ""
        Public Property Panel As Panel = Nothing
		Public Property PanelColor As Color = Color.Transparent
	End Class

	''' <summary>
	''' Carries the outcome of cmdSQLTest_Click to SQLTested handlers. The parameterless constructor
	''' leaves Result at False, and the failure path uses it that way.
	''' </summary>
	Protected Class SQLTestResultEventArgs
		Inherits EventArgs
		Public Property Result As Boolean = False

		<DebuggerStepThrough()> Public Sub New()
		End Sub

		<DebuggerStepThrough()> Public Sub New(ByVal bResult As Boolean)
			Result = bResult
		End Sub
	End Class

	'Toolbar Buttons
	Private poToolbars As New List(Of ToolbarButton)
	''' <summary>
	''' Holds the poToolbars position of the selected panel, where 0 is General. The click handler
	''' sets it before calling SelectPanel, and both toolbar painters compare slot numbers against
	''' it.
	''' </summary>
	Private piButton As Integer = 0

	'Available Panels
	Private pbApplicationPanel As Boolean = False
	''' <summary>
	''' These panel flags are set only after their Add method has loaded its controls. ValidateUI
	''' and Save skip any panel whose flag is still False.
	''' </summary>
	Private pbDatabasePanel As Boolean = False
	Private pbDebugPanel As Boolean = False

	'Property Bag Variables
	Private pbHasTrayIcon As Boolean = False
	''' <summary>
	''' Set by AddApplicationPanel so that Save writes MinimizeToTray and the idle keys only when
	''' those options were offered.
	''' </summary>
	Private pbHasIdleShutdown As Boolean = False
	''' <summary>
	''' Backing object for the SQL property; the getter refreshes it from the text boxes on every
	''' read.
	''' </summary>
	Private poSQL As New Database.ConnectionProperties
	''' <summary>
	''' Starts True and becomes False whenever any connection field changes (SQLServer_Changed). It
	''' becomes True again only after cmdSQLTest_Click opens a connection successfully. It is
	''' protected, so derived forms can read or reset it.
	''' </summary>
	Protected pbSQLVerified As Boolean = True

	'Events
	Protected Event SQLTested As EventHandler(Of SQLTestResultEventArgs)
#End Region

#Region "Properties"
	''' <summary>
	''' These read-only views of the panel flags let derived forms see which panels were added.
	''' </summary>
	Protected ReadOnly Property HasApplication As Boolean
		<DebuggerStepThrough()> Get
			Return pbApplicationPanel
		End Get
	End Property

    Protected ReadOnly Property HasDatabase As Boolean
        <DebuggerStepThrough()> Get
            Return pbDatabasePanel
        End Get
    End Property

    Protected ReadOnly Property HasDebug As Boolean
        <DebuggerStepThrough()> Get
            Return pbDebugPanel
        End Get
    End Property

    ''' <summary>
    ''' Text for a notification shown by the Shown handler; an empty string shows nothing. The FG
    ''' and BG colors below are passed to the same call.
    ''' </summary>
    Public Property NotificationOnInit As String = ""
	Public Property NotificationOnInitFG As Color = Color.WhiteSmoke
	Public Property NotificationOnInitBG As Color = Color.Green

    ''' <summary>
    ''' Reading copies the current control values into poSQL and returns that same instance, so
    ''' every read hands out one shared object that reflects the latest edits. If an error occurs, a
    ''' new empty ConnectionProperties is returned instead.
    ''' </summary>
    Protected Property SQL As Database.ConnectionProperties
        <DebuggerStepThrough()> Get
            Try
                poSQL.Server = txtSQLServer.Text
                poSQL.Database = txtSQLDatabase.Text
                poSQL.User = txtSQLUser.Text
                poSQL.Password = txtSQLPassword.Text
                poSQL.WinAuth = chkWinAuth.Checked

                Return poSQL
            Catch ex As Exception
                goLog.StartStopProc("frmOptionsBase.SQL_Set())", "", ex, ErrorState.Notification)

                ' Stop breaks into the debugger only when Common.gbIsIDE is set; otherwise
                ' execution goes on to the fallback return.
                If Common.gbIsIDE Then Stop
                Return New ConnectionProperties
            End Try
        End Get

        <DebuggerStepThrough()> Set(value As Database.ConnectionProperties)
            Try
                ' A Nothing value is replaced by a new ConnectionProperties, so the assignments
                ' below always have an object to read.
                poSQL = If(value Is Nothing, New ConnectionProperties, value)
                ' Assigning text raises TextChanged on each field whose value actually changes, so
                ' SQLServer_Changed clears pbSQLVerified while the values load.
                txtSQLServer.Text = poSQL.Server
                txtSQLDatabase.Text = poSQL.Database
                txtSQLUser.Text = poSQL.User
                txtSQLPassword.Text = poSQL.Password
                chkWinAuth.Checked = poSQL.WinAuth

                'Add reference for change recognition
                txtSQLServer.Tag = poSQL.Server
                txtSQLDatabase.Tag = poSQL.Database
                txtSQLUser.Tag = poSQL.User
                txtSQLPassword.Tag = poSQL.Password
                ' chkWinAuth.Tag holds a Boolean while the other Tags hold strings, so any
                ' comparison against a Tag must match that type.
                chkWinAuth.Tag = poSQL.WinAuth
            Catch ex As Exception
                goLog.StartStopProc("frmOptionsBase.SQL_Set())", "", ex, ErrorState.Notification)
                If Common.gbIsIDE Then Stop
            End Try
        End Set
    End Property

    ''' <summary>
    ''' When True and a Database panel exists, the Shown handler opens the last toolbar entry. That
    ''' entry is the Database panel only if AddDatabasePanel was the last Add call. Otherwise
    ''' StartPanelIndex is used, but only when it lies between 1 and the entry count minus 1.
    ''' </summary>
    Public Property StartPanelDB As Boolean = False
	Public Property StartPanelIndex As Integer = 0

	''' <summary>
	''' Returns the live list, not a copy, so a derived form that changes it changes what
	''' LoadToolbars and SelectPanel see.
	''' </summary>
	Protected ReadOnly Property Toolbars As List(Of ToolbarButton)
		<DebuggerStepThrough()> Get
			Return poToolbars
		End Get
	End Property

	Public Property ValidateUIOnInit As Boolean = False

	''' <summary>
	''' Both properties read the checkbox as it stands now, not the value stored by Save, so unsaved
	''' edits show up here.
	''' </summary>
	Public ReadOnly Property LVShowColumnWidths As Boolean
		Get
			Return chkShowLVColumnWidths.Checked
		End Get
	End Property

	Public ReadOnly Property LVShowIDs As Boolean
		Get
			Return chkShowObjectIDs.Checked
		End Get
	End Property
#End Region

#Region "Events"
	<DebuggerStepThrough()> Private Sub Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
		Try
			goLog.StartProc("frmOptionsBase.Form_Load()")
			' Appended before any derived-form Add call so that General sits at index 0.
			' LoadToolbars and the starting piButton value of 0 both rely on that position.
			poToolbars.Add(New ToolbarButton With {.Panel = pnlGeneral}) 'Default panel for Options Window - cannot be hidden
			' At this point the list holds only General, so this call just docks and tiles that
			' panel and paints the toolbar; the Shown handler binds the full list. DesignMode
			' skips the call inside the designer.
			If Not DesignMode Then LoadToolbars(True)

			'Create tooltips
			Dim oToolTip As New ToolTip With {
				.AutoPopDelay = 5000,
				.InitialDelay = 1000,
				.ReshowDelay = 500,
				.ShowAlways = False
			}
			' Delays are in milliseconds: a tip appears after one second, stays for five, and
			' reappears after half a second when moving between controls. ShowAlways False hides
			' tips while the form is inactive.
			oToolTip.SetToolTip(chkLockWindowOpen, "Disables closing the form. Shift+(Click X or F4) to close")
			oToolTip.SetToolTip(chkMinimizeOnClose, "Minimizes window instead of closing it.")
			oToolTip.SetToolTip(cmdPinToLocation, "Copy main window's position")

			'Set dynamic offsets on toolbar buttons
			cmdCancel.SetBounds(pnlBottomBar.Bounds.Right - cmdCancel.Bounds.Width - 12, 0, 0, 0, BoundsSpecified.X)
			' The buttons are right-aligned from Cancel leftwards, and only their X changes. With
			' a bar Right of 600 and 80-pixel buttons with a right margin of 3, Cancel lands at
			' 600-80-12=508, Save at 508-80-3=425 and Apply at 425-80-3=342.
			cmdSave.SetBounds(cmdCancel.Bounds.Left - cmdSave.Bounds.Width - cmdSave.Margin.Right, 0, 0, 0, BoundsSpecified.X)
			cmdApply.SetBounds(cmdSave.Bounds.Left - cmdApply.Bounds.Width - cmdApply.Margin.Right, 0, 0, 0, BoundsSpecified.X)
			goLog.StopProc("", Nothing, ErrorState.Notification)
		Catch ex As Exception
			goLog.StopProc("", ex, ErrorState.Notification)
			If Common.gbIsIDE Then Stop
		End Try
	End Sub
#End Region

#Region "Methods"
	''' <summary>
	''' Checks only the panels that were added. Each failing control is painted DarkRed and checking
	''' continues, so every problem is marked in one pass. Returns False if any check failed or an
	''' exception occurred. It is Overridable, so derived forms may replace or extend it.
	''' </summary>
	<DebuggerStepThrough()> Public Overridable Function ValidateUI() As Boolean
		Try
			goLog.StartProc("frmOptionsBase.ValidateUI()")
			Dim bReturn As Boolean = True 'Innocent until proven guilty

			If pbApplicationPanel Then
				If chkIdleShutdown.Checked Then
					Dim sIdleTime As String = txtIdleTime.Text
					Dim iIdleTime As Integer = 0
					' Any text that Integer.TryParse accepts passes, such as "10" or "-5"; "ten"
					' or an empty box fails.
					If Integer.TryParse(sIdleTime, iIdleTime) = False Then
						txtIdleTime.BackColor = Color.DarkRed
						bReturn = False
					End If
				End If

                ' Only the presence of a comma is checked: "100,200" passes and "100 200" fails.
                ' The numbers themselves are not parsed here.
                If chkPinToLocation.Checked AndAlso txtPinToLocation.Text.Contains(",") = False Then
                    txtPinToLocation.BackColor = Color.DarkRed
                    bReturn = False
				End If
			End If

            If pbDatabasePanel Then
                If txtSQLServer.Text.Length = 0 Then
                    txtSQLServer.BackColor = Color.DarkRed
					bReturn = False
				End If

				If txtSQLDatabase.Text.Length = 0 Then
                    txtSQLDatabase.BackColor = Color.DarkRed
                    bReturn = False
                End If

                ' With Windows authentication, the user and password boxes are disabled and not
                ' required; otherwise both must be non-empty.
                If chkWinAuth.Checked = False Then
                    If txtSQLUser.Text.Length = 0 Then
                        txtSQLUser.BackColor = Color.DarkRed
                        bReturn = False
                    End If

                    If txtSQLPassword.Text.Length = 0 Then
                        txtSQLPassword.BackColor = Color.DarkRed
                        bReturn = False
                    End If
                End If
            End If
			goLog.StopProc(bReturn.ToString, Nothing, ErrorState.Notification)
			Return bReturn
		Catch ex As Exception
			goLog.StopProc("", ex, ErrorState.Notification)

			If Common.gbIsIDE Then Stop
			Return False
		End Try
	End Function

	''' <summary>
	''' Writes the Registry values for each added panel and returns True. It returns False only when
	''' an exception interrupts the writes, and any values already written stay in place. It does
	''' not call ValidateUI and does not store the connection fields, which callers read through the
	''' SQL property.
	''' </summary>
	<DebuggerStepThrough()> Public Overridable Function Save() As Boolean
		Try
			goLog.StartProc("frmOptionsBase.Save()")
			If pbApplicationPanel Then
				'Application: Logging
				Registry.SetKeyB("ApplicationLog", chkApplicationLog.Checked, , BaseKeys.System)
				Registry.SetKeyB("ApplicationLogArchiveOnVersionChange", chkApplicationLogArchiveOnVersionChange.Checked, , BaseKeys.System)
				Registry.SetKeyB("ApplicationLogMerge", chkApplicationLogMerge.Checked, , BaseKeys.System)
				' The list's displayed text is stored, and AddApplicationPanel maps it back to an
				' index by upper-casing it and running it through its Select Case.
				Registry.SetKey("ApplicationLogStyle", lstApplicationLogStyle.Text, , BaseKeys.System)

				'Application: Idleness
				If pbHasIdleShutdown Then
					' Written only when AddApplicationPanel was told the host supports idle
					' shutdown; IdleTime is stored as raw text.
					Registry.SetKeyB("IdleShutdown", chkIdleShutdown.Checked, , BaseKeys.System)
					Registry.SetKey("IdleTime", txtIdleTime.Text, , BaseKeys.System)
				End If

                'Main Window: Lock (Form Close)
                Registry.SetKeyB("LockWindowOpen", chkLockWindowOpen.Checked, "Main", BaseKeys.ApplicationForms)
                Registry.SetKeyB("MinimizeOnClose", chkMinimizeOnClose.Checked, "Main", BaseKeys.ApplicationForms)
                ' Skipped when no tray icon was offered, because that checkbox is then disabled
                ' and never loaded.
                If pbHasTrayIcon Then Registry.SetKeyB("MinimizeToTray", chkMinimizeToTray.Checked, "Main", BaseKeys.ApplicationForms)

				'Main Window: Pin Location (X,Y,W,H)
				If chkPinToLocation.Enabled Then
					' chkPinToLocation is disabled when the form had no Owner during
					' AddApplicationPanel, so the pin keys are left untouched in that case.
					Registry.SetKeyB("PinToLocation", chkPinToLocation.Checked, "Main", BaseKeys.ApplicationForms)
					Registry.SetKey("PinLocation", txtPinToLocation.Text, "Main", BaseKeys.ApplicationForms)
				End If
			End If

			If pbDebugPanel Then
				'Debug: ListView Settings
				Registry.SetKeyB("LVShowColumnWidths", chkShowLVColumnWidths.Checked, , BaseKeys.Debug)
				' These keys use the same names and Debug base that AddDebugPanel reads back.
				Registry.SetKeyB("LVShowObjectIDs", chkShowObjectIDs.Checked, , BaseKeys.Debug)
			End If

			goLog.StopProc("", Nothing, ErrorState.Notification)
			Return True
		Catch ex As Exception
			goLog.StopProc("", ex, ErrorState.Notification)

			If Common.gbIsIDE Then Stop
			Return False
		End Try
	End Function

	''' <summary>
	''' Searches the whole control tree for each name, because Find is called with searchAllChildren
	''' True. Only the first match is painted DarkRed, and a name with no match is ignored. Callers
	''' can use it to mark fields the same way ValidateUI does.
	''' </summary>
	<DebuggerStepThrough()> Public Sub InvalidateControl(ParamArray ControlNames() As String)
		For Each sControl As String In ControlNames
			Dim oControls() As Control = Me.Controls.Find(sControl, True)
			If oControls.Length > 0 Then oControls(0).BackColor = Color.DarkRed
		Next
	End Sub

	''' <summary>
	''' Loads the Application panel controls from Registry and records which optional features the
	''' host supports. It sets pbApplicationPanel and appends the toolbar entry only at the end, so
	''' a failure partway through leaves the panel out of the toolbar, ValidateUI and Save.
	''' </summary>
	<DebuggerStepThrough()> Protected Sub AddApplicationPanel(bHasTrayIcon As Boolean, bHasIdleShutdown As Boolean)
		Try
			goLog.StartProc($"frmOptionsBase.AddApplicationPanel({bHasTrayIcon}, {bHasIdleShutdown}")

			'Application: Logging
			chkApplicationLog.Checked = Registry.GetKeyB("ApplicationLog", True, , BaseKeys.System)
			chkApplicationLogMerge.Checked = Registry.GetKeyB("ApplicationLogMerge", False, , BaseKeys.System)
			chkApplicationLogArchiveOnVersionChange.Checked = Registry.GetKeyB("ApplicationLogArchiveOnVersionChange", False, , BaseKeys.System)

			' Accepts either the digit or the name, in any case. For example, "flat" becomes FLAT
			' and selects index 2, while an unknown value such as "XML" falls back to index 1, the
			' same index the "COMPACT" fallback gives.
			Select Case Registry.GetKey("ApplicationLogStyle", "COMPACT", , BaseKeys.System).ToUpper
				Case "1", "HTML"
					lstApplicationLogStyle.SelectedIndex = 0
				Case "2", "COMPACT"
					lstApplicationLogStyle.SelectedIndex = 1
				Case "3", "FLAT"
					lstApplicationLogStyle.SelectedIndex = 2
				Case Else
					lstApplicationLogStyle.SelectedIndex = 1
			End Select

            'Main Window: Lock (Form Close)
            chkLockWindowOpen.Checked = Registry.GetKeyB("LockWindowOpen", False, "Main", BaseKeys.ApplicationForms)
            ' These two checkboxes exclude each other through their CheckedChanged handlers. If
            ' both keys are stored True, loading MinimizeOnClose second unchecks LockWindowOpen,
            ' so MinimizeOnClose wins.
            chkMinimizeOnClose.Checked = Registry.GetKeyB("MinimizeOnClose", False, "Main", BaseKeys.ApplicationForms)

            If bHasTrayIcon Then
				pbHasTrayIcon = True
				chkMinimizeToTray.Checked = Registry.GetKeyB("MinimizeToTray", True, "Main", BaseKeys.ApplicationForms)
			Else
				' Without a tray icon, the checkbox is disabled but keeps its designer state, and
				' Save does not write it.
				chkMinimizeToTray.Enabled = False
			End If

			'Main Window: Pin Location (X,Y,W,H)
			If Me.Owner Is Nothing Then
				' With no Owner there is no main window to copy bounds from, so the pin controls
				' are disabled. Save checks chkPinToLocation.Enabled to skip the pin keys.
				chkPinToLocation.Enabled = False
				txtPinToLocation.Enabled = False
				cmdPinToLocation.Enabled = False
			Else
				chkPinToLocation.Checked = Registry.GetKeyB("PinToLocation", False, "Main", BaseKeys.ApplicationForms)
				' The call passes "0,0,0,0" as the fallback text for PinLocation to parse.
				Dim oLocation As New PinLocation(Registry.GetKey("PinLocation", "0,0,0,0", "Main", BaseKeys.ApplicationForms))
				' PinLocation is tested directly as a Boolean, so its own conversion decides
				' whether the stored text is usable. If it is, the text box gets the object's
				' ToString form; otherwise the pin checkbox is cleared and the text box keeps its
				' current text.
				If oLocation Then
					txtPinToLocation.Text = oLocation.ToString
				Else
					chkPinToLocation.Checked = False 'Dont pin to invalid location
				End If

				oLocation = Nothing
			End If

            'Application: Idleness
            If bHasIdleShutdown Then
				' chkIdleShutdown is enabled explicitly here. When the feature is absent, its
				' controls stay as designed and Save skips the idle keys.
				pbHasIdleShutdown = True
				chkIdleShutdown.Enabled = True
				chkIdleShutdown.Checked = Registry.GetKeyB("IdleShutdown", False, , BaseKeys.System)

				' Loaded as text with "10" as its fallback; it is checked as an integer only in
				' ValidateUI.
				txtIdleTime.Text = Registry.GetKey("IdleTime", "10", , BaseKeys.System)
			End If

			pbApplicationPanel = True
			poToolbars.Add(New ToolbarButton With {.Label = "Application", .Panel = pnlApplication, .Image = My.Resources.frmOptions_System_48x48})
			goLog.StopProc("", Nothing, ErrorState.Notification)
		Catch ex As Exception
			goLog.StopProc("", ex, ErrorState.Notification)

			If Common.gbIsIDE Then Stop
		End Try
	End Sub

	''' <summary>
	''' Fills the connection fields through the SQL setter, which also records the loaded values in
	''' each control's Tag, then adds the Database entry. The connection text goes into the log only
	''' when running in the IDE.
	''' </summary>
	<DebuggerStepThrough()> Protected Sub AddDatabasePanel(oConnection As ConnectionProperties)
		Try
			goLog.StartProc($"frmOptionsBase.AddDatabasePanel({If(Common.gbIsIDE, oConnection.ToString, "")}")

            SQL = oConnection 'Property Set
            pbDatabasePanel = True
			poToolbars.Add(New ToolbarButton With {.Label = "Database", .Panel = pnlDatabase, .Image = My.Resources.frmOptions_Database_48x48})
			goLog.StopProc("", Nothing, ErrorState.Notification)
		Catch ex As Exception
			goLog.StopProc("", ex, ErrorState.Notification)

			If Common.gbIsIDE Then Stop
		End Try
	End Sub

    <DebuggerStepThrough()> Protected Sub AddDebugPanel()
        Try
            goLog.StartProc("frmOptionsBase.AddDebugPanel()")

            ' Both ListView debug options are read from the Debug base before the entry is added,
            ' so the panel shows stored values from the start.
            chkShowLVColumnWidths.Checked = Registry.GetKeyB("LVShowColumnWidths", False, , BaseKeys.Debug)
            chkShowObjectIDs.Checked = Registry.GetKeyB("LVShowObjectIDs", False, , BaseKeys.Debug)
            pbDebugPanel = True
            poToolbars.Add(New ToolbarButton With {.Label = "Debug", .Panel = pnlDebug, .Image = My.Resources.frmOptions_Debug_48x48})

            goLog.StopProc("", Nothing, ErrorState.Notification)
        Catch ex As Exception
            goLog.StopProc("", ex, ErrorState.Notification)

            If Common.gbIsIDE Then Stop
        End Try
    End Sub

    ''' <summary>
    ''' Shorthand for a custom entry with a transparent panel color; LoadToolbars uses that color
    ''' only when not tiling.
    ''' </summary>
    <DebuggerStepThrough()> Protected Sub AddToolbarItem(sLabel As String, oPanel As Panel, oImage As Image)
		Me.AddToolbarItem(sLabel, oPanel, oImage, Color.Transparent)
	End Sub

	<DebuggerStepThrough()> Protected Sub AddToolbarItem(sLabel As String, oPanel As Panel, oImage As Image, cBackColor As Color)
		Try
			goLog.StartProc($"frmOptionsBase.AddToolbarItem({sLabel})")
			' An image larger than 48 pixels in either dimension is resized to exactly 48x48, so a
			' 64x32 image becomes 48x48; smaller images are kept as passed. A Nothing image fails
			' this test, so the entry is not added and the error is logged.
			If oImage.Height > 48 OrElse oImage.Width > 48 Then oImage = New Graphics.Utility().ResizeImage(oImage, 48, 48)
			poToolbars.Add(New ToolbarButton With {.Label = sLabel, .Panel = oPanel, .Image = oImage, .PanelColor = cBackColor})
			goLog.StopProc("", Nothing, ErrorState.Notification)
		Catch ex As Exception
			goLog.StopProc("", ex, ErrorState.Notification)

			If Common.gbIsIDE Then Stop
		End Try
	End Sub

	''' <summary>
	''' Docks every entry's panel to fill and gives it either the gray tile background or its
	''' PanelColor. It hides every panel but General and binds entries 1 through 9 to the matching
	''' label and image slots. Entries past 9 are docked and hidden but get no slot, so clicking
	''' cannot select them. Slot 0 keeps its designed label and image. The Finally block repaints
	''' the toolbar even when binding fails.
	''' </summary>
	<DebuggerStepThrough()> Protected Sub LoadToolbars(Optional bTilePanels As Boolean = True)
		Try
			'Set General Toolbar (Position 1)
			poToolbars(0).Panel.Dock = DockStyle.Fill
			If bTilePanels Then
				poToolbars(0).Panel.BackgroundImage = My.Resources.TileGray_7x7
			Else
				poToolbars(0).Panel.BackColor = poToolbars(0).PanelColor
			End If

            'Set Categories
            For i As Integer = 1 To poToolbars.Count - 1
                ' Entries without a panel are skipped entirely, so their slot stays as designed
                ' and Index keeps its default.
                If poToolbars(i).Panel IsNot Nothing Then
                    poToolbars(i).Panel.Dock = DockStyle.Fill

                    If bTilePanels Then
                        poToolbars(i).Panel.BackgroundImage = My.Resources.TileGray_7x7
                    Else
                        poToolbars(i).Panel.BackColor = poToolbars(i).PanelColor
                    End If

                    poToolbars(i).Panel.Visible = False
                    Select Case i
                        Case 1 : lblToolbar1.Text = poToolbars(i).Label : imgToolbar1.Image = poToolbars(i).Image : poToolbars(i).Index = i : lblToolbar1.Visible = True : imgToolbar1.Visible = True
                        Case 2 : lblToolbar2.Text = poToolbars(i).Label : imgToolbar2.Image = poToolbars(i).Image : poToolbars(i).Index = i : lblToolbar2.Visible = True : imgToolbar2.Visible = True
                        Case 3 : lblToolbar3.Text = poToolbars(i).Label : imgToolbar3.Image = poToolbars(i).Image : poToolbars(i).Index = i : lblToolbar3.Visible = True : imgToolbar3.Visible = True
                        Case 4 : lblToolbar4.Text = poToolbars(i).Label : imgToolbar4.Image = poToolbars(i).Image : poToolbars(i).Index = i : lblToolbar4.Visible = True : imgToolbar4.Visible = True
                        Case 5 : lblToolbar5.Text = poToolbars(i).Label : imgToolbar5.Image = poToolbars(i).Image : poToolbars(i).Index = i : lblToolbar5.Visible = True : imgToolbar5.Visible = True
                        Case 6 : lblToolbar6.Text = poToolbars(i).Label : imgToolbar6.Image = poToolbars(i).Image : poToolbars(i).Index = i : lblToolbar6.Visible = True : imgToolbar6.Visible = True
                        Case 7 : lblToolbar7.Text = poToolbars(i).Label : imgToolbar7.Image = poToolbars(i).Image : poToolbars(i).Index = i : lblToolbar7.Visible = True : imgToolbar7.Visible = True
                        Case 8 : lblToolbar8.Text = poToolbars(i).Label : imgToolbar8.Image = poToolbars(i).Image : poToolbars(i).Index = i : lblToolbar8.Visible = True : imgToolbar8.Visible = True
						Case 9 : lblToolbar9.Text = poToolbars(i).Label : imgToolbar9.Image = poToolbars(i).Image : poToolbars(i).Index = i : lblToolbar9.Visible = True : imgToolbar9.Visible = True
					End Select
                End If
            Next
        Catch ex As Exception
            goLog.StartStopProc("frmOptionsBase.LoadToolbar()", "", ex, ErrorState.Notification)
            If Common.gbIsIDE Then Stop
        Finally
            SetToolbarBackground()
        End Try
    End Sub

    ''' <summary>
    ''' With the default of -1, the current piButton is kept; HeaderButtons_Click relies on this
    ''' after setting piButton itself. Only the selected entry's panel is shown, focus moves forward
    ''' in tab order starting from that panel, and the About and backup links appear only for the
    ''' panel named pnlApplication.
    ''' </summary>
    <DebuggerStepThrough()> Protected Sub SelectPanel(Optional iButton As Integer = -1)
        Try
            If iButton > -1 Then piButton = iButton
            SetToolbarBackground()

            For i As Integer = 0 To poToolbars.Count - 1
                poToolbars(i).Panel.Visible = (i = piButton)
            Next

            Me.SelectNextControl(poToolbars(piButton).Panel, True, True, True, True)

			lnkAbout.Visible = poToolbars(piButton).Panel.Name = "pnlApplication"
			lnkBackupSettings.Visible = lnkAbout.Visible
        Catch ex As Exception
            goLog.StartStopProc("frmOptionsBase.SelectPanel(" & iButton.ToString & ")", "", ex, ErrorState.Notification)
            If Common.gbIsIDE Then Stop
        End Try
    End Sub
#End Region

#Region "Events"
	''' <summary>
	''' Shown follows Load, so this second LoadToolbars call binds every entry the derived form
	''' added during loading. StartPanelDB takes precedence over StartPanelIndex.
	''' </summary>
	<DebuggerStepThrough()> Private Sub frmOptionsBase_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
		Try
			If Not DesignMode Then LoadToolbars(True)
			If StartPanelDB AndAlso pbDatabasePanel Then
				SelectPanel(poToolbars.Count - 1)
			ElseIf StartPanelIndex > 0 AndAlso StartPanelIndex < poToolbars.Count Then
				SelectPanel(StartPanelIndex)
			End If

			If NotificationOnInit.Length > 0 Then
				Dim oNotifier As New Controls.NotificationManager
				oNotifier.Show(Me, NotificationOnInit, 10, NotificationOnInitBG, NotificationOnInitFG, 0)
			End If
		Catch ex As Exception
			goLog.StartStopProc("frmOptionsBase.frmOptionsBase_Shown()", "", ex, ErrorState.Notification)
			If Common.gbIsIDE Then Stop
		End Try
	End Sub

	''' <summary>
	''' Maps the sender's name to a slot, then repaints all ten slots in one of three states. The
	''' selected slot (piButton) is LightSteelBlue with white text, the hovered slot is Lavender
	''' with black text, and the rest are transparent with WhiteSmoke text. With piButton 2 and the
	''' pointer on lblToolbar5, slot 2 stays steel blue and slot 5 turns lavender. Hovering the
	''' selected slot keeps it steel blue, because that test comes first.
	''' </summary>
	<DebuggerStepThrough()> Private Sub HeaderButtons_MouseEnter(sender As Object, e As EventArgs) Handles _
	 imgToolbar0.MouseEnter, imgToolbar1.MouseEnter, imgToolbar1.MouseEnter, imgToolbar2.MouseEnter,
	 imgToolbar3.MouseEnter, imgToolbar4.MouseEnter, imgToolbar5.MouseEnter,
	 imgToolbar6.MouseEnter, imgToolbar7.MouseEnter, imgToolbar8.MouseEnter,
	 imgToolbar9.MouseEnter,
	 lblToolbar0.MouseEnter, lblToolbar1.MouseEnter, lblToolbar2.MouseEnter,
	 lblToolbar3.MouseEnter, lblToolbar4.MouseEnter, lblToolbar5.MouseEnter,
	 lblToolbar6.MouseEnter, lblToolbar7.MouseEnter, lblToolbar8.MouseEnter,
	 lblToolbar9.MouseEnter
		Try
			' Starts at 0, so a sender whose name matches no case is treated as slot 0.
			Dim iButtonIndex As Integer = 0

			Select Case DirectCast(sender, Control).Name
				Case "imgToolbar0", "lblToolbar0" : iButtonIndex = 0
				Case "imgToolbar1", "lblToolbar1" : iButtonIndex = 1
				Case "imgToolbar2", "lblToolbar2" : iButtonIndex = 2
				Case "imgToolbar3", "lblToolbar3" : iButtonIndex = 3
				Case "imgToolbar4", "lblToolbar4" : iButtonIndex = 4
				Case "imgToolbar5", "lblToolbar5" : iButtonIndex = 5
				Case "imgToolbar6", "lblToolbar6" : iButtonIndex = 6
				Case "imgToolbar7", "lblToolbar7" : iButtonIndex = 7
				Case "imgToolbar8", "lblToolbar8" : iButtonIndex = 8
				Case "imgToolbar9", "lblToolbar9" : iButtonIndex = 9
			End Select

			imgToolbar0.BackColor = If(piButton = 0, Color.LightSteelBlue, If(iButtonIndex = 0, Color.Lavender, Color.Transparent))
			lblToolbar0.BackColor = If(piButton = 0, Color.LightSteelBlue, If(iButtonIndex = 0, Color.Lavender, Color.Transparent))
			lblToolbar0.ForeColor = If(piButton = 0, Color.White, If(iButtonIndex = 0, Color.Black, Color.WhiteSmoke))

			imgToolbar1.BackColor = If(piButton = 1, Color.LightSteelBlue, If(iButtonIndex = 1, Color.Lavender, Color.Transparent))
			lblToolbar1.BackColor = If(piButton = 1, Color.LightSteelBlue, If(iButtonIndex = 1, Color.Lavender, Color.Transparent))
			lblToolbar1.ForeColor = If(piButton = 1, Color.White, If(iButtonIndex = 1, Color.Black, Color.WhiteSmoke))

			imgToolbar2.BackColor = If(piButton = 2, Color.LightSteelBlue, If(iButtonIndex = 2, Color.Lavender, Color.Transparent))
			lblToolbar2.BackColor = If(piButton = 2, Color.LightSteelBlue, If(iButtonIndex = 2, Color.Lavender, Color.Transparent))
			lblToolbar2.ForeColor = If(piButton = 2, Color.White, If(iButtonIndex = 2, Color.Black, Color.WhiteSmoke))

			imgToolbar3.BackColor = If(piButton = 3, Color.LightSteelBlue, If(iButtonIndex = 3, Color.Lavender, Color.Transparent))
			lblToolbar3.BackColor = If(piButton = 3, Color.LightSteelBlue, If(iButtonIndex = 3, Color.Lavender, Color.Transparent))
			lblToolbar3.ForeColor = If(piButton = 3, Color.White, If(iButtonIndex = 3, Color.Black, Color.WhiteSmoke))

			imgToolbar4.BackColor = If(piButton = 4, Color.LightSteelBlue, If(iButtonIndex = 4, Color.Lavender, Color.Transparent))
			lblToolbar4.BackColor = If(piButton = 4, Color.LightSteelBlue, If(iButtonIndex = 4, Color.Lavender, Color.Transparent))
			lblToolbar4.ForeColor = If(piButton = 4, Color.White, If(iButtonIndex = 4, Color.Black, Color.WhiteSmoke))

			imgToolbar5.BackColor = If(piButton = 5, Color.LightSteelBlue, If(iButtonIndex = 5, Color.Lavender, Color.Transparent))
			lblToolbar5.BackColor = If(piButton = 5, Color.LightSteelBlue, If(iButtonIndex = 5, Color.Lavender, Color.Transparent))
			lblToolbar5.ForeColor = If(piButton = 5, Color.White, If(iButtonIndex = 5, Color.Black, Color.WhiteSmoke))

			imgToolbar6.BackColor = If(piButton = 6, Color.LightSteelBlue, If(iButtonIndex = 6, Color.Lavender, Color.Transparent))
			lblToolbar6.BackColor = If(piButton = 6, Color.LightSteelBlue, If(iButtonIndex = 6, Color.Lavender, Color.Transparent))
			lblToolbar6.ForeColor = If(piButton = 6, Color.White, If(iButtonIndex = 6, Color.Black, Color.WhiteSmoke))

			imgToolbar7.BackColor = If(piButton = 7, Color.LightSteelBlue, If(iButtonIndex = 7, Color.Lavender, Color.Transparent))
			lblToolbar7.BackColor = If(piButton = 7, Color.LightSteelBlue, If(iButtonIndex = 7, Color.Lavender, Color.Transparent))
			lblToolbar7.ForeColor = If(piButton = 7, Color.White, If(iButtonIndex = 7, Color.Black, Color.WhiteSmoke))

			imgToolbar8.BackColor = If(piButton = 8, Color.LightSteelBlue, If(iButtonIndex = 8, Color.Lavender, Color.Transparent))
			lblToolbar8.BackColor = If(piButton = 8, Color.LightSteelBlue, If(iButtonIndex = 8, Color.Lavender, Color.Transparent))
			lblToolbar8.ForeColor = If(piButton = 8, Color.White, If(iButtonIndex = 8, Color.Black, Color.WhiteSmoke))

			imgToolbar9.BackColor = If(piButton = 9, Color.LightSteelBlue, If(iButtonIndex = 9, Color.Lavender, Color.Transparent))
			lblToolbar9.BackColor = If(piButton = 9, Color.LightSteelBlue, If(iButtonIndex = 9, Color.Lavender, Color.Transparent))
			lblToolbar9.ForeColor = If(piButton = 9, Color.White, If(iButtonIndex = 9, Color.Black, Color.WhiteSmoke))
		Catch ex As Exception
			goLog.StartStopProc("frmOptionsBase.HeaderButtons_MouseEnter()", "", ex, ErrorState.Notification)
			If Common.gbIsIDE Then Stop
		End Try
	End Sub

	<DebuggerStepThrough()> Private Sub HeaderButtons_MouseLeave(sender As Object, e As EventArgs) Handles _
	 imgToolbar0.MouseLeave, imgToolbar1.MouseLeave, imgToolbar1.MouseLeave, imgToolbar2.MouseLeave,
	 imgToolbar3.MouseLeave, imgToolbar4.MouseLeave, imgToolbar5.MouseLeave,
	 imgToolbar6.MouseLeave, imgToolbar7.MouseLeave, imgToolbar8.MouseLeave,
	 imgToolbar9.MouseLeave,
	 lblToolbar0.MouseLeave, lblToolbar1.MouseLeave, lblToolbar2.MouseLeave,
	 lblToolbar3.MouseLeave, lblToolbar4.MouseLeave, lblToolbar5.MouseLeave,
	 lblToolbar6.MouseLeave, lblToolbar7.MouseLeave, lblToolbar8.MouseLeave,
	 lblToolbar9.MouseLeave
		' Leaving any slot drops the hover state by repainting with only the selected and
		' unselected states.
		SetToolbarBackground()
	End Sub

	<DebuggerStepThrough()> Private Sub HeaderButtons_Click(sender As Object, e As EventArgs) Handles _
	 imgToolbar0.Click, imgToolbar1.Click, imgToolbar2.Click,
	 imgToolbar3.Click, imgToolbar4.Click, imgToolbar5.Click,
	 imgToolbar6.Click, imgToolbar7.Click, imgToolbar8.Click,
	 imgToolbar9.Click,
	 lblToolbar0.Click, lblToolbar1.Click, lblToolbar2.Click,
	 lblToolbar3.Click, lblToolbar4.Click, lblToolbar5.Click,
	 lblToolbar6.Click, lblToolbar7.Click, lblToolbar8.Click,
	 lblToolbar9.Click
		' A name that matches no case leaves piButton as it was; SelectPanel then applies
		' whichever value piButton holds.
		Select Case DirectCast(sender, Control).Name
			Case "imgToolbar0", "lblToolbar0" : piButton = 0
			Case "imgToolbar1", "lblToolbar1" : piButton = 1
			Case "imgToolbar2", "lblToolbar2" : piButton = 2
			Case "imgToolbar3", "lblToolbar3" : piButton = 3
			Case "imgToolbar4", "lblToolbar4" : piButton = 4
			Case "imgToolbar5", "lblToolbar5" : piButton = 5
			Case "imgToolbar6", "lblToolbar6" : piButton = 6
			Case "imgToolbar7", "lblToolbar7" : piButton = 7
			Case "imgToolbar8", "lblToolbar8" : piButton = 8
			Case "imgToolbar9", "lblToolbar9" : piButton = 9
		End Select

		SelectPanel()
	End Sub

	''' <summary>
	''' Two-state painter used after selection changes and on mouse leave. The piButton slot is
	''' LightSteelBlue with white text, and every other slot is transparent with WhiteSmoke text,
	''' whether or not it is bound.
	''' </summary>
	<DebuggerStepThrough()> Private Sub SetToolbarBackground()
		Try
			imgToolbar0.BackColor = If(piButton = 0, Color.LightSteelBlue, Color.Transparent)
			lblToolbar0.BackColor = If(piButton = 0, Color.LightSteelBlue, Color.Transparent)
			lblToolbar0.ForeColor = If(piButton = 0, Color.White, Color.WhiteSmoke)

			imgToolbar1.BackColor = If(piButton = 1, Color.LightSteelBlue, Color.Transparent)
			lblToolbar1.BackColor = If(piButton = 1, Color.LightSteelBlue, Color.Transparent)
			lblToolbar1.ForeColor = If(piButton = 1, Color.White, Color.WhiteSmoke)

			imgToolbar2.BackColor = If(piButton = 2, Color.LightSteelBlue, Color.Transparent)
			lblToolbar2.BackColor = If(piButton = 2, Color.LightSteelBlue, Color.Transparent)
			lblToolbar2.ForeColor = If(piButton = 2, Color.White, Color.WhiteSmoke)

			imgToolbar3.BackColor = If(piButton = 3, Color.LightSteelBlue, Color.Transparent)
			lblToolbar3.BackColor = If(piButton = 3, Color.LightSteelBlue, Color.Transparent)
			lblToolbar3.ForeColor = If(piButton = 3, Color.White, Color.WhiteSmoke)

			imgToolbar4.BackColor = If(piButton = 4, Color.LightSteelBlue, Color.Transparent)
			lblToolbar4.BackColor = If(piButton = 4, Color.LightSteelBlue, Color.Transparent)
			lblToolbar4.ForeColor = If(piButton = 4, Color.White, Color.WhiteSmoke)

			imgToolbar5.BackColor = If(piButton = 5, Color.LightSteelBlue, Color.Transparent)
			lblToolbar5.BackColor = If(piButton = 5, Color.LightSteelBlue, Color.Transparent)
			lblToolbar5.ForeColor = If(piButton = 5, Color.White, Color.WhiteSmoke)

			imgToolbar6.BackColor = If(piButton = 6, Color.LightSteelBlue, Color.Transparent)
			lblToolbar6.BackColor = If(piButton = 6, Color.LightSteelBlue, Color.Transparent)
			lblToolbar6.ForeColor = If(piButton = 6, Color.White, Color.WhiteSmoke)

			imgToolbar7.BackColor = If(piButton = 7, Color.LightSteelBlue, Color.Transparent)
			lblToolbar7.BackColor = If(piButton = 7, Color.LightSteelBlue, Color.Transparent)
			lblToolbar7.ForeColor = If(piButton = 7, Color.White, Color.WhiteSmoke)

			imgToolbar8.BackColor = If(piButton = 8, Color.LightSteelBlue, Color.Transparent)
			lblToolbar8.BackColor = If(piButton = 8, Color.LightSteelBlue, Color.Transparent)
			lblToolbar8.ForeColor = If(piButton = 8, Color.White, Color.WhiteSmoke)

			imgToolbar9.BackColor = If(piButton = 9, Color.LightSteelBlue, Color.Transparent)
			lblToolbar9.BackColor = If(piButton = 9, Color.LightSteelBlue, Color.Transparent)
			lblToolbar9.ForeColor = If(piButton = 9, Color.White, Color.WhiteSmoke)
		Catch ex As Exception
			goLog.StartStopProc("frmOptionsBase.SetToolbarBackground", "", ex, ErrorState.Notification)
			If Common.gbIsIDE Then Stop
		End Try
	End Sub

    <DebuggerStepThrough()> Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
		' DialogResult is set before closing, so a ShowDialog caller sees Cancel; nothing is
		' saved.
		Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    <DebuggerStepThrough()> Private Sub chkWinAuth_CheckedChanged(sender As Object, e As EventArgs) Handles chkWinAuth.CheckedChanged
        Try
            ' Windows authentication disables the user and password boxes. Focus moves to the user
            ' box only when that box becomes enabled and pbFormLoading is False.
            txtSQLUser.Enabled = chkWinAuth.Checked = False
            txtSQLPassword.Enabled = chkWinAuth.Checked = False
            If txtSQLUser.Enabled AndAlso pbFormLoading = False Then txtSQLUser.Focus()
        Catch ex As Exception
            goLog.StartStopProc("frmOptionsBase.chkWinAuth_CheckedChanged", "", ex, ErrorState.Notification)
            If Common.gbIsIDE Then Stop
        End Try
    End Sub

	<DebuggerStepThrough()> Private Sub SQLServer_Changed(sender As Object, e As EventArgs) Handles _
	 txtSQLDatabase.TextChanged, txtSQLPassword.TextChanged, txtSQLServer.TextChanged, txtSQLUser.TextChanged, chkWinAuth.CheckedChanged
		' Any edit to a connection field, including the Windows authentication checkbox, marks the
		' settings as untested. chkWinAuth.CheckedChanged also runs chkWinAuth_CheckedChanged, and
		' both handlers run.
		pbSQLVerified = False
	End Sub

	''' <summary>
	''' Tests the values currently in the fields, not the SQL property, by opening and closing a
	''' connection. The result updates lblSQLResult and pbSQLVerified and raises SQLTested. Using
	''' disposes the SQLServer object on both paths. If Open throws instead of returning False, the
	''' label and flag are left unchanged.
	''' </summary>
	<DebuggerStepThrough()> Protected Sub cmdSQLTest_Click(sender As Object, e As EventArgs) Handles cmdSQLTest.Click
		Try
			goLog.StartProc("frmOptionsBase.cmdSQLTest_Click()")
			Using oSQL As New SQLServer(txtSQLServer.Text, txtSQLDatabase.Text, chkWinAuth.Checked, txtSQLUser.Text, txtSQLPassword.Text)
				If oSQL.Open() Then
					oSQL.Close(False)
					lblSQLResult.ForeColor = Color.Green
					lblSQLResult.Text = "Test Succeeded"
					pbSQLVerified = True
					' SQLTested is raised with Nothing as the sender, so handlers read the outcome
					' from e.Result.
					RaiseEvent SQLTested(Nothing, New SQLTestResultEventArgs(True))
				Else
					lblSQLResult.ForeColor = Color.Red
					lblSQLResult.Text = "Test Failed"
					pbSQLVerified = False
					RaiseEvent SQLTested(Nothing, New SQLTestResultEventArgs)
				End If

				lblSQLResult.Visible = True
			End Using
			goLog.StopProc(lblSQLResult.Text, Nothing, ErrorState.Notification)
		Catch ex As Exception
			goLog.StopProc("", ex, ErrorState.Notification)
			If Common.gbIsIDE Then Stop
		End Try
	End Sub

	<DebuggerStepThrough()> Private Sub chkPinToLocation_CheckedChanged(sender As Object, e As EventArgs) Handles chkPinToLocation.CheckedChanged
		Try
			' The text box and copy button follow the checkbox. Focus moves to the text box only
			' when the box is checked and pbFormLoading is False.
			txtPinToLocation.Enabled = chkPinToLocation.Checked
			cmdPinToLocation.Enabled = chkPinToLocation.Checked
			If chkPinToLocation.Checked AndAlso pbFormLoading = False Then txtPinToLocation.Focus()
		Catch ex As Exception
			goLog.StartStopProc("frmOptionsBase.chkPinToLocation_CheckedChanged", "", ex, ErrorState.Notification)
			If Common.gbIsIDE Then Stop
		End Try
	End Sub

	<DebuggerStepThrough()> Private Sub cmdPinToLocation_Click(sender As Object, e As EventArgs) Handles cmdPinToLocation.Click
		Try
			' Writes the owner's bounds as X,Y,Width,Height, for example "100,50,800,600", which
			' is the comma-separated form ValidateUI expects. AddApplicationPanel disables this
			' button when there is no Owner.
			txtPinToLocation.Text = Owner.Bounds.X & "," & Owner.Bounds.Y & "," & Owner.Bounds.Width & "," & Owner.Bounds.Height
		Catch ex As Exception
			goLog.StartStopProc("frmOptionsBase.cmdPinToLocation_Click", "", ex, ErrorState.Notification)
			If Common.gbIsIDE Then Stop
		End Try
	End Sub

	<DebuggerStepThrough()> Private Sub chkLockWindowOpen_CheckedChanged(sender As Object, e As EventArgs) Handles chkLockWindowOpen.CheckedChanged
		' Lock and minimize-on-close exclude each other: checking one clears and disables the
		' other, and unchecking it re-enables the other.
		If chkLockWindowOpen.Checked Then
			chkMinimizeOnClose.Enabled = False
			chkMinimizeOnClose.Checked = False
		Else
			chkMinimizeOnClose.Enabled = True
		End If
	End Sub

	<DebuggerStepThrough()> Private Sub chkMinimizeOnClose_CheckedChanged(sender As Object, e As EventArgs) Handles chkMinimizeOnClose.CheckedChanged
		If chkMinimizeOnClose.Checked Then
			chkLockWindowOpen.Enabled = False
			chkLockWindowOpen.Checked = False
		Else
			chkLockWindowOpen.Enabled = True
		End If
	End Sub

	<DebuggerStepThrough()> Private Sub chkIdleShutdown_CheckedChanged(sender As Object, e As EventArgs) Handles chkIdleShutdown.CheckedChanged
        ' The idle time box is enabled only while idle shutdown is checked; focus moves to it on
        ' each change once pbFormLoading is False.
        txtIdleTime.Enabled = chkIdleShutdown.Checked
        If pbFormLoading = False Then txtIdleTime.Focus()
    End Sub
#End Region

End Class
End Namespace
