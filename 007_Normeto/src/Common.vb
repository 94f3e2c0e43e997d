''' <summary>
''' Holds process-wide globals: debugger-detection flags, a database-writable flag, and one shared
''' log named after the executing assembly.
''' </summary>
Module Common
#Region "Declarations"
  Public gbIsIDE As Boolean = Debugger.IsAttached
  Public gbIsDeveloper As Boolean = gbIsIDE
  Public gbIsDBWritable As Boolean = True

  Public goLog As New Normeto.Debugging.LogFile(Normeto.Debugging.LogVerbosity.Compact, False, False, True, "", False, "", "", "", "", System.Reflection.Assembly.GetExecutingAssembly().GetName().Name)
#End Region
End Module
