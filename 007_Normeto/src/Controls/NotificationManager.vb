Namespace Controls
''' <summary>
''' Shows a short message (a toast) at the top of a form or control for some seconds.
''' </summary>
Public Class NotificationManager

	Public Sub Show(oOwner As Control, sText As String, Optional iSeconds As Integer = 3, Optional iOffset As Integer = 0)
		Show(oOwner, sText, iSeconds, Color.WhiteSmoke, Color.FromArgb(64, 64, 64), iOffset)
	End Sub

	''' <summary>
	''' iOffset moves the message down from the owner's top edge, in pixels.
	''' </summary>
	Public Sub Show(oOwner As Control, sText As String, iSeconds As Integer, oForeColor As Color, oBackColor As Color, Optional iOffset As Integer = 0)
		' A form holds the message itself; over any other control, the message goes on the control's parent.
		Dim oHost As Control = If(TypeOf oOwner Is Form OrElse oOwner.Parent Is Nothing, oOwner, oOwner.Parent)
		Dim oBounds As Rectangle = If(oHost Is oOwner, oOwner.ClientRectangle, oOwner.Bounds)
		Dim oLabel As New Label With {
			.Text = sText,
			.ForeColor = oForeColor,
			.BackColor = oBackColor,
			.TextAlign = ContentAlignment.MiddleCenter,
			.Font = New Font(oOwner.Font.FontFamily, 10, FontStyle.Bold),
			.Bounds = New Rectangle(oBounds.X, oBounds.Y + Math.Max(0, iOffset), oBounds.Width, 32)
		}
		oHost.Controls.Add(oLabel)
		oLabel.BringToFront()

		Dim oTimer As New Timer With {.Interval = Math.Max(1, iSeconds) * 1000}
		AddHandler oTimer.Tick, Sub()
									oTimer.Stop()
									oTimer.Dispose()
									oHost.Controls.Remove(oLabel)
									oLabel.Dispose()
								End Sub
		oTimer.Start()
	End Sub
End Class
End Namespace
