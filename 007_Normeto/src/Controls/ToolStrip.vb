' A tool strip with the custom drop-down renderer, a hidden grip and 24-pixel image scaling.
Imports Normeto.Graphics

Namespace Controls
Public Class ToolStrip
    Inherits Windows.Forms.ToolStrip


    <Diagnostics.DebuggerStepThrough()>
    Public Sub New()
        MyBase.New
        Renderer = New ToolStripDropDownRenderer
        GripStyle = ToolStripGripStyle.Hidden
        ImageScalingSize = New Size(24, 24)
    End Sub
End Class
End Namespace
