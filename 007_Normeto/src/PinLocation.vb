''' <summary>
''' A window location kept as "X,Y,W,H" text.
''' </summary>
Public Class PinLocation
	Public Property Bounds As Rectangle = Rectangle.Empty

	Public Sub New(sLocation As String)
		Dim aParts() As String = If(sLocation, "").Split(","c)
		Dim aValues(3) As Integer
		If aParts.Length <> 4 Then Exit Sub
		For i As Integer = 0 To 3
			If Not Integer.TryParse(aParts(i).Trim, aValues(i)) Then Exit Sub
		Next
		Bounds = New Rectangle(aValues(0), aValues(1), aValues(2), aValues(3))
	End Sub

	''' <summary>
	''' True when the location has a size, so it can be applied to a window.
	''' </summary>
	Public Shared Widening Operator CType(oLocation As PinLocation) As Boolean
		Return oLocation IsNot Nothing AndAlso oLocation.Bounds.Width > 0 AndAlso oLocation.Bounds.Height > 0
	End Operator

	Public Overrides Function ToString() As String
		Return $"{Bounds.X},{Bounds.Y},{Bounds.Width},{Bounds.Height}"
	End Function
End Class
