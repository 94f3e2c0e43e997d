Namespace Controls
Public Class HeaderBar

#Region "API Masg Constants"

    Private Const EM_GETLINECOUNT As Integer = &HBA

    Friend Declare Ansi Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hwnd As IntPtr, ByVal wMsg As Int32, ByVal wParam As Int32, ByVal lParam As Int32) As Int32

#End Region

#Region "Constructor"

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

#End Region

#Region "Class Member Variables"
    Private poIcon As Image
    Private psText As String
#End Region

#Region "Class Properties"

    ''' <summary>
    ''' This hides the base Text. The value is kept here and copied to the label.
    ''' </summary>
    Public Property Text() As String
        Get
            Return psText
        End Get
        Set(ByVal value As String)
            psText = value
            lblText.Text = psText
        End Set
    End Property

    Public Property Icon() As System.Drawing.Image
        Get
            Return poIcon
        End Get
        Set(ByVal value As System.Drawing.Image)
            poIcon = value
            imgIcon.Image = value

            ' Layout is recomputed only when the icon is set. Resizing the control relies on the
            ' label's anchors instead.
            Call ResizeMe()
        End Set
    End Property

    Public Property TextColor As System.Drawing.Color
        Get
            Return lblText.ForeColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            lblText.ForeColor = value
        End Set
    End Property


#End Region

#Region "Methods"

    Private Sub ResizeMe()
        If Not poIcon Is Nothing Then
            imgIcon.Visible = True
            ' The icon takes the image's own pixel size, not the designer's 32x32.
            imgIcon.SetBounds(imgIcon.Margin.Left, imgIcon.Margin.Top, poIcon.Width, poIcon.Height, BoundsSpecified.All)
            ' The label starts just right of the icon. With width 190, icon margin 4, a 32-pixel
            ' icon and label margin 3, it sits at x 39 and is 151 wide.
            lblText.SetBounds(imgIcon.Bounds.Right + lblText.Margin.Left, lblText.Margin.Top,
                              Me.Bounds.Width - imgIcon.Margin.Left - imgIcon.Bounds.Width - lblText.Margin.Left,
                              Me.Bounds.Height - lblText.Margin.Top, BoundsSpecified.All)
        Else
            imgIcon.Visible = False
            ' With no icon, the label moves left to where the icon was.
            lblText.SetBounds(imgIcon.Bounds.Left, lblText.Bounds.Top,
                              Me.Bounds.Width - lblText.Margin.Left,
                              Me.Bounds.Height - lblText.Margin.Top, BoundsSpecified.All)
        End If
    End Sub

    Private Sub AutoHeight(ByVal txtBox As System.Windows.Forms.TextBox)
        Using graphObj As System.Drawing.Graphics = Me.CreateGraphics()   ' Get a Graphics object for text measurement
            Dim intWidth As Single      ' Width of one line of text
            Dim intHeight As Single     ' Height of one line of text
            Dim lngPtr As IntPtr        ' A handle to hold a pointer to the window handle to be supplied to the API

            lngPtr = txtBox.Handle      ' Retrieve a pointer (reference) to the textbox's window handle
            intWidth = graphObj.MeasureString(txtBox.Text, txtBox.Font).Width ' Get width of  text if it were one line
            intHeight = graphObj.MeasureString("|", txtBox.Font).Height       ' Get height of one line

            If intWidth > txtBox.Width Then    ' Check if text would wrap in the textbox (is wider than one line) 
                Dim lngTextLines As Integer    ' Number of lines of text in the textbox
                lngTextLines = SendMessage(lngPtr, EM_GETLINECOUNT, 0, 0)
                Me.Height = CInt((lngTextLines - 2) * intHeight)

            Else
                ' Else text is only one line
                Me.Height = imgIcon.Height
            End If
        End Using
    End Sub

#End Region

End Class
End Namespace
