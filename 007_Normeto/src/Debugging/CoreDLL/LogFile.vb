' Wraps the shared application log held in Common.goLog, so that a process either configures and
' starts its own log or adopts a parent's log object. StartLog must run before StopLog or Dispose.
' A shared flag records which case applied, so only a log this class started gets stopped and
' disposed. The console-app setting is copied onto the shared log as well.
Imports Normeto.Utilities
Imports System.Data.SqlClient
Imports System.Security
Imports Normeto.Core
Imports Normeto.Networking

Namespace Debugging.CoreDLL
Public Class LogFile : Implements IDisposable
   Private Shared pbIsConsoleApp As Boolean = False

   ''' <summary>
   ''' Stays True unless a parent log is adopted, and it gates every stop and dispose.
   ''' </summary>
   Private Shared pbCloseLog As Boolean = True

   Public Shared Property IsConsoleApp As Boolean
      <DebuggerStepThrough>
      Get
         Return pbIsConsoleApp
      End Get
      <DebuggerStepThrough>
      Set(value As Boolean)
         pbIsConsoleApp = value
         Common.goLog.IsConsoleApp = value
      End Set
   End Property

   <DebuggerStepThrough>
   Public Shared Sub StartLog(ByVal bIsDeveloper As Boolean, Optional ByVal eVerbosity As LogVerbosity = LogVerbosity.Compact,
                              Optional ByVal bIsConsoleApp As Boolean = False, Optional ByVal sLogPath As String = "",
                              Optional ByVal oParentLog As Debugging.LogFile = Nothing)
      Common.gbIsDeveloper = bIsDeveloper

      pbIsConsoleApp = bIsConsoleApp

      If (oParentLog Is Nothing) Then
         ' An empty path keeps the log's current path.
         If (sLogPath.Length > 0) Then Common.goLog.LogPath = sLogPath
         Common.goLog.LogVerbosity = eVerbosity
         Common.goLog.IsConsoleApp = bIsConsoleApp
         Common.goLog.StartLog("ApplicationEvents.Main()")
         Common.goLog.StopProc("", Nothing, ErrorState.Notification)
      Else
         ' The parent's owner closes this log, so the later StopLog and Dispose calls leave it
         ' open.
         pbCloseLog = False

         Common.goLog = oParentLog
      End If
   End Sub

   <DebuggerStepThrough>
   Public Shared Sub StopLog()
      If pbCloseLog Then
         Common.goLog.StopLog()

         Common.goLog.Dispose()
      End If
   End Sub

   Private disposedValue As Boolean

   <DebuggerStepThrough>
   Protected Overridable Sub Dispose(ByVal bDisposing As Boolean)
      ' After the first call, further Dispose calls do nothing.
      If disposedValue Then Exit Sub

      If (bDisposing) Then
         ' Unlike StopLog, this also skips the stop when no shared log is set.
         If pbCloseLog AndAlso Common.goLog IsNot Nothing Then
            Common.goLog.StopLog()

            Common.goLog.Dispose()
         End If
      End If

      disposedValue = True
   End Sub

   <DebuggerStepThrough>
   Public Sub Dispose() Implements IDisposable.Dispose
      Dispose(True)

      GC.SuppressFinalize(Me)
   End Sub
End Class
End Namespace
