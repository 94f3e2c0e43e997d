' Provides a separator item that paints itself through its own Paint handler, drawing a dark
' background with a black-over-gray double line.
Namespace Graphics

  Public Class ToolStripSeparatorRenderer
    Inherits ToolStripSeparator

#Region " Member Declarations "

    Private pcPanelColor As Color = Color.FromArgb(64, 64, 64)
    Private pcSeparatorTopColor As Color = Color.Black
    Private pcSeparatorBottomColor As Color = Color.Gray

#End Region

#Region " Constructors "

    <DebuggerStepThrough>
    Public Sub New()
      MyBase.New()
      ' Attaching the handler here means every instance paints this way without needing a custom
      ' renderer.
      AddHandler Paint, AddressOf ToolStripSeparator_Paint
    End Sub


#End Region

#Region " Methods and Events "

    <DebuggerStepThrough>
    Private Sub ToolStripSeparator_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs)

      Dim oSeparator As ToolStripSeparator = DirectCast(sender, ToolStripSeparator)
      Dim iWidth As Integer = oSeparator.Width,
        iHeight As Integer = oSeparator.Height
      ' Background
      Using oBrush As New SolidBrush(pcPanelColor)
        e.Graphics.FillRectangle(oBrush, 0, 0, Width, Height)
      End Using
      ' Top Line
      Using oTopPen As New Pen(pcSeparatorTopColor)
        ' Lines run from x 34 to Width minus 3 on the middle row and on the row below it, so a 6
        ' pixel tall separator gets rows 3 and 4.
        e.Graphics.DrawLine(oTopPen, 34, iHeight \ 2, iWidth - 3, Height \ 2)
      End Using
      ' Bottom Line
      Using oBottomPen As New Pen(pcSeparatorBottomColor)
        e.Graphics.DrawLine(oBottomPen, 34, iHeight \ 2 + 1, iWidth - 3, Height \ 2 + 1)
      End Using

    End Sub

#End Region

  End Class

End Namespace
