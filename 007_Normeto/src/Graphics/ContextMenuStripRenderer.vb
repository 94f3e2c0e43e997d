' Renders menus with the standard professional look, except that a selected menu item is
' highlighted dark gray through a nested color table.
Imports System.Windows.Forms

Namespace Graphics

  Public Class ContextMenuStripRenderer
    Inherits ToolStripProfessionalRenderer


    <DebuggerStepThrough>
    Public Sub New()
      MyBase.New(New ContextMenuStripRendererColors())
    End Sub


    Private Class ContextMenuStripRendererColors
      Inherits ProfessionalColorTable


      Public Overrides ReadOnly Property MenuItemSelected() As Color
        <DebuggerStepThrough>
        Get
          Return Color.DarkGray
        End Get
      End Property

    End Class

  End Class

End Namespace
