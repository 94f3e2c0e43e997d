Imports System.Runtime.InteropServices

Partial Public Class MediaFoundationPlayer

    ''' <summary>
    ''' The audio renderer's activation object, handed to the output node by Play.
    ''' </summary>
    <ComImport(), Guid("7FEE9E9A-4A89-47A6-899C-B6A53A70FB67"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown)>
    Private Interface IMFActivate
    End Interface

End Class
