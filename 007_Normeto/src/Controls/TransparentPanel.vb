' Panel is a double-buffered base class. TransparentPanel adds a transparent extended window style
' and skips background painting, so whatever lies beneath shows through.
Namespace Controls
Public Class Panel
    Inherits Windows.Forms.Panel

    <Diagnostics.DebuggerStepThrough()>
    Public Sub New()
        MyBase.New
        DoubleBuffered = True
    End Sub
End Class

Public Class TransparentPanel
    Inherits Panel

    Public Sub New()
        MyBase.New
    End Sub

    Protected Overrides ReadOnly Property CreateParams As CreateParams
        <Diagnostics.DebuggerStepThrough()>
        Get
            Dim cpParameters As CreateParams = MyBase.CreateParams
            ' &H20 is WS_EX_TRANSPARENT, which paints this window after the sibling windows
            ' beneath it.
            cpParameters.ExStyle = cpParameters.ExStyle Or &H20
            Return cpParameters
        End Get
    End Property

    <Diagnostics.DebuggerStepThrough()>
    Protected Overrides Sub OnPaintBackground(ByVal e As System.Windows.Forms.PaintEventArgs)
    End Sub
End Class
End Namespace
