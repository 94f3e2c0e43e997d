Option Strict On
Option Explicit On

''' <summary>
''' One queued conversion: the source path split into folder, file and bare name, plus a target
''' path derived from the profile.
''' </summary>
Public Class Job

    Private piID As Integer = 0
    Private psID As String = "0"

    Private poProfile As Profile

    Private psSource As String = ""
    Private psSourceFile As String = ""
    Private psSourceFileNoExt As String = ""
    Private psSourcePath As String = ""

    Private psTarget As String = ""
    Private psTargetFile As String = ""
    Private psTargetFileNoExt As String = ""
    Private psTargetPath As String = ""

    ''' <summary>
    ''' The profile must be set before SetSource and SetTarget run, because SetTarget reads it.
    ''' SetSource must come first, since the target is built from the source parts.
    ''' </summary>
    Public Sub New(iID As Integer, sSource As String, oProfile As Profile)
        poProfile = oProfile
        piID = iID
        psID = iID.ToString
        Me.SetSource(sSource)
        Me.SetTarget()
    End Sub

    Public Property ID As Integer
        Get
            Return Me.piID
        End Get
        Set(iValue As Integer)
            Me.piID = iValue
            Me.psID = iValue.ToString
        End Set
    End Property

    Public ReadOnly Property sID As String
        Get
            Return Me.psID
        End Get
    End Property

    Public Property Profile As Profile
        Get
            Return Me.poProfile
        End Get
        Set(value As Profile)
            Me.poProfile = value
            Me.SetTarget()
        End Set
    End Property

    Public Property Source As String
        Get
            Return Me.psSource
        End Get
        Set(sValue As String)
            Me.SetSource(sValue)
            Me.SetTarget()
        End Set
    End Property

    Public ReadOnly Property SourceFile As String
        Get
            Return Me.psSourceFile
        End Get
    End Property

    Public ReadOnly Property SourcePath As String
        Get
            Return Me.psSourcePath
        End Get
    End Property

    Public ReadOnly Property Target As String
        Get
            Return Me.psTarget
        End Get
    End Property

    Public ReadOnly Property TargetFile As String
        Get
            Return Me.psTargetFile
        End Get
    End Property

    Public ReadOnly Property TargetPath As String
        Get
            Return Me.psTargetPath
        End Get
    End Property

    ''' <summary>
    ''' When source and target are equal, reading this property adds "New_" to the target file
    ''' name and keeps it in Target and TargetFile. For example, C:\a\x.flac with TargetExt flac
    ''' becomes C:\a\New_x.flac. After that the two paths differ, so the prefix is added only
    ''' once.
    ''' </summary>
    Public ReadOnly Property CommandLine As String
        Get
            If Me.psSource = Me.psTarget Then
                Me.psTargetFile = "New_" & Me.psTargetFile
                Me.psTarget = Me.psTargetPath & Me.psTargetFile
            End If
            ' The FFMpeg command goes before the profile's command line of any ffmpeg encoder
            ' (ffmpeg.exe or /usr/bin/ffmpeg). Trim drops the joining space when either part is
            ' empty. Quoting the placeholders keeps paths with spaces as a single
            ' argument.
            If Me.poProfile.Encoder = Encoder.FFMpeg Then
                Return String.Format("{0} {1}", goOptions.FFMpegCmd, Me.poProfile.CommandLine).Trim.Replace("%SOURCE%", """" & Me.psSource & """").Replace("%TARGET%", """" & Me.psTarget & """")
            Else
                Return Me.poProfile.CommandLine.Replace("%SOURCE%", """" & Me.psSource & """").Replace("%TARGET%", """" & Me.psTarget & """")
            End If
        End Get
    End Property

    Private _Skipped As Boolean = False
    Public Property Skipped As Boolean
        Get
            Return _Skipped
        End Get
        Set(value As Boolean)
            _Skipped = value
        End Set
    End Property

    Private _Completed As Boolean = False
    Public Property Completed As Boolean
        Get
            Return _Completed
        End Get
        Set(value As Boolean)
            _Completed = value
        End Set
    End Property

    ''' <summary>
    ''' The split happens at the last directory separator. With none, the path is empty and the
    ''' file is the whole string. A file name with no dot makes Substring(0, -1) throw. Example:
    ''' C:\M\a.b.wav gives the path C:\M\, the file a.b.wav and the name a.b.
    ''' </summary>
    Public Sub SetSource(sValue As String)
        psSource = sValue
        psSourcePath = psSource.Substring(0, psSource.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1)
        psSourceFile = psSource.Substring(psSource.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1)
        psSourceFileNoExt = psSourceFile.Substring(0, psSourceFile.LastIndexOf("."))
    End Sub

    Public Sub SetTarget()
        ' This swaps everything after the last dot of the full source path. Otherwise
        ' OutputPath is joined without a separator, so it needs a trailing separator: D:\Out\
        ' + song + . + mp3.
        If Me.poProfile.OutputToSourcePath Then
            Me.psTarget = psSource.Substring(0, psSource.LastIndexOf(".") + 1) & Me.poProfile.TargetExt
        Else
            Me.psTarget = Me.poProfile.OutputPath & Me.psSourceFileNoExt & "." & Me.poProfile.TargetExt
        End If
        Me.psTargetPath = psTarget.Substring(0, psTarget.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1)
        Me.psTargetFile = psTarget.Substring(psTarget.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1)
        Me.psTargetFileNoExt = psTargetFile.Substring(0, psTargetFile.LastIndexOf("."))
    End Sub


    ''' <summary>
    ''' The copy gets its own profile copy and recomputes its target, so a "New_" prefix is not
    ''' carried over. Skipped and Completed start as False.
    ''' </summary>
    Public Function Copy() As Job
        Return New Job(piID, psSource, poProfile.Copy)
    End Function

End Class
