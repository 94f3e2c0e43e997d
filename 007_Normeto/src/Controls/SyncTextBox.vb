Namespace Controls
''' <summary>
''' A TextBox that keeps its Buddy box on the same first visible line. The buddy may be disabled,
''' so that it cannot scroll by itself; this box moves it whenever it scrolls or its caret moves.
''' While disabled, the box draws its text in BackColorDisabled and ForeColorDisabled.
''' </summary>
<ToolboxBitmap(GetType(TextBox))>
Public Class SyncTextBox
    Inherits TextBox

    Private poBuddy As TextBox
    Private poBackColorDisabled As Color = SystemColors.Control
    Private poForeColorDisabled As Color = SystemColors.GrayText

    Public Property Buddy As TextBox
        Get
            Return poBuddy
        End Get
        Set(ByVal value As TextBox)
            poBuddy = value
        End Set
    End Property

    Public Property BackColorDisabled As Color
        Get
            Return poBackColorDisabled
        End Get
        Set(ByVal value As Color)
            poBackColorDisabled = value
            If Not Enabled Then OnBackColorChanged(EventArgs.Empty)
        End Set
    End Property

    Public Property ForeColorDisabled As Color
        Get
            Return poForeColorDisabled
        End Get
        Set(ByVal value As Color)
            poForeColorDisabled = value
            If Not Enabled Then OnForeColorChanged(EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' The index of the line shown at the top of a box.
    ''' </summary>
    Public Shared Function FirstVisibleLine(ByVal oBox As TextBox) As Integer
        ' Line 1's first character is -1 with one line (Mono counts wrapped lines in GetLineFromCharIndex only).
        If oBox.GetFirstCharIndexFromLine(1) < 0 Then Return 0
        ' The first line moves by one line height per line scrolled. Windows reports it above the
        ' top (negative), Mono below it, so the distance is taken either way.
        Dim iTop As Integer = oBox.GetPositionFromCharIndex(0).Y
        Dim iHeight As Integer = oBox.GetPositionFromCharIndex(oBox.GetFirstCharIndexFromLine(1)).Y - iTop
        If iHeight <= 0 Then Return 0
        Return CInt(Math.Round(Math.Abs(iTop / iHeight)))
    End Function

    ''' <summary>
    ''' Scrolls the buddy so that its first visible line is this box's first visible line.
    ''' </summary>
    Public Sub SyncBuddy()
        If poBuddy Is Nothing OrElse poBuddy.IsDisposed OrElse poBuddy.TextLength = 0 Then Return
        Dim iLine As Integer = Math.Min(FirstVisibleLine(Me), poBuddy.GetLineFromCharIndex(poBuddy.TextLength))
        If iLine = FirstVisibleLine(poBuddy) OrElse poBuddy.GetFirstCharIndexFromLine(iLine) < 0 Then Return
        ' ScrollToCaret scrolls as little as it can, so going to the end first brings the wanted
        ' line to the top on the way back.
        poBuddy.Select(poBuddy.TextLength, 0)
        poBuddy.ScrollToCaret()
        poBuddy.Select(poBuddy.GetFirstCharIndexFromLine(iLine), 0)
        poBuddy.ScrollToCaret()
    End Sub

    ' Scrolling by the bar, the wheel or the keys, and moving the caret, all end in an idle pass,
    ' where the buddy is brought in line.
    Private Sub Application_Idle(sender As Object, e As EventArgs)
        SyncBuddy()
    End Sub

    Protected Overrides Sub OnHandleCreated(e As EventArgs)
        MyBase.OnHandleCreated(e)
        AddHandler Application.Idle, AddressOf Application_Idle
    End Sub

    Protected Overrides Sub OnHandleDestroyed(e As EventArgs)
        RemoveHandler Application.Idle, AddressOf Application_Idle
        MyBase.OnHandleDestroyed(e)
    End Sub

    ' While disabled the box reports its disabled colours, so whoever draws it (the platform's
    ' text box, or OnPaint where the platform greys disabled text) uses them.
    Public Overrides Property BackColor As Color
        Get
            Return If(Enabled, MyBase.BackColor, poBackColorDisabled)
        End Get
        Set(ByVal value As Color)
            MyBase.BackColor = value
        End Set
    End Property

    Public Overrides Property ForeColor As Color
        Get
            Return If(Enabled, MyBase.ForeColor, poForeColorDisabled)
        End Get
        Set(ByVal value As Color)
            MyBase.ForeColor = value
        End Set
    End Property

    Protected Overrides Sub OnEnabledChanged(e As EventArgs)
        ' Windows greys disabled text whatever its colour, so there the disabled box draws itself.
        SetStyle(ControlStyles.UserPaint, Not Enabled AndAlso Environment.OSVersion.Platform = PlatformID.Win32NT)
        MyBase.OnEnabledChanged(e)
        OnBackColorChanged(EventArgs.Empty)
        OnForeColorChanged(EventArgs.Empty)
        Invalidate()
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        If Enabled Then
            MyBase.OnPaint(e)
            Return
        End If
        e.Graphics.Clear(poBackColorDisabled)
        Dim saLines() As String = Lines
        Dim iFirst As Integer = FirstVisibleLine(Me)
        Dim iHeight As Integer = Font.Height
        For i As Integer = iFirst To saLines.Length - 1
            Dim iY As Integer = (i - iFirst) * iHeight
            If iY > ClientSize.Height Then Exit For
            TextRenderer.DrawText(e.Graphics, saLines(i), Font, New Point(1, iY + 1), poForeColorDisabled, poBackColorDisabled, TextFormatFlags.NoPrefix)
        Next
    End Sub
End Class
End Namespace
