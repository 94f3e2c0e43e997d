''' <summary>
''' Shows a message dialog sized to fit its text labels, icon and three buttons, and makes the
''' window's close button give the same result as the default button. SizeForm sets the width from
''' the labels, then places the buttons from the right edge and stacks them below the text, so
''' callers should set the label texts before calling it.
''' </summary>
Public Class frmDialog : Inherits [Inherits].Forms.FormBase

#Region "Form Events"

    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
#End Region

#Region "Dialog Events"

    ''' <summary>
    ''' Closing with the title-bar X reports AcceptButton's DialogResult instead of Cancel, so
    ''' callers see the same answer as a click on the default button; the cast requires AcceptButton
    ''' to be a Button.
    ''' </summary>
    Private Sub ShowMsgForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'Wenn "X-Button" geklickt, Default-Button setzen
        If e.CloseReason = CloseReason.UserClosing AndAlso Me.AcceptButton IsNot Nothing Then
            Me.DialogResult = CType(Me.AcceptButton, Button).DialogResult
        End If
    End Sub
#End Region

#Region "Methods"

    Public Sub SizeForm()

        Dim piWidth, piHeight As Integer

        'Breite bestimmen
        piWidth = Math.Max(Me.lblText.Width, Me.lblQuestion.Width) + Me.lblText.Left + 10
        ' Example: labels 200 and 150 wide with lblText.Left at 60 give 200 + 60 + 10 = 270, which
        ' is raised to the 300 minimum.
        If piWidth < 300 Then piWidth = 300

        'Buttons ausrichten
        Me.cmdButton3.Left = piWidth - Me.cmdButton3.Width - 10
        ' Buttons are laid out from right to left with 10-pixel gaps, so cmdButton3 sits rightmost
        ' and cmdButton1 leftmost.
        Me.cmdButton2.Left = Me.cmdButton3.Left - Me.cmdButton2.Width - 10
        Me.cmdButton1.Left = Me.cmdButton2.Left - Me.cmdButton1.Width - 10

        'Höhe bestimmen
        If Me.lblQuestion.Text = "" Then
            Me.cmdButton1.Top = Me.lblText.Bottom + 10
        Else
            Me.lblQuestion.Top = Me.lblText.Bottom + 10
            Me.cmdButton1.Top = Me.lblQuestion.Bottom + 10
        End If

        'Buttons gleich hoch
        Me.cmdButton2.Top = Me.cmdButton1.Top
        Me.cmdButton3.Top = Me.cmdButton1.Top

        'Höhe berechnen
        piHeight = Math.Max(Me.cmdButton1.Bottom, Me.imgIcon.Bottom) + 10

        'Form-Grösse setzen
        Me.SetClientSizeCore(piWidth, piHeight)

    End Sub
#End Region

End Class
