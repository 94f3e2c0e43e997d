Imports Normeto.Debugging

''' <summary>
''' Program-wide objects of the MP3 Player, shared by the forms and the application events.
''' </summary>
Module Common

    Public goLog As New LogFile(LogVerbosity.Compact, False, False, True, "")
    Public goOptions As New Options
    Public goDatabase As Normeto.Database.SQLServer
    Public goPlayer As Normeto.Audio.Player
    Public goTracks As New Tracks

    ''' <summary>
    ''' Stop statements in error handlers run only under a debugger.
    ''' </summary>
    Public gbIsIDE As Boolean = Diagnostics.Debugger.IsAttached
    Public gbIsDeveloper As Boolean = gbIsIDE
    Public gbSearching As Boolean = False

End Module
