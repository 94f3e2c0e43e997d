Imports Normeto.Debugging

Namespace [Inherits].Forms
''' <summary>
''' A base form that fades in when shown and applies the main window's saved options (lock open,
''' minimize on close, pinned bounds). It also saves chosen list column widths on close and raises
''' IdleShutdownPing on user activity inside it.
''' </summary>
Public Class FormBase
	Inherits Form
	Implements IMessageFilter

	''' <summary>
	''' When set, OnShown starts the form fully transparent and fades it in to the opacity it had.
	''' </summary>
	Protected pbFadeMode As Boolean = True
	''' <summary>
	''' Stays True while the Load event handlers run and is cleared once they finish.
	''' </summary>
	Protected pbFormLoading As Boolean = True
	Protected pbMinimizeToTray As Boolean = False
	''' <summary>
	''' When set, a user close without Shift held is cancelled.
	''' </summary>
	Protected pbLockWindowOpen As Boolean = False
	''' <summary>
	''' When set, a user close without Shift held minimizes the form instead.
	''' </summary>
	Protected pbMinimizeOnClose As Boolean = False

	Private poSavedListviews As New List(Of ListView)

	''' <summary>
	''' Raised on any mouse or key activity on this form or its controls.
	''' </summary>
	Public Event IdleShutdownPing As EventHandler

	''' <summary>
	''' The Windows messages that count as user activity: key down, mouse move, left and right
	''' button down, and mouse wheel.
	''' </summary>
	Private Const WM_KEYDOWN As Integer = &H100
	Private Const WM_MOUSEMOVE As Integer = &H200
	Private Const WM_LBUTTONDOWN As Integer = &H201
	Private Const WM_RBUTTONDOWN As Integer = &H204
	Private Const WM_MOUSEWHEEL As Integer = &H20A

	Protected Overrides Sub OnLoad(e As EventArgs)
		If Not DesignMode Then
			' The filter is registered here and removed in OnFormClosed.
			Application.AddMessageFilter(Me)
			' Only the application's main window takes the "Main" window options.
			If Not Modal AndAlso Application.OpenForms.Count <= 1 Then LoadFormProperties()
			' A title still the designer's "frm..." name becomes the product name; Load may set its own.
			If Text.StartsWith("frm") Then SetFormTitle(True)
		End If
		MyBase.OnLoad(e)
		' Cleared only after the base class has raised Load.
		pbFormLoading = False
	End Sub

	Protected Overrides Sub OnShown(e As EventArgs)
		MyBase.OnShown(e)
		If pbFadeMode AndAlso Not DesignMode Then
			' The opacity the form has after Load becomes the fade's target.
			Dim sTarget As Single = CSng(Opacity)
			Opacity = 0
			FadeIn(sTarget)
		End If
	End Sub

	''' <summary>
	''' Reads the main-window options that frmOptionsBase saves and applies them.
	''' </summary>
	Public Sub LoadFormProperties()
		Try
			' Every option here is read from the "Main" section, whichever form loads it.
			pbLockWindowOpen = Registry.GetKeyB("LockWindowOpen", False, "Main", BaseKeys.ApplicationForms)
			pbMinimizeOnClose = Registry.GetKeyB("MinimizeOnClose", False, "Main", BaseKeys.ApplicationForms)
			' Without a saved value, the form's own setting stays.
			pbMinimizeToTray = Registry.GetKeyB("MinimizeToTray", pbMinimizeToTray, "Main", BaseKeys.ApplicationForms)
			If Registry.GetKeyB("PinToLocation", False, "Main", BaseKeys.ApplicationForms) Then
				Dim oLocation As New PinLocation(Registry.GetKey("PinLocation", "0,0,0,0", "Main", BaseKeys.ApplicationForms))
				' The PinLocation is converted to a Boolean here. Only when it is True are its
				' bounds applied, and the manual start position keeps them from being replaced.
				If oLocation Then
					StartPosition = FormStartPosition.Manual
					Bounds = oLocation.Bounds
				End If
			End If
		Catch ex As Exception
			' A failure is logged, and the form opens with whatever options were read before it.
			goLog.StartStopProc("FormBase.LoadFormProperties()", "", ex, ErrorState.Notification, False)
		End Try
	End Sub

	Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
		If e.CloseReason = CloseReason.UserClosing Then
			' Holding Shift closes the window despite either option. Other close reasons, such as
			' application exit, are never stopped here.
			If pbLockWindowOpen AndAlso (Control.ModifierKeys And Keys.Shift) <> Keys.Shift Then
				e.Cancel = True
			ElseIf pbMinimizeOnClose AndAlso (Control.ModifierKeys And Keys.Shift) <> Keys.Shift Then
				e.Cancel = True
				WindowState = FormWindowState.Minimized
			End If
		End If
		MyBase.OnFormClosing(e)
		' Widths are saved only when the close goes ahead. This runs after the base, so Closing
		' handlers have already had their chance to cancel.
		If Not e.Cancel Then
			For Each oListview As ListView In poSavedListviews
				SaveListview(oListview)
			Next
		End If
	End Sub

	Protected Overrides Sub OnFormClosed(e As FormClosedEventArgs)
		Application.RemoveMessageFilter(Me)
		MyBase.OnFormClosed(e)
	End Sub

	''' <summary>
	''' Shows the form if it is hidden and animates Opacity up to the target.
	''' </summary>
	Public Sub FadeIn(sTarget As Single)
		If Not Visible Then Show()
		' Steps of 0.1 every 10 ms on the UI thread, so a fade from 0 to 1 blocks for about 100 ms
		' plus repaints. The assignment after the loop lands exactly on the target.
		For sStep As Single = CSng(Opacity) To sTarget Step 0.1F
			Opacity = sStep
			Refresh()
			Threading.Thread.Sleep(10)
		Next
		Opacity = sTarget
	End Sub

	''' <summary>
	''' Animates Opacity down to the target.
	''' </summary>
	Public Sub FadeOut(sTarget As Single)
		' Leaves the form visible at the target opacity. It doesn't hide or close the form.
		For sStep As Single = CSng(Opacity) To sTarget Step -0.1F
			Opacity = sStep
			Refresh()
			Threading.Thread.Sleep(10)
		Next
		Opacity = sTarget
	End Sub

	''' <summary>
	''' Restores the column widths of the list now and saves them when the form closes.
	''' </summary>
	Public Sub AddSavedListview(oListview As ListView)
		poSavedListviews.Add(oListview)
		' Widths are stored per form Name and list Name as a comma list, e.g. "120,80,200". With
		' nothing stored, the split gives one empty entry, which fails IsNumeric and is skipped.
		Dim aWidths() As String = Registry.GetKey(oListview.Name & "Columns", "", Name, BaseKeys.ApplicationForms).Split(","c)
		' Only as many widths as both the saved list and the columns have are used, so any other
		' columns keep their designed width.
		For i As Integer = 0 To Math.Min(aWidths.Length, oListview.Columns.Count) - 1
			If IsNumeric(aWidths(i)) Then oListview.Columns(i).Width = CInt(aWidths(i))
		Next
	End Sub

	Private Sub SaveListview(oListview As ListView)
		Dim sWidths As String = String.Join(",", oListview.Columns.Cast(Of ColumnHeader).Select(Function(c) c.Width.ToString))
		' A list with no columns joins to "" and saves nothing.
		If sWidths.Length > 0 Then Registry.SetKey(oListview.Name & "Columns", sWidths, Name, BaseKeys.ApplicationForms)
	End Sub

	Public Sub SetFormTitle(sTitle As String, sSubTitle As String)
		' Example: ("Players", "Scores") gives "Players - Scores", and an empty subtitle gives
		' just "Players".
		Text = If(String.IsNullOrEmpty(sSubTitle), sTitle, sTitle & " - " & sSubTitle)
	End Sub

	Public Sub SetFormTitle(sTitle As String, bShowProduct As Boolean)
		SetFormTitle(sTitle, If(bShowProduct, Application.ProductName, ""))
	End Sub

	Public Sub SetFormTitle(bShowProduct As Boolean)
		Text = If(bShowProduct, Application.ProductName, "")
	End Sub

	Private Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
		Select Case m.Msg
			Case WM_KEYDOWN, WM_MOUSEMOVE, WM_LBUTTONDOWN, WM_RBUTTONDOWN, WM_MOUSEWHEEL
				' The filter sees messages for every window of the thread, so only controls on
				' this form count. A handle that isn't a control of this application gives
				' Nothing.
				Dim oControl As Control = Control.FromHandle(m.HWnd)
				If oControl IsNot Nothing AndAlso (oControl Is Me OrElse oControl.FindForm() Is Me) Then RaiseEvent IdleShutdownPing(Me, EventArgs.Empty)
		End Select
		' Returning False lets every message go on to its window.
		Return False
	End Function
End Class
End Namespace
