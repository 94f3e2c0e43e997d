Namespace Controls
''' <summary>
''' The library's text box; the forms use it as a plain TextBox.
''' </summary>
Public Class Textbox
	Inherits System.Windows.Forms.TextBox
End Class

''' <summary>
''' An entry of a combo or list box: the text it shows and the value it stands for.
''' </summary>
Public Class ListItem
	Public Property Text As String = ""
	Public Property Value As Integer = 0

	Public Sub New()
	End Sub

	Public Sub New(sText As String, iValue As Integer)
		Text = sText
		Value = iValue
	End Sub

	Public Overrides Function ToString() As String
		Return Text
	End Function
End Class
End Namespace
