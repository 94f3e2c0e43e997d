' Holds one encoder profile: the encoder's executable path and command line, its window style,
' where output goes, source and target extensions, a display name, an image index and a key. A
' profile starts empty and is filled through its properties, parsed from an XML element, read from
' the current user's registry under Profiles/key, or duplicated with Copy, while ToXML and ToJSON
' turn it into text through the Serializer. The Encoder kind has no setter: the EncoderPath setter
' derives it, and the parsing constructor, Load and Copy all assign EncoderPath through that
' setter so kind and path agree.
Imports Newtonsoft.Json

Imports Normeto.Debugging
Imports Normeto.Core.Serializer

<Serializable(), JsonObject()>
Public Class Profile

  Private psName As String = ""
  ''' <summary>
  ''' Changed only by the EncoderPath setter; Other agrees with the empty default path, which
  ''' matches neither encoder name.
  ''' </summary>
  Private peEncoder As Encoder = Encoder.Other
  Private psEncoderPath As String = ""
  Private peEncoderWindowStyle As System.Diagnostics.ProcessWindowStyle = ProcessWindowStyle.Normal
  Private psCommandLine As String = ""
  Private piImageIndex As Integer = 0
  Private psKey As String = ""
  Private psOutputPath As String = ""
  Private pbOutputToSourcePath As Boolean = True
  Private psSourceExt As String = ""
  Private psTargetExt As String = ""

  Public Property CommandLine As String
    <DebuggerStepThrough()>
    Get
      Return Me.psCommandLine
    End Get
    <DebuggerStepThrough()>
    Set(ByVal value As String)
      Me.psCommandLine = value
    End Set
  End Property
  ''' <summary>
  ''' Left out of XML and JSON output, as it has no setter and follows from EncoderPath.
  ''' </summary>
  <System.Xml.Serialization.XmlIgnore(), JsonIgnore()>
  Public ReadOnly Property Encoder As Encoder
    <DebuggerStepThrough()>
    Get
      Return Me.peEncoder
    End Get
  End Property
  Public Property EncoderPath As String
    <DebuggerStepThrough()>
    Get
      Return Me.psEncoderPath
    End Get
    <DebuggerStepThrough()>
    Set(ByVal value As String)
      Me.psEncoderPath = value
      ' The test ignores case and looks anywhere in the path, and ffmpeg is checked first, so
      ' C:\Tools\ffmpeg\flac.exe gives FFMpeg while C:\Tools\Flac.exe gives FLAC. The value must
      ' not be Nothing, since ToLower is called on it.
      If Me.psEncoderPath.ToLower.Contains("ffmpeg") Then
        Me.peEncoder = Encoder.FFMpeg
      ElseIf Me.psEncoderPath.ToLower.Contains("flac") Then
        Me.peEncoder = Encoder.FLAC
      Else
        Me.peEncoder = Encoder.Other
      End If
    End Set
  End Property
  Public Property EncoderWindowStyle As System.Diagnostics.ProcessWindowStyle
    <DebuggerStepThrough()>
    Get
      Return Me.peEncoderWindowStyle
    End Get
    <DebuggerStepThrough()>
    Set(ByVal value As System.Diagnostics.ProcessWindowStyle)
      Me.peEncoderWindowStyle = value
    End Set
  End Property
  Public Property ImageIndex As Integer
    <DebuggerStepThrough()>
    Get
      Return Me.piImageIndex
    End Get
    <DebuggerStepThrough()>
    Set(ByVal value As Integer)
      Me.piImageIndex = value
    End Set
  End Property
  Public Property Key As String
    <DebuggerStepThrough()>
    Get
      Return Me.psKey
    End Get
    <DebuggerStepThrough()>
    Set(ByVal value As String)
      Me.psKey = value
    End Set
  End Property
  Public Property Name As String
    <DebuggerStepThrough()>
    Get
      Return Me.psName
    End Get
    <DebuggerStepThrough()>
    Set(ByVal value As String)
      Me.psName = value
    End Set
  End Property
  Public Property OutputPath As String
    <DebuggerStepThrough()>
    Get
      Return Me.psOutputPath
    End Get
    <DebuggerStepThrough()>
    Set(ByVal value As String)
      Me.psOutputPath = value
    End Set
  End Property
  Public Property OutputToSourcePath As Boolean
    <DebuggerStepThrough()>
    Get
      Return Me.pbOutputToSourcePath
    End Get
    <DebuggerStepThrough()>
    Set(ByVal value As Boolean)
      Me.pbOutputToSourcePath = value
    End Set
  End Property
  Public Property SourceExt As String
    <DebuggerStepThrough()>
    Get
      Return Me.psSourceExt
    End Get
    <DebuggerStepThrough()>
    Set(ByVal value As String)
      Me.psSourceExt = value
    End Set
  End Property
  Public Property TargetExt As String
    <DebuggerStepThrough()>
    Get
      Return Me.psTargetExt
    End Get
    <DebuggerStepThrough()>
    Set(ByVal value As String)
      Me.psTargetExt = value
    End Set
  End Property

  <DebuggerStepThrough()>
  Public Sub New()
  End Sub
  ''' <summary>
  ''' Fields are set directly, except EncoderPath, which goes through its setter so Encoder is
  ''' derived. Key comes from the root element's name.
  ''' </summary>
  <DebuggerStepThrough()>
  Public Sub New(ByVal sProfileXML As String)
    ' Any failure, from parsing or from a conversion, is logged, pauses at Stop when gbIsIDE is
    ' set, and is then rethrown with its original stack trace.
    Try
      goLog.StartProc(String.Format("Profile.New({0})", sProfileXML))

      ' The text must be a single well-formed element; for <Mp3><Name>MP3</Name></Mp3> Key becomes
      ' Mp3 and Name MP3, and only the first child of each name directly under the root is read.
      Dim oRoot As System.Xml.Linq.XElement = System.Xml.Linq.XElement.Parse(sProfileXML)

      Me.psKey = oRoot.Name.ToString
      ' A missing element keeps the field's default: empty text, True for the Boolean and 0
      ' for the integers.
      Me.EncoderPath = If(oRoot.Elements("EncoderPath").Value, "")
      Me.psCommandLine = If(oRoot.Elements("CommandLine").Value, "")
      Me.psName = If(oRoot.Elements("Name").Value, "")
      Me.psOutputPath = If(oRoot.Elements("OutputPath").Value, "")
      Me.psSourceExt = If(oRoot.Elements("SourceExt").Value, "")
      Me.psTargetExt = If(oRoot.Elements("TargetExt").Value, "")
      ' Text other than True or False throws, and the exception is passed on to the caller.
      Me.pbOutputToSourcePath = Convert.ToBoolean(If(oRoot.Elements("OutputToSourcePath").Value, "True"))
      ' The element must hold a number, such as 2 for Minimized; the enum name as text fails in
      ' Convert.ToInt32, and the cast does no range check, so 9 is kept as an undefined value.
      Me.peEncoderWindowStyle = CType(Convert.ToInt32(oRoot.Elements("EncoderWindowStyle").Value), System.Diagnostics.ProcessWindowStyle)
      Me.piImageIndex = Convert.ToInt32(oRoot.Elements("ImageIndex").Value)
      oRoot = Nothing
      goLog.StopProc("", Nothing, ErrorState.None, True)
    Catch ex As Exception
      goLog.StopProc("", ex, ErrorState.None, True)
      If gbIsIDE Then Stop
      Throw
    End Try
  End Sub

  <DebuggerStepThrough()>
  Public Function Copy() As Profile
    ' Goes through the public setters, so Encoder is recomputed from the copied path instead of
    ' being copied; every field is a string, Boolean, Integer or enum, so the copy shares nothing
    ' mutable with this instance.
    Try
      Return New Profile With {
        .Name = Me.psName,
        .EncoderPath = Me.psEncoderPath,
        .CommandLine = Me.psCommandLine,
        .Key = Me.psKey,
        .OutputPath = Me.psOutputPath,
        .SourceExt = Me.psSourceExt,
        .TargetExt = Me.psTargetExt,
        .OutputToSourcePath = Me.pbOutputToSourcePath,
        .EncoderWindowStyle = Me.peEncoderWindowStyle,
        .ImageIndex = Me.piImageIndex
      }
    Catch ex As Exception
      ' On failure the error is logged and Nothing is returned, so callers must check the result.
      goLog.StartStopProc("Profile.Copy()", "", ex, ErrorState.None, True)
      If gbIsIDE Then Stop
      Return Nothing
    End Try
  End Function

  ''' <summary>
  ''' Reads the profile stored under Profiles/sKey, where frmOptions saves it.
  ''' </summary>
  Public Shared Function Load(sKey As String) As Profile
    ' Key comes from the argument, not from the store; the other defaults match the field defaults
    ' except EncoderWindowStyle, so an empty subkey gives New() with Key set and a Hidden window.
    Dim sPath As String = "Profiles/" & sKey
    ' EncoderWindowStyle defaults to 1, which is ProcessWindowStyle.Hidden. A non-numeric
    ' ImageIndex makes Convert.ToInt32 throw, and frmMain.LoadProfiles then leaves the remaining
    ' profiles unloaded.
    Return New Profile With {
      .CommandLine = Registry.GetKey("CommandLine", "", sPath, BaseKeys.CurrentUser), .EncoderPath = Registry.GetKey("EncoderPath", "", sPath, BaseKeys.CurrentUser),
      .EncoderWindowStyle = CType(Registry.GetKeyI("EncoderWindowStyle", 1, sPath, BaseKeys.CurrentUser), System.Diagnostics.ProcessWindowStyle),
      .ImageIndex = Convert.ToInt32(Registry.GetKey("ImageIndex", "0", sPath, BaseKeys.CurrentUser)), .Key = sKey,
      .Name = Registry.GetKey("Name", "", sPath, BaseKeys.CurrentUser), .OutputPath = Registry.GetKey("OutputPath", "", sPath, BaseKeys.CurrentUser),
      .OutputToSourcePath = Registry.GetKeyB("OutputToSourcePath", True, sPath, BaseKeys.CurrentUser), .SourceExt = Registry.GetKey("SourceExt", "", sPath, BaseKeys.CurrentUser),
      .TargetExt = Registry.GetKey("TargetExt", "", sPath, BaseKeys.CurrentUser)
    }
  End Function

  <DebuggerStepThrough()>
  Public Function ToXML(Optional bTerse As Boolean = False) As String
    ' The Using block disposes the Serializer even on the early Return; frmProfilePort always
    ' passes True for bTerse. A failure is logged and yields an empty string, not an exception.
    Try
      goLog.StartProc(String.Format("Profile.ToXML([{0}])", Me.psName))
      Using oSer As New Serializer(Nothing)
        Dim sXML As String = oSer.ToXML(Of Profile)(Me, bTerse)
        goLog.StopProc("", Nothing, ErrorState.None, True)
        Return sXML
      End Using
    Catch ex As Exception
      goLog.StopProc("", ex, ErrorState.None, True)
      If gbIsIDE Then Stop
      Return ""
    End Try
  End Function
  <DebuggerStepThrough()>
  Public Function ToJSON() As String
    ' Same pattern as ToXML; frmProfilePort joins the empty result from a failure too, so a
    ' failing second profile leaves a trailing comma and line break in the text.
    Try
      goLog.StartProc(String.Format("Profile.ToJSON([{0}])", Me.psName))
      Using oSer As New Serializer(Nothing)
        Dim sJSON As String = oSer.ToJSON(Of Profile)(Me)
        goLog.StopProc("", Nothing, ErrorState.None, True)
        Return sJSON
      End Using
    Catch ex As Exception
      goLog.StopProc("", ex, ErrorState.None, True)
      If gbIsIDE Then Stop
      Return ""
    End Try
  End Function

End Class
