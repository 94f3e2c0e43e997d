' Part of the options form: it holds a nested class of default display colors and the handlers for
' SQL test results. Each SQLTested result is copied into the global database object's availability
' flag, with the call logged. When the form closes, it detaches that handler. Errors are logged,
' and the debugger breaks only when gbIsIDE is set.
Imports Normeto
Imports Normeto.Audio
Imports Normeto.Audio.Platform
Imports Normeto.Controls
Imports Normeto.Database
Imports Normeto.Debugging
Imports Normeto.Inherits
Imports Normeto.Utility

Partial Public Class frmOptions
    Inherits [Inherits].Forms.frmOptionsBase

    ''' <summary>
    ''' Each color starts from an HTML hex string parsed by ColorTranslator.FromHtml. NextColor and
    ''' LoopColor share the same default value.
    ''' </summary>
    Private Class ColorPanel
        Public Property TrackColor As Drawing.Color = Drawing.ColorTranslator.FromHtml("#F5F5F5")
        Public Property PlayingColor As Drawing.Color = Drawing.ColorTranslator.FromHtml("#EEEE00")
        Public Property PlayedColor As Drawing.Color = Drawing.ColorTranslator.FromHtml("#AAAAAA")
        Public Property NextColor As Drawing.Color = Drawing.ColorTranslator.FromHtml("#0080ff")
        Public Property LoopColor As Drawing.Color = Drawing.ColorTranslator.FromHtml("#0080ff")
        Public Property QuickQueueColor As Drawing.Color = Drawing.ColorTranslator.FromHtml("#ff8000")
        Public Property BookmarkColor As Drawing.Color = Drawing.ColorTranslator.FromHtml("#008000")
        Public Property ErrorColor As Drawing.Color = Drawing.ColorTranslator.FromHtml("#ff0000")
    End Class

#Region " SQL Testing "
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub SQLTested_Event(sender As Object, e As SQLTestResultEventArgs)
        Try
            goLog.StartProc($"frmOptions.SQLTested_Event({e.Result})")
            ' The test result is assigned as is, so a false result marks the database unavailable.
            goDatabase.Available = e.Result
            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc(oError:=ex)
            If gbIsIDE Then Stop
        End Try
    End Sub

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub SQLTested_RemoveHandler(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            goLog.StartProc("frmOptions.SQLTested_RemoveHandler()")
            ' Detaching on FormClosing keeps later SQLTested results from reaching this closed
            ' form.
            RemoveHandler SQLTested, AddressOf SQLTested_Event
            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc(oError:=ex)
            If gbIsIDE Then Stop
        End Try
    End Sub
#End Region

End Class
