' Holds program-wide shared state as public module fields: a dictionary of profiles keyed by
' string, one options object, a log file, and flags set from whether a debugger is attached.
Option Explicit On
Option Strict On
Option Infer On

Imports System.Reflection
Imports Normeto.Core
Imports Normeto.Core.Settings
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Imports System.Diagnostics
Imports MCS = Normeto.Core.Serializer

Module Common

#Region "Global Declarations"
    Public goProfiles As New Dictionary(Of String, Profile)
    Public goOptions As New Options
    Public goLog As New Normeto.Debugging.LogFile(Normeto.Debugging.LogVerbosity.Normal, False, False, True, "", False, "", "", "", "", "")

    Public gbIsIDE As Boolean = Debugger.IsAttached
    ''' <summary>
    ''' Starts as a copy of gbIsIDE, but being a separate public field it can be changed on its own
    ''' later.
    ''' </summary>
    Public gbIsDeveloper As Boolean = gbIsIDE

#End Region


End Module
