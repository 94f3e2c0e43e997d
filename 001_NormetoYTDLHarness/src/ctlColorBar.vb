''' <summary>
''' A flat progress bar that fills to Value, between Minimum and Maximum, in Color, from the left.
''' The other designer properties are kept for the designer only.
''' </summary>
Public Class ctlColorBar
    Inherits UserControl

    Public Enum enumOrientation
        Horizontal = 0
    End Enum

    Public Enum BarStyle
        Expand = 0
    End Enum

    ''' <summary>
    ''' Holds the colour used to fill the bar; the Color setter redraws on every change.
    ''' </summary>
    Private poColor As Color = Color.DodgerBlue
    Private piMinimum As Integer = 0
    Private piMaximum As Integer = 100
    ''' <summary>
    ''' Kept within Minimum to Maximum by the Value setter at the time Value is set.
    ''' </summary>
    Private piValue As Integer = 0

    Public Sub New()
        ' ResizeRedraw is needed because the fill width is taken from the client width, so a
        ' resize must repaint the bar.
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
    End Sub

    Public Property Colors As Color() = Nothing
    Public Property HeightThickness As Single = 0.2!
    Public Property WidthThickness As Single = 0.2!
    Public Property Smoothness As Integer = 7
    Public Property Style As BarStyle = BarStyle.Expand
    Public Property Orientation As enumOrientation = enumOrientation.Horizontal
    Public Property Reversed As Boolean = False

    Public Property Color As Color
        Get
            Return poColor
        End Get
        Set(value As Color)
            poColor = value
            Invalidate()
        End Set
    End Property

    Public Property Minimum As Integer
        Get
            Return piMinimum
        End Get
        Set(value As Integer)
            piMinimum = value
            Invalidate()
        End Set
    End Property

    Public Property Maximum As Integer
        Get
            Return piMaximum
        End Get
        Set(value As Integer)
            piMaximum = value
            Invalidate()
        End Set
    End Property

    Public Property Value As Integer
        Get
            Return piValue
        End Get
        Set(value As Integer)
            ' Clamps into the range before storing. With 0 to 100, 150 is stored as 100 and -5 as
            ' 0.
            piValue = Math.Max(piMinimum, Math.Min(piMaximum, value))
            Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        ' An empty or inverted range draws nothing and avoids dividing by zero on the next line.
        If piMaximum <= piMinimum Then Exit Sub
        ' VB's / gives a Double here. For example, Minimum 0, Maximum 200 and Value 50 give 0.25.
        Dim dFill As Double = (piValue - piMinimum) / (piMaximum - piMinimum)
        Dim oRect As Rectangle = ClientRectangle
        ' Only the width shrinks, so the fill covers the full height from the left edge. At 0.25,
        ' a 301-pixel client gives CInt(75.25) = 75.
        oRect.Width = CInt(oRect.Width * dFill)
        ' A new brush is made and disposed on each paint, so a colour change needs no cached
        ' brush.
        Using oBrush As New SolidBrush(poColor)
            e.Graphics.FillRectangle(oBrush, oRect)
        End Using
    End Sub

End Class
