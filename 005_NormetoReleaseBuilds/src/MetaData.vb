''' <summary>
''' The files of a solution changed since its last good build, as frmMetadata lists them: each
''' item's Text is the file path and SubItems(1) its date.
''' </summary>
Public Class MetaData

    Public ReadOnly Property Files As New List(Of ListViewItem)

End Class
