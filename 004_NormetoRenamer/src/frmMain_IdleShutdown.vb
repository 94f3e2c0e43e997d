''' <summary>
''' Declares an empty class with no members, so it adds no behavior.
''' </summary>
Class frmMain_IdleShutdown

End Class
