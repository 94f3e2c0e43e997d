' Plain stand-ins for two Windows-only services of the MP3 Player: the global keyboard hook that
' catches the media keys while the window has no focus, and the Windows master volume. Neither
' exists under Mono on Linux; the media keys still reach Form_KeyUp while the window has focus.

''' <summary>
''' Stand-in for the Windows global keyboard hook; it hooks nothing.
''' </summary>
Public Class KeyboardHook
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub

End Class

''' <summary>
''' Stand-in for the Windows master volume (0 to 100); it keeps the value it is given.
''' </summary>
Public Class SystemVolume

    Public Shared Property Volume As Integer = 100

    Public Shared Sub SetVolume(ByVal iVolume As Integer)
        Volume = iVolume
    End Sub

End Class
