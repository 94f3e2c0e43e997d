Namespace Controls

''' <summary>
''' An owner-drawn progress bar: the done part is filled with ProgressBarColor, or a top-to-bottom
''' gradient, optionally hatched, with the percentage as a label.
''' </summary>
Public Class ProgressBar
	Inherits Control

	''' <summary>
	''' The setters keep piMinimum &lt;= piValue &lt;= piMaximum after each change.
	''' </summary>
	Private piMinimum As Integer = 0
	Private piMaximum As Integer = 100
	Private piValue As Integer = 0

	Public Sub New()
		' The control draws itself entirely in OnPaint, double-buffered, and repaints whenever it
		' is resized.
		SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
	End Sub

	Public Property ProgressBarColor As Color = Color.Blue
	Public Property HatchStyle As Drawing2D.HatchStyle = Drawing2D.HatchStyle.Horizontal
	Public Property HatchColor As Color = Color.WhiteSmoke
	Public Property GradientTop As Color = Color.LimeGreen
	Public Property GradientBottom As Color = Color.ForestGreen
	Public Property DrawLabel As Boolean = False
	Public Property DrawHatch As Boolean = False
	Public Property DrawGradient As Boolean = False
	Public Property BorderStyle As BorderStyle = BorderStyle.None

	Public Property Minimum As Integer
		Get
			Return piMinimum
		End Get
		Set(value As Integer)
			piMinimum = value
			' Setting Minimum above Maximum pulls Maximum up to it. Passing the old value back
			' through Value then clamps it into the new range.
			If piMaximum < value Then piMaximum = value
			Me.Value = piValue
		End Set
	End Property

	Public Property Maximum As Integer
		Get
			Return piMaximum
		End Get
		Set(value As Integer)
			piMaximum = value
			If piMinimum > value Then piMinimum = value
			Me.Value = piValue
		End Set
	End Property

	''' <summary>
	''' Values outside Minimum..Maximum are clamped.
	''' </summary>
	Public Property Value As Integer
		Get
			Return piValue
		End Get
		Set(value As Integer)
			' Example: with range 0..100, setting 150 stores 100 and setting -5 stores 0. Every
			' set repaints, even when the value is unchanged.
			piValue = Math.Max(piMinimum, Math.Min(piMaximum, value))
			Invalidate()
		End Set
	End Property

	Protected Overrides Sub OnPaint(e As PaintEventArgs)
		MyBase.OnPaint(e)
		' The fraction done. With range 20..70 and value 45 it is 25 / 50 = 0.5, so a bar 200
		' pixels wide fills 100 pixels. An empty range gives 0 instead of dividing by zero.
		Dim dDone As Double = If(piMaximum > piMinimum, (piValue - piMinimum) / CDbl(piMaximum - piMinimum), 0)
		Dim oDone As New Rectangle(0, 0, CInt(Width * dDone), Height)
		If oDone.Width > 0 Then
			If DrawGradient Then
				' The gradient spans the whole control, so a given height always has the same
				' colour however much is done. The height is kept at least 1 because the brush
				' can't be built on an empty rectangle.
				Using oBrush As New Drawing2D.LinearGradientBrush(New Rectangle(0, 0, Width, Math.Max(1, Height)), GradientTop, GradientBottom, Drawing2D.LinearGradientMode.Vertical)
					e.Graphics.FillRectangle(oBrush, oDone)
				End Using
			Else
				Using oBrush As New SolidBrush(ProgressBarColor)
					e.Graphics.FillRectangle(oBrush, oDone)
				End Using
			End If
			If DrawHatch Then
				' The transparent background lets the fill show between the hatch lines.
				Using oHatch As New Drawing2D.HatchBrush(HatchStyle, HatchColor, Color.Transparent)
					e.Graphics.FillRectangle(oHatch, oDone)
				End Using
			End If
		End If
		If DrawLabel Then
			' The label uses the same fraction, rounded to a whole percent, so 0.5 shows "50%".
			TextRenderer.DrawText(e.Graphics, $"{CInt(dDone * 100)}%", Font, ClientRectangle, ForeColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
		End If
		If BorderStyle <> BorderStyle.None Then ControlPaint.DrawBorder(e.Graphics, ClientRectangle, SystemColors.ActiveBorder, ButtonBorderStyle.Solid)
	End Sub
End Class

End Namespace
