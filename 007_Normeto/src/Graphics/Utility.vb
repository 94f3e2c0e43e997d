' Provides drawing helpers that measure the pixel width text actually covers and scale images to a
' fixed size while keeping their proportions. The returned bitmap belongs to the caller.
Imports System
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports Normeto.Debugging

Namespace Graphics

  Public Class Utility

    <DebuggerStepThrough>
    Public Function GetTextWidth(sText As String, oGraphics As System.Drawing.Graphics, oFont As System.Drawing.Font) As Integer
      'Determines if text will fit into a certain width label and be readable
      Dim oTextSize As SizeF = oGraphics.MeasureString(sText, oFont)
      ' The scratch bitmap is one pixel high. Drawing at minus half the font height puts row 0
      ' through the middle of the glyphs, and the appended bar gives trailing spaces a visible
      ' end.
      Dim oBitMap As New Bitmap(Convert.ToInt32(oTextSize.Width + 1), 1, oGraphics)
      Dim oTempGraphics As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(oBitMap)
      Dim iWidth As Integer = Convert.ToInt32(oTextSize.Width)

      If oTempGraphics IsNot Nothing Then
        oTempGraphics.Clear(Color.White)
        oTempGraphics.DrawString(sText & "|", oFont, Brushes.Black, 1F, (-oFont.Height / 2))

        ' Scans leftward from the right edge until it finds a non-white pixel. A measured width of
        ' 50 starts iWidth at 50, and a first dark pixel at x 45 leaves it at 45.
        For x As Integer = (iWidth - 1) To 0 Step -1
          iWidth -= 1
          If (oBitMap.GetPixel(x, 0).R <> 255) Then Exit For
        Next
      End If

      If oTempGraphics IsNot Nothing Then oTempGraphics.Dispose()
      oBitMap.Dispose()
      Return iWidth

    End Function

    <DebuggerStepThrough>
    Public Function ResizeImage(oImage As Drawing.Image, iWidth As Integer, iHeight As Integer) As Bitmap
      If oImage Is Nothing Then Return Nothing
      Using bmpImage As New Bitmap(oImage)
        ' The copy is disposed after the call, which is fine because the result is a new bitmap.
        Return ResizeImage(bmpImage, iWidth, iHeight)
      End Using
    End Function

    <DebuggerStepThrough>
    Public Function ResizeImage(oImage As Drawing.Bitmap, iWidth As Integer, iHeight As Integer) As Bitmap
      If oImage Is Nothing Then Return Nothing

      Try
        Dim oBMPOut As New Bitmap(iWidth, iHeight, PixelFormat.Format32bppArgb)
        Dim dAspectRatio As Double = oImage.Width / oImage.Height
        Dim dOldAspectRatio As Double = oBMPOut.Width / oBMPOut.Height
        Dim iX As Integer = 0
        Dim iY As Integer = 0
        Dim iWidthOut As Integer = oBMPOut.Width
        Dim iHeightOut As Integer = oBMPOut.Height

        ' dOldAspectRatio holds the target's ratio. Drawing 400x200 into 100x100 letterboxes it to
        ' 100x50 at y 25, while 100x200 into 100x100 pillarboxes it to 50x100 at x 25; uncovered
        ' pixels stay transparent.
        If dOldAspectRatio <> dAspectRatio Then
          If dOldAspectRatio > dAspectRatio Then
            ' Lets "pillarbox" the image
            iWidthOut = Convert.ToInt32(Math.Floor(dAspectRatio * iHeightOut))
            iX = Convert.ToInt32(Math.Floor((oBMPOut.Width - iWidthOut) / 2))
          Else
            ' Lets "letterbox" the image
            iHeightOut = Convert.ToInt32(Math.Floor((1 / dAspectRatio) * iWidthOut))
            iY = Convert.ToInt32(Math.Floor((oBMPOut.Height - iHeightOut) / 2))
          End If
        End If

        Using oGraphics As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(oBMPOut)
          oGraphics.CompositingQuality = CompositingQuality.HighQuality
          oGraphics.InterpolationMode = InterpolationMode.HighQualityBicubic
          oGraphics.PixelOffsetMode = PixelOffsetMode.HighQuality
          ' SourceCopy writes source pixels, alpha included, over the target instead of blending
          ' them.
          oGraphics.CompositingMode = CompositingMode.SourceCopy

          oGraphics.DrawImage(oImage, iX, iY, iWidthOut, iHeightOut)
        End Using 'oGraphics

        Return oBMPOut

      Catch ex As Exception
        goLog.StartStopProc("Normeto.frmOptionsBase.ResizeImage()", "", ex, ErrorState.Notification, True)
        If gbIsIDE Then Stop
        ' On failure the error is logged and a blank 48x48 bitmap is returned instead of Nothing.
        Return New Bitmap(48, 48)
      End Try
    End Function

  End Class

End Namespace
