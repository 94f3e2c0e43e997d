' A dark flat button, 95 by 40 pixels, that places its image at the middle left, before the text.
Namespace Controls
Public Class Button
    Inherits Windows.Forms.Button

    <Diagnostics.DebuggerStepThrough()>
    Public Sub New()
        MyBase.New()
        BackColor = Color.FromArgb(64, 64, 64)
        FlatStyle = Windows.Forms.FlatStyle.Flat
        Size = New Size(95, 40)
        TextImageRelation = TextImageRelation.ImageBeforeText
        ImageAlign = ContentAlignment.MiddleLeft
    End Sub
End Class
End Namespace
