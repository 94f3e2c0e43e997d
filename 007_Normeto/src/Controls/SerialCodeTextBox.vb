' A text box that keeps letters and digits split into dash-separated groups of GroupLength
' characters. OnKeyPress filters out other keys, and the key handlers move the caret over dashes.
' Every text change is rebuilt by FormatText and assigned back to Text, which raises OnTextChanged
' again until the text is stable.
Namespace Controls
<ToolboxBitmap(GetType(Textbox))>
Public Class SerialCodeTextBox
    Inherits Textbox

    Private piGroupLength As Integer

    Public Sub New()
        piGroupLength = 5
    End Sub

    Public Property GroupLength As Integer
        Get
            Return piGroupLength
        End Get
        Set(ByVal value As Integer)
            piGroupLength = value
        End Set
    End Property

    Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
        Dim iPos As Integer = SelectionStart

        Select Case e.KeyData
            Case Keys.Delete
                ' Delete just before a dash moves the caret past it, so the character after the
                ' dash is removed instead.
                If iPos < TextLength AndAlso Text(iPos) = "-"c Then
                    SelectionStart = SelectionStart + 1
                End If
            Case Keys.Back
                If iPos > 0 AndAlso Text(iPos - 1) = "-"c Then
                    SelectionStart = SelectionStart - 1
                End If
        End Select

        MyBase.OnKeyDown(e)
    End Sub

    Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
        ' Only letters, digits and control keys such as Backspace reach the base class; other keys
        ' are swallowed.
        Dim blValid As Boolean = Char.IsLetterOrDigit(e.KeyChar)

        If blValid OrElse Char.IsControl(e.KeyChar) Then
            If blValid AndAlso SelectionStart < TextLength Then
                If Text(SelectionStart) = "-"c Then
                    SelectionStart += 1
                End If
            End If
            MyBase.OnKeyPress(e)
        Else
            e.Handled = True
        End If
    End Sub

    Protected Overrides Sub OnTextChanged(e As EventArgs)
        Dim sFormatedText As String = FormatText(Text)

        If sFormatedText <> Text Then
            Dim iLastPos As Integer = SelectionStart

            Text = sFormatedText
            ' Setting Text moves the caret, so the index captured before the assignment is put
            ' back.
            SelectionStart = If(iLastPos = TextLength, TextLength, iLastPos)
        Else
            MyBase.OnTextChanged(e)
        End If
    End Sub

    Private Function FormatText(ByVal sText As String) As String
        Dim sResult As String = ""

        sText = sText.Replace("-", String.Empty)

        For i As Integer = 0 To sText.Length - 1
            sResult = sResult & sText.Substring(i, 1)
            ' With GroupLength 5, "ABCDEFG" becomes "ABCDE-FG", and ten characters end in a
            ' trailing dash.
            If (i + 1) Mod piGroupLength = 0 Then
                sResult = sResult & "-"
            End If
        Next

        Return sResult
    End Function
End Class
End Namespace
