' Paints tool strips and their drop-down menus in a dark theme. Menu items get a light icon column
' beside a dark text area, separators in context menus get a two-tone line, and the strip border
' is reduced to one bottom line. All colors live in private fields that the paint overrides read
' on each call and that the public properties get and set, so an instance can be rethemed after it
' is created. The nested color table covers the selection highlight and the menu borders that the
' base renderer still paints.
Imports System
Imports System.Windows.Forms

Namespace Graphics

  Public Class ToolStripDropDownRenderer
    Inherits ToolStripProfessionalRenderer

#Region " Member Declarations "

    ''' <summary>
    ''' Background for the text area of enabled, unselected items and for the area behind
    ''' separators.
    ''' </summary>
    Private pcPanelColor As Color = Color.FromArgb(64, 64, 64)

    Private pcIconBackColor As Color = Color.LightGray
    Private pcSelectedIconBackColor As Color = Color.DarkGray
    Private pcDisabledIconBackColor As Color = Color.LightGray

    ''' <summary>
    ''' The SubMenu colors apply to items whose owner item has an empty Name; see
    ''' OnRenderMenuItemBackground.
    ''' </summary>
    Private pcIconSubMenuBackColor As Color = Color.FromArgb(64, 64, 64)
    Private pcSelectedIconSubMenuBackColor As Color = Color.DarkGray
    Private pcDisabledIconSubMenuBackColor As Color = Color.FromArgb(64, 64, 64)

    Private pcTextColor As Color = Color.WhiteSmoke
    Private pcDisabledTextColor As Color = Color.Silver
    Private pcSelectedTextColor As Color = Color.WhiteSmoke

    Private pcSelectedTextBackColor As Color = Color.DarkGray
    Private pcDisabledTextBackColor As Color = Color.FromArgb(64, 64, 64)

    Private pcSeparatorTopColor As Color = Color.Black
    Private pcSeparatorBottomColor As Color = Color.Gray
    Private pcToolstripBorderColor As Color = Color.WhiteSmoke

#End Region

#Region " Constructors "

    <DebuggerStepThrough>
    Public Sub New()
      ' The nested color table feeds the base renderer for everything not overridden here.
      MyBase.New(New ContextMenuStripRendererColors())
    End Sub

#End Region

#Region " Overloaded Methods "

    <DebuggerStepThrough>
    Protected Overrides Sub OnRenderToolStripBorder(e As ToolStripRenderEventArgs)
      If TypeOf e.ToolStrip Is ToolStrip Then

        Using oPen As New Pen(pcToolstripBorderColor)
          ' Instead of the base border, only a single line across the bottom row, at Height minus
          ' one, is drawn in ToolstripBorderColor.
          e.Graphics.DrawLine(oPen, 0, e.ToolStrip.Height - 1, e.ToolStrip.Width, e.ToolStrip.Height - 1)
        End Using

      Else
        MyBase.OnRenderToolStripBorder(e)
      End If
    End Sub

    <DebuggerStepThrough>
    Protected Overrides Sub OnRenderMenuItemBackground(e As ToolStripItemRenderEventArgs)

      Dim iColor As Color = pcIconBackColor

      ' The icon column is the image scaling width plus 8 pixels, so with 16 pixel images it is 24
      ' pixels wide.
      Dim iIconWidth As Integer = e.ToolStrip.ImageScalingSize.Width + 8

      ' Items with no owner, or whose owner has a non-empty Name, take the icon colors. Items
      ' under an owner with an empty Name take the submenu colors. In both branches a disabled
      ' state wins over a selected one.
      If e.Item.OwnerItem Is Nothing OrElse e.Item.OwnerItem.Name.Length > 0 Then

        If e.Item.Enabled Then
          iColor = If(e.Item.Selected, pcSelectedIconBackColor, pcIconBackColor)
        Else
          iColor = pcDisabledIconBackColor
        End If

      Else

        If e.Item.Enabled Then
          iColor = If(e.Item.Selected, pcSelectedIconSubMenuBackColor, pcIconSubMenuBackColor)
        Else
          iColor = pcDisabledIconSubMenuBackColor
        End If

      End If

      ' Icon Background
      Using oBrush As New SolidBrush(iColor)
        e.Graphics.FillRectangle(oBrush, New Rectangle(2, 0, iIconWidth, e.Item.Size.Height))
      End Using

      ' Text Background
      Using oBrush As New SolidBrush(If(e.Item.Enabled, If(e.Item.Selected, pcSelectedTextBackColor, pcPanelColor), pcDisabledTextBackColor))
        ' The text area starts just right of the icon column and stops 1 pixel short of the right
        ' edge. For a 200 pixel item with a 24 pixel column it starts at x 26 and is 173 pixels
        ' wide, ending at x 198.
        e.Graphics.FillRectangle(oBrush, New Rectangle(iIconWidth + 2, 0, e.Item.Size.Width - iIconWidth - 3, e.Item.Size.Height))
      End Using

    End Sub

    <DebuggerStepThrough>
    Protected Overrides Sub OnRenderItemText(e As ToolStripItemTextRenderEventArgs)

      Dim iColor As Color

      If Not e.Item.Enabled Then
        iColor = pcDisabledTextColor
      ElseIf e.Item.Selected Then
        iColor = pcSelectedTextColor
      Else
        iColor = pcTextColor
      End If

      ' Text is drawn with TextRenderer in the chosen color on a single, vertically centred line,
      ' so the event's own text color and format flags are ignored.
      TextRenderer.DrawText(e.Graphics, e.Text, e.TextFont, e.TextRectangle, iColor, TextFormatFlags.SingleLine Or TextFormatFlags.VerticalCenter)

    End Sub

    <DebuggerStepThrough>
    Protected Overrides Sub OnRenderSeparator(e As ToolStripSeparatorRenderEventArgs)

      ' Only separators on a ContextMenuStrip get the custom look; others fall through to the base
      ' renderer.
      If TypeOf e.ToolStrip Is ContextMenuStrip Then
        ' Get Icon Width
        Dim iIconWidth As Integer = e.ToolStrip.ImageScalingSize.Width + 8

        ' Background for Icon
        If e.Item.OwnerItem Is Nothing OrElse e.Item.OwnerItem.Name.Length > 0 Then
          Using oBrush As New SolidBrush(pcIconBackColor)
            e.Graphics.FillRectangle(oBrush, 0, 0, iIconWidth, e.Item.Height)
          End Using
        Else
          Using oBrush As New SolidBrush(pcDisabledIconSubMenuBackColor)
            e.Graphics.FillRectangle(oBrush, 0, 0, iIconWidth, e.Item.Height)
          End Using
        End If

        ' Background for Separator
        Using oBrush As New SolidBrush(pcPanelColor)
          e.Graphics.FillRectangle(oBrush, iIconWidth, 0, e.Item.Width - iIconWidth, e.Item.Height)
        End Using

        ' Top Line
        Using oBrush As New SolidBrush(pcSeparatorTopColor)
          ' Two 1 pixel rows at y 2 and y 3 form the separator, inset 2 pixels from the icon
          ' column and from the right edge.
          e.Graphics.FillRectangle(oBrush, iIconWidth + 2, 2, e.Item.Width - iIconWidth - 4, 1)
        End Using

        ' Bottom Line
        Using oBrush As New SolidBrush(pcSeparatorBottomColor)
          e.Graphics.FillRectangle(oBrush, iIconWidth + 2, 3, e.Item.Width - iIconWidth - 4, 1)
        End Using

      Else
        MyBase.OnRenderSeparator(e)
      End If
    End Sub

    Protected Overrides Sub OnRenderDropDownButtonBackground(e As ToolStripItemRenderEventArgs)
      Dim dropDownButton As ToolStripDropDownButton = TryCast(e.Item, ToolStripDropDownButton)

      'Make sure we are dealing with dropdown button
      If dropDownButton IsNot Nothing Then

        'In case the dropdown is not shown, call the base method
        'and leave, after drawing, the base class will do its work
        If Not dropDownButton.DropDown.Visible Then
          ' While the drop-down is closed, the base renderer paints the button as usual.
          MyBase.OnRenderDropDownButtonBackground(e)
          Exit Sub
        End If

        'Otherwise dropdown is shown and we set our color
        Using brush As New SolidBrush(e.Item.BackColor)
          ' With the drop-down open, the button is filled with its own BackColor from the origin
          ' across the item's full size.
          e.Graphics.FillRectangle(brush, New Rectangle(Point.Empty, e.Item.Bounds.Size))
        End Using


      End If

    End Sub

#End Region

#Region " Property Implementations "

    ''' <summary>
    ''' Setters only change the stored color, which is used the next time the strip is painted.
    ''' </summary>
    Public Property PanelColor As Color
      Get
        Return pcPanelColor
      End Get
      Set(value As Color)
        pcPanelColor = value
      End Set
    End Property
    Public Property IconBackColor As Color
      Get
        Return pcIconBackColor
      End Get
      Set(value As Color)
        pcIconBackColor = value
      End Set
    End Property
    Public Property SelectedIconBackColor As Color
      Get
        Return pcSelectedIconBackColor
      End Get
      Set(value As Color)
        pcSelectedIconBackColor = value
      End Set
    End Property
    Public Property DisabledIconBackColor As Color
      Get
        Return pcDisabledIconBackColor
      End Get
      Set(value As Color)
        pcDisabledIconBackColor = value
      End Set
    End Property
    Public Property IconSubMenuBackColor As Color
      Get
        Return pcIconSubMenuBackColor
      End Get
      Set(value As Color)
        pcIconSubMenuBackColor = value
      End Set
    End Property
    Public Property SelectedIconSubMenuBackColor As Color
      Get
        Return pcSelectedIconSubMenuBackColor
      End Get
      Set(value As Color)
        pcSelectedIconSubMenuBackColor = value
      End Set
    End Property
    Public Property DisabledIconSubMenuBackColor As Color
      Get
        Return pcDisabledIconSubMenuBackColor
      End Get
      Set(value As Color)
        pcDisabledIconSubMenuBackColor = value
      End Set
    End Property
    Public Property TextColor As Color
      Get
        Return pcTextColor
      End Get
      Set(value As Color)
        pcTextColor = value
      End Set
    End Property
    Public Property DisabledTextColor As Color
      Get
        Return pcDisabledTextColor
      End Get
      Set(value As Color)
        pcDisabledTextColor = value
      End Set
    End Property
    Public Property SelectedTextColor As Color
      Get
        Return pcSelectedTextColor
      End Get
      Set(value As Color)
        pcSelectedTextColor = value
      End Set
    End Property
    Public Property SelectedTextBackColor As Color
      Get
        Return pcSelectedTextBackColor
      End Get
      Set(value As Color)
        pcSelectedTextBackColor = value
      End Set
    End Property
    Public Property SeparatorTopColor As Color
      Get
        Return pcSeparatorTopColor
      End Get
      Set(value As Color)
        pcSeparatorTopColor = value
      End Set
    End Property
    Public Property SeparatorBottomColor As Color
      Get
        Return pcSeparatorBottomColor
      End Get
      Set(value As Color)
        pcSeparatorBottomColor = value
      End Set
    End Property
    Public Property ToolstripBorderColor As Color
      Get
        Return pcToolstripBorderColor
      End Get
      Set(value As Color)
        pcToolstripBorderColor = value
      End Set
    End Property

#End Region

    ''' <summary>
    ''' Private to this renderer, so it does not clash with the table of the same name in
    ''' ContextMenuStripRenderer. All three overrides return dark gray.
    ''' </summary>
    Private Class ContextMenuStripRendererColors
      Inherits ProfessionalColorTable


      Public Overrides ReadOnly Property MenuItemSelected() As Color
        <DebuggerStepThrough>
        Get
          Return Color.DarkGray
        End Get
      End Property
      Public Overrides ReadOnly Property MenuBorder As Color
        <DebuggerStepThrough>
        Get
          Return Color.DarkGray
        End Get
      End Property
      Public Overrides ReadOnly Property MenuItemBorder() As Color
        <DebuggerStepThrough>
        Get
          Return Color.DarkGray
        End Get
      End Property

    End Class

  End Class

End Namespace
