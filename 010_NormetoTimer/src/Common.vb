Imports Normeto.Debugging

Module Common

    Public goOptions As New Options
    Public goLog As New LogFile(LogVerbosity.Normal, False, False, True, "", False, "", "", "", "", "")

    ''' <summary>
    ''' Stop statements in error handlers run only under a debugger.
    ''' </summary>
    Public gbIsIDE As Boolean = Diagnostics.Debugger.IsAttached

    ''' <summary>
    ''' frmMain's one timer counts down while Active and waits for idle shutdown while Idle.
    ''' </summary>
    Public Enum IdleMode
        Idle
        Active
    End Enum

End Module
