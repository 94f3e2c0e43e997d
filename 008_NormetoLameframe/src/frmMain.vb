' Holds the form's shared state and its reactions to background work. poJobRunner events recolour
' list items and count down the remaining jobs, and poTimer refreshes the elapsed-time label about
' once a second during a run. An idle timer closes the form after a configured number of idle
' minutes. The JobsCompleted and JobsCanceled handlers undo what ProcessFiles set up.
Option Explicit On
Option Infer Off
Option Strict On

Imports Normeto.Controls
Imports Normeto.Debugging
Imports Normeto.Graphics
Imports Normeto.Inherits.Forms

Public Class frmMain
	Inherits FormBase

#Region " Fields "

	Private WithEvents poIdleShutdownTimer As New System.Windows.Forms.Timer
	'IdleShutdown State
	Private pbIdleShutdown As Boolean = False
	''' <summary>
	''' Idle time in minutes; 10 is passed as the default to the registry read.
	''' </summary>
	Private piIdleShutdownTime As Integer = 10

	Private WithEvents poJobRunner As New JobRunner

	''' <summary>
	''' Ticks every 1001 ms to redraw the elapsed time.
	''' </summary>
	Private WithEvents poTimer As New System.Windows.Forms.Timer With {.Interval = 1_001}
	Private pdStarted As Date = Date.MinValue
	Private pbAutoScroll As Boolean = True
	''' <summary>
	''' True from ProcessFiles until the run completes or is cancelled; it locks the toolbar, drops
	''' and Remove.
	''' </summary>
	Private pbEncoding As Boolean = False
	''' <summary>
	''' Jobs not yet reported by poJobRunner, shown as the "remaining" count.
	''' </summary>
	Private piJobCount As Integer = 0

#End Region

#Region " Constructors "

	Public Sub New()
		'call required for designer
		InitializeComponent()
		'initialize any code after that point

	End Sub

#End Region

#Region " Options Form handlers "

	<DebuggerStepThrough()> _
	Private Sub InitializeIdleShutdown()
		'set the has shutdown flag so we know options has it
		goOptions.HasIdleShutdown = True
		pbIdleShutdown = Registry.GetKeyB("IdleShutdown", False, , BaseKeys.Options)
		piIdleShutdownTime = Registry.GetKeyI("IdleTime", piIdleShutdownTime, , BaseKeys.Options)
		' Minutes are converted to milliseconds, so the default of 10 gives 600000.
		poIdleShutdownTimer.Interval = piIdleShutdownTime * 60 * 1000
		'start it up
		If pbIdleShutdown Then
			poIdleShutdownTimer.Start()
		Else
			poIdleShutdownTimer.Stop()
		End If
	End Sub

#End Region

#Region " Idle Shutdown support "

	<DebuggerStepThrough()> _
	Private Sub IdleShutdownTimer_Ping(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.IdleShutdownPing
		'turn off/reset the idle shutdown timer
		If pbIdleShutdown Then
			poIdleShutdownTimer.Stop()
			poIdleShutdownTimer.Start()
		End If
	End Sub

	<DebuggerStepThrough()> _
	Private Sub IdleShutdownTimer_Tick(ByVal o As Object, ByVal e As EventArgs) Handles poIdleShutdownTimer.Tick
		'turn off timer and close the app
		If Application.OpenForms.Count = 1 Then
			' Close sits in Finally, so it runs even if stopping or disposing the timer throws.
			Try
				goLog.StartProc("frmMain.IdleShutdownTimer_Tick()")
				poIdleShutdownTimer.Stop()
				poIdleShutdownTimer.Dispose()
				goLog.StopProc()
			Catch ex As Exception
				goLog.StopProc(, ex)
				If gbIsIDE Then Debugger.Break()
			Finally
				'close
				MyBase.Close()
			End Try
		End If
	End Sub

#End Region

#Region " Form support "

	''' <summary>
	''' Saves the current profile key so that Form_Load restores the same profile at the next start.
	''' </summary>
	Private Sub Form_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		Try
			goLog.StartProc("frmMain_UI.Form_FormClosing()")
			'save the current profile key
			Call Registry.SetKey("CurrentProfileKey", psCurrentProfileKey, , BaseKeys.CurrentUser)
			goLog.StopProc()
		Catch ex As Exception
			goLog.StopProc(, ex)
			If gbIsIDE Then Debugger.Break()
		End Try

	End Sub

#End Region

#Region " JobRunner handlers "

	''' <summary>
	''' Set by chkRemove; when True, finished items leave the list instead of turning DarkGray.
	''' </summary>
	Private pbRemoveItems As Boolean = False

	Private Sub JobRunner_JobCompleted(ByVal oJob As Job) Handles poJobRunner.JobCompleted
		piJobCount -= 1
		If pbRemoveItems Then
			' oJob.sID is used as the listview item key to find the row.
			lvItems.Items(oJob.sID).Remove()
			lblCount.Text = String.Format("{0} Items", lvItems.Items.Count)
		Else
			With lvItems.Items(oJob.sID)
				' DarkGray marks a finished item; chkRemove_CheckedChanged relies on this colour
				' to remove done items mid-run.
				.ForeColor = Color.DarkGray
				.ToolTipText = ""
				' Focus moves to the next row only when one exists, so nothing moves after the
				' last row.
				If pbAutoScroll AndAlso .Index + 1 < lvItems.Items.Count Then
					lvItems.SetItemFocus(lvItems.Items(.Index + 1), 3, False)
				End If
			End With
			lblCount.Text = String.Format("{0} Items, {1} remaining", lvItems.Items.Count, piJobCount)
		End If
	End Sub

	Private Sub JobRunner_JobSkipped(ByVal oJob As Job, ByVal sMessage As String) Handles poJobRunner.JobSkipped
		With lvItems.Items(oJob.sID)
			' Yellow marks a skipped item, and the reason is kept as its tooltip.
			.ForeColor = Color.Yellow
			.ToolTipText = sMessage
			If pbAutoScroll AndAlso .Index + 1 < lvItems.Items.Count Then
				lvItems.SetItemFocus(lvItems.Items(.Index + 1), 3, False)
			End If
		End With
		piJobCount -= 1
		lblCount.Text = String.Format("{0} Items, {1} remaining", lvItems.Items.Count, piJobCount)
	End Sub

	Private Sub JobRunner_JobFailed(oJob As Job, oError As Exception) Handles poJobRunner.JobFailed
		With lvItems.Items(oJob.sID)
			' IndianRed marks a failed item, with the error text as its tooltip.
			.ForeColor = Color.IndianRed
			.ToolTipText = oError.Message
			If pbAutoScroll AndAlso .Index + 1 < lvItems.Items.Count Then
				lvItems.SetItemFocus(lvItems.Items(.Index + 1), 3, False)
			End If
		End With
		piJobCount -= 1
		lblCount.Text = String.Format("{0} Items, {1} remaining", lvItems.Items.Count, piJobCount)
	End Sub

	''' <summary>
	''' Completion and cancellation reset the same state; pbEncoding is cleared before
	''' SetToolbarButtonStatus so the buttons unlock.
	''' </summary>
	Private Sub JobRunner_JobsCompleted() Handles poJobRunner.JobsCompleted
		poTimer.Stop()
		pbEncoding = False
		cmdCancel.Visible = False
		cmdAutoScroll.Visible = False
		lvItems.SelectedItems.Clear()
		Call SetToolbarButtonStatus()
		lblCount.Text = String.Format("{0} Items", lvItems.Items.Count)
		Dim ooNM As New NotificationManager
		ooNM.Show(Me, "All items processed", 5)
	End Sub

	Private Sub JobRunner_JobsCanceled() Handles poJobRunner.JobsCanceled
		poTimer.Stop()
		pbEncoding = False
		cmdCancel.Visible = False
		cmdAutoScroll.Visible = False
		lvItems.SelectedItems.Clear()
		Call SetToolbarButtonStatus()
		lblCount.Text = String.Format("{0} Items", lvItems.Items.Count)
		Dim ooNM As New NotificationManager
		ooNM.Show(Me, "Processing Canceled", 5)
	End Sub

	''' <summary>
	''' Under an hour the label shows minutes and seconds, so 75 s reads 01:15; longer runs add
	''' hours, so 3725 s reads 01:02:05. The backslash escapes the colon in the TimeSpan format.
	''' </summary>
	Private Sub poTimer_Tick() Handles poTimer.Tick
		'get current time and subtract time processing started
		Dim ooTS As TimeSpan = Date.Now.Subtract(pdStarted)
		'format it for the label
		If ooTS.TotalHours < 1 Then
			lblElapsedTime.Text = ooTS.ToString("mm\:ss")
		Else
			lblElapsedTime.Text = ooTS.ToString("hh\:mm\:ss")
		End If
	End Sub

#End Region

End Class
