Namespace Slider

''' <summary>
''' Carries the new value of a <see cref="Bar"/>.
''' </summary>
Public Class ValueChangedEventArgs
	Inherits EventArgs

	''' <summary>
	''' The value after clamping, as Value's setter stored it.
	''' </summary>
	Public ReadOnly Property Value As Long

	Public Sub New(lValue As Long)
		Value = lValue
	End Sub
End Class

''' <summary>
''' An owner-drawn horizontal slider with a Long range: a track line, optional ticks and a round
''' tracker that follows the mouse. ValueChanged fires whenever Value changes.
''' </summary>
Public Class Bar
	Inherits Control

	Private plValue As Long = 0
	Private plMinimum As Long = 0
	Private plMaximum As Long = 100
	''' <summary>
	''' Set from a left-button press until the button is released. While it is set, mouse moves drag
	''' the tracker.
	''' </summary>
	Private pbDragging As Boolean = False

	Public Event ValueChanged(sender As Object, e As ValueChangedEventArgs)

	Public Sub New()
		SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or
				 ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
	End Sub

	Public Property BorderColor As Color = SystemColors.ActiveBorder
	Public Property IndentHeight As Integer = 6
	''' <summary>
	''' Spacing of the tick marks, in value units. A value of 0 or less draws no ticks.
	''' </summary>
	Public Property LargeChange As Long = 10
	Public Property TextTickStyle As TickStyle = TickStyle.None
	Public Property TickColor As Color = Color.Black
	Public Property TickHeight As Integer = 4
	Public Property TickStyle As TickStyle = TickStyle.None
	''' <summary>
	''' The tracker is drawn as an ellipse of this size. Its width also sets how far the track is
	''' inset from each side.
	''' </summary>
	Public Property TrackerSize As Size = New Size(14, 14)
	Public Property TrackLineColor As Color = Color.DimGray
	Public Property TrackLineHeight As Integer = 2

	Private ptTrackerColor As Color = Color.Gray
	Public Property TrackerColor As Color
		Get
			Return ptTrackerColor
		End Get
		Set(value As Color)
			ptTrackerColor = value
			Invalidate()
		End Set
	End Property

	Public Property Minimum As Long
		Get
			Return plMinimum
		End Get
		Set(value As Long)
			plMinimum = value
			' The same rule as in Maximum: the bounds never cross. The current value is clamped
			' again, which can raise ValueChanged.
			If plMaximum < value Then plMaximum = value
			Me.Value = plValue
		End Set
	End Property

	Public Property Maximum As Long
		Get
			Return plMaximum
		End Get
		Set(value As Long)
			plMaximum = value
			If plMinimum > value Then plMinimum = value
			Me.Value = plValue
		End Set
	End Property

	''' <summary>
	''' Values outside Minimum..Maximum are clamped.
	''' </summary>
	Public Property Value As Long
		Get
			Return plValue
		End Get
		Set(value As Long)
			' The value is clamped first, so ValueChanged fires only when the stored value really
			' changes. With range 0..100, setting 150 raises 100 once, and setting 150 again
			' raises nothing.
			value = Math.Max(plMinimum, Math.Min(plMaximum, value))
			If value <> plValue Then
				plValue = value
				Invalidate()
				RaiseEvent ValueChanged(Me, New ValueChangedEventArgs(value))
			End If
		End Set
	End Property

	Private ReadOnly Property TrackRectangle As Rectangle
		Get
			Dim iHalf As Integer = TrackerSize.Width \ 2
			' The track is inset by half a tracker at each end, so the tracker's centre can reach
			' both ends without leaving the control. Example: width 200 and tracker width 14 give
			' a track that starts at x 7 and is 186 pixels wide.
			Return New Rectangle(iHalf, (Height - TrackLineHeight) \ 2, Math.Max(1, Width - TrackerSize.Width), TrackLineHeight)
		End Get
	End Property

	Private Function ValueFromX(iX As Integer) As Long
		Dim oTrack As Rectangle = TrackRectangle
		' The position along the track, clamped to 0..1, so presses beyond either end give Minimum
		' or Maximum. With the track above and range 0..100, x 100 gives (100 - 7) / 186 = 0.5,
		' which is 50.
		Dim dRatio As Double = Math.Max(0, Math.Min(1, (iX - oTrack.Left) / CDbl(oTrack.Width)))
		Return plMinimum + CLng(Math.Round(dRatio * (plMaximum - plMinimum)))
	End Function

	Protected Overrides Sub OnPaint(e As PaintEventArgs)
		MyBase.OnPaint(e)
		Dim oTrack As Rectangle = TrackRectangle
		Using oLine As New SolidBrush(If(Enabled, TrackLineColor, SystemColors.ControlDark))
			e.Graphics.FillRectangle(oLine, oTrack)
		End Using
		If TickStyle <> TickStyle.None AndAlso LargeChange > 0 AndAlso plMaximum > plMinimum Then
			Using oTick As New Pen(TickColor)
				' A tick is drawn every LargeChange, starting from Minimum. Maximum gets a tick
				' only when the range is a multiple of LargeChange.
				For lTick As Long = plMinimum To plMaximum Step LargeChange
					' Uses the same mapping as the tracker below, so a tick lines up with the
					' tracker at that value.
					Dim iX As Integer = oTrack.Left + CInt((lTick - plMinimum) * oTrack.Width / (plMaximum - plMinimum))
					e.Graphics.DrawLine(oTick, iX, oTrack.Bottom + 2, iX, oTrack.Bottom + 2 + TickHeight)
				Next
			End Using
		End If
		' The inverse of ValueFromX: value 50 in range 0..100 puts the tracker centre at 7 + 93 =
		' 100.
		Dim iPos As Integer = oTrack.Left + If(plMaximum > plMinimum, CInt((plValue - plMinimum) * oTrack.Width / (plMaximum - plMinimum)), 0)
		' The rectangle is one pixel smaller each way because an ellipse outline takes its width
		' plus one pixel.
		Dim oTracker As New Rectangle(iPos - TrackerSize.Width \ 2, (Height - TrackerSize.Height) \ 2, TrackerSize.Width - 1, TrackerSize.Height - 1)
		e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
		Using oFill As New SolidBrush(If(Enabled, TrackerColor, SystemColors.ControlDark)), oBorder As New Pen(BorderColor)
			e.Graphics.FillEllipse(oFill, oTracker)
			e.Graphics.DrawEllipse(oBorder, oTracker)
		End Using
	End Sub

	Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
		MyBase.OnMouseDown(e)
		If e.Button = MouseButtons.Left Then
			pbDragging = True
			' A press moves the value straight to the point clicked, before any drag begins.
			Value = ValueFromX(e.X)
		End If
	End Sub

	Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
		MyBase.OnMouseMove(e)
		If pbDragging Then Value = ValueFromX(e.X)
	End Sub

	Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
		pbDragging = False
		MyBase.OnMouseUp(e)
	End Sub

	Protected Overrides Sub OnEnabledChanged(e As EventArgs)
		MyBase.OnEnabledChanged(e)
		' Repaints so that the track and tracker switch to or from the disabled colour.
		Invalidate()
	End Sub
End Class

End Namespace
