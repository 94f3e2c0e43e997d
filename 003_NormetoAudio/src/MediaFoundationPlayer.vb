' Plays one audio file at a time through Windows Media Foundation, using a media session that the
' constructor creates and Dispose shuts down. Play resolves the file to a media source, joins each
' audio stream to an audio renderer in a topology, and starts the session. Session events come
' back asynchronously to the nested callback class, which sets the shared play state under
' _stateLock, gets the volume control once playback has started, and raises PlaybackFinished. The
' callback asks for the next event each time, so one request is always waiting until the player is
' disposed.
Imports System.Runtime.InteropServices

Partial Public Class MediaFoundationPlayer
    Implements IDisposable

    ''' <summary>
    ''' The values are set only by the session callback from incoming events, so they show the last
    ''' event seen, not the last method called.
    ''' </summary>
    Public Enum PlayStates
        Stopped = 0
        Playing = 1
        Paused = 2
    End Enum

    ''' <summary>
    ''' Raised from the session callback thread while _stateLock is held, so handlers do not run on
    ''' the caller's thread.
    ''' </summary>
    Public Event PlaybackFinished()

    Private Const MF_VERSION As Integer = &H20070

    ''' <summary>
    ''' MFStartup is called once in the constructor and balanced by MFShutdown at the end of
    ''' Dispose, after the session and source are shut down.
    ''' </summary>
    <DllImport("mfplat.dll")>
    Private Shared Function MFStartup(version As Integer, flags As Integer) As Integer
    End Function

    <DllImport("mfplat.dll")>
    Private Shared Function MFShutdown() As Integer
    End Function

    <DllImport("mf.dll")>
    Private Shared Function MFCreateMediaSession(configuration As IntPtr, <Out> ByRef session As Normeto.Audio.MediaFoundationPlayer.IMFMediaSession) As Integer
    End Function

    <DllImport("mf.dll")>
    Private Shared Function MFCreateTopology(<Out> ByRef topology As Normeto.Audio.MediaFoundationPlayer.IMFTopology) As Integer
    End Function

    <DllImport("mf.dll")>
    Private Shared Function MFCreateAudioRendererActivate(<Out> ByRef activate As Normeto.Audio.MediaFoundationPlayer.IMFActivate) As Integer
    End Function

    #Region "Class CallBack"
    ''' <summary>
    ''' Receives asynchronous session events for one owning player and reads and writes the owner's
    ''' private fields directly.
    ''' </summary>
    Private Class SessionCallback
        Implements Normeto.Audio.MediaFoundationPlayer.IMFAsyncCallback

        ''' <summary>
        ''' Set once by the constructor; Invoke reads _session, _stateLock and _disposed through it
        ''' on the callback thread.
        ''' </summary>
        Private ReadOnly _owner As MediaFoundationPlayer

        Public Sub New(owner As MediaFoundationPlayer)
            _owner = owner
        End Sub

        ''' <summary>
        ''' Both outputs are set to zero and a fixed nonzero code is returned whatever the input.
        ''' </summary>
        Public Function GetParameters(ByRef flags As Integer, ByRef queue As Integer) As Integer Implements Normeto.Audio.MediaFoundationPlayer.IMFAsyncCallback.GetParameters
            flags = 0
            queue = 0
            Return &H80004001
        End Function

        ''' <summary>
        ''' Ends the pending event request, maps the event type to a play state, then asks for the
        ''' next event; it always returns 0 to the caller, even after a failure.
        ''' </summary>
        Public Function Invoke(result As IntPtr) As Integer Implements Normeto.Audio.MediaFoundationPlayer.IMFAsyncCallback.Invoke
            Try
                ' If the session does not expose the event generator interface, the method returns
                ' without asking again, and no further events are delivered.
                Dim meg As Normeto.Audio.MediaFoundationPlayer.IMFMediaEventGenerator = TryCast(_owner._session, Normeto.Audio.MediaFoundationPlayer.IMFMediaEventGenerator)
                If meg Is Nothing Then
                    Return 0
                End If

                Dim mfev As Normeto.Audio.MediaFoundationPlayer.IMFMediaEvent = Nothing
                ' result is the handle given to this call; passing it to EndGetEvent completes the
                ' request that BeginGetEvent started.
                meg.EndGetEvent(result, mfev)

                Dim eventType As Integer = 0
                ' Because of the brackets and the ByRef Integer argument, this calls the COM
                ' event's GetType slot, not Object.GetType.
                mfev.GetType(eventType)

                ' State writes and the volume lookup run under the same lock that the State
                ' property reads under, so a reader never sees a half-finished transition.
                SyncLock _owner._stateLock
                    Select Case eventType
                        Case 103
                            _owner.pePlayState = MediaFoundationPlayer.PlayStates.Playing
                            _owner.ObtainVolumeControl()
                        Case 104
                            _owner.pePlayState = MediaFoundationPlayer.PlayStates.Paused
                        Case 105
                            _owner.pePlayState = MediaFoundationPlayer.PlayStates.Stopped
                        Case 106
                            _owner.pePlayState = MediaFoundationPlayer.PlayStates.Stopped
                        Case 107
                            _owner.pePlayState = MediaFoundationPlayer.PlayStates.Stopped
                            ' Handlers run inside the lock and before the next event request; a
                            ' blocking handler delays all later state updates.
                            _owner.RaisePlaybackFinished()
                    End Select
                End SyncLock

                ' Each BeginGetEvent delivers a single event, so the request is renewed here. If
                ' an exception is thrown before this line, the catch below renews the request
                ' unless the player has been disposed.
                _owner._session.BeginGetEvent(Me, System.IntPtr.Zero)

            Catch
                ' ignore async callback errors during teardown
                If Not _owner._disposed Then
                    ' The renewal may itself throw during teardown; that exception is swallowed so
                    ' the callback still returns 0.
                    Try
                        _owner._session.BeginGetEvent(Me, System.IntPtr.Zero)
                    Catch
                    End Try
                End If
            End Try

            ' The same value is returned on both the success path and the error path.
            Return 0
        End Function

    End Class

    #End Region

    #Region "Interfaces"
    ''' <summary>
    ''' COM binds these methods to slots by declaration order, so the order and signatures in each
    ''' interface must stay as written.
    ''' </summary>
    <ComImport(), Guid("A27003CF-2354-4F2A-8D6A-AB7CFF15437E"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown)>
    Private Interface IMFAsyncCallback
        Function GetParameters(ByRef flags As Integer, ByRef queue As Integer) As Integer
        Function Invoke(result As IntPtr) As Integer
    End Interface

    <ComImport(), Guid("2EB1E945-18B8-4139-9B1A-D5D584818530"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown)>
    Private Interface IMFClock
        Function GetTime(ByRef time As Long) As Integer
    End Interface

    <ComImport(), Guid("FA993888-4383-415A-A930-DD472A8CF6F7"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown)>
    Private Interface IMFGetService
        Function GetService(ByRef guidService As Guid, ByRef riid As Guid, <Out, MarshalAs(UnmanagedType.IUnknown)> ByRef ppvObject As Object) As Integer
    End Interface

    <ComImport(), Guid("DF598932-F10C-4E39-BBA2-C308F101DAA3"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown)>
    Private Interface IMFMediaEvent
        Function [GetType](<Out> ByRef pmet As Integer) As Integer
        Function GetStatus(<Out> ByRef phrStatus As Integer) As Integer
        Function GetValue(<Out> ByRef pv As Normeto.Audio.MediaFoundationPlayer.PropVariant) As Integer
        Function GetExtendedType(<Out> ByRef pguidExtendedType As Guid) As Integer
    End Interface

    <ComImport(), Guid("2CD2D921-C447-44A7-A13C-4ADABFC247E3"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown)>
    Private Interface IMFMediaEventGenerator
        Function GetEvent(flags As Integer, <Out> ByRef ppEvent As Normeto.Audio.MediaFoundationPlayer.IMFMediaEvent) As Integer
        Function BeginGetEvent(callback As Normeto.Audio.MediaFoundationPlayer.IMFAsyncCallback, state As IntPtr) As Integer
        Function EndGetEvent(result As IntPtr, <Out> ByRef ppEvent As Normeto.Audio.MediaFoundationPlayer.IMFMediaEvent) As Integer
        Function QueueEvent(met As Integer, guidExtendedType As Guid, hrStatus As Integer, ByRef pvValue As Normeto.Audio.MediaFoundationPlayer.PropVariant) As Integer
    End Interface

    ''' <summary>
    ''' The four event-generator methods come first because the session interface derives from the
    ''' generator and its slots begin with them.
    ''' </summary>
    <ComImport(), Guid("90377834-21D0-4DEE-8214-BA2E3E6C1127"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown)>
    Private Interface IMFMediaSession

        Function GetEvent(flags As Integer, <Out> ByRef ppEvent As Normeto.Audio.MediaFoundationPlayer.IMFMediaEvent) As Integer
        Function BeginGetEvent(callback As Normeto.Audio.MediaFoundationPlayer.IMFAsyncCallback, state As IntPtr) As Integer
        Function EndGetEvent(result As IntPtr, <Out> ByRef ppEvent As Normeto.Audio.MediaFoundationPlayer.IMFMediaEvent) As Integer
        Function QueueEvent(met As Integer, ByRef guidExtendedType As Guid, hrStatus As Integer, ByRef pvValue As Normeto.Audio.MediaFoundationPlayer.PropVariant) As Integer

        Function SetTopology(flags As Integer, topology As Normeto.Audio.MediaFoundationPlayer.IMFTopology) As Integer
        Function ClearTopologies() As Integer
        Function Start(ByRef timeFormat As Guid, ByRef startPosition As Normeto.Audio.MediaFoundationPlayer.PropVariant) As Integer
        Function Pause() As Integer
        Function [Stop]() As Integer
        Function [Close]() As Integer
        Function Shutdown() As Integer

        Function GetClock(ByRef clock As Normeto.Audio.MediaFoundationPlayer.IMFClock) As Integer

    End Interface

    <ComImport(), Guid("279A808D-AEC7-40C8-9C6B-A6B492C78A66"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown)>
    Private Interface IMFMediaSource
        Function GetEvent(flags As Integer, <Out> ByRef ppEvent As Normeto.Audio.MediaFoundationPlayer.IMFMediaEvent) As Integer
        Function BeginGetEvent(callback As Normeto.Audio.MediaFoundationPlayer.IMFAsyncCallback, state As IntPtr) As Integer
        Function EndGetEvent(result As IntPtr, <Out> ByRef ppEvent As Normeto.Audio.MediaFoundationPlayer.IMFMediaEvent) As Integer
        Function QueueEvent(met As Integer, ByRef guidExtendedType As Guid, hrStatus As Integer, ByRef pvValue As Normeto.Audio.MediaFoundationPlayer.PropVariant) As Integer
        Function GetCharacteristics(ByRef characteristics As Integer) As Integer
        Function CreatePresentationDescriptor(ByRef descriptor As Normeto.Audio.MediaFoundationPlayer.IMFPresentationDescriptor) As Integer
        Function Start(descriptor As Normeto.Audio.MediaFoundationPlayer.IMFPresentationDescriptor, ByRef timeFormat As Guid, ByRef startPosition As Normeto.Audio.MediaFoundationPlayer.PropVariant) As Integer
        Function [Stop]() As Integer
        Function Pause() As Integer
        Function Shutdown() As Integer
    End Interface

    <ComImport(), Guid("E93DCF6C-4B07-4E1E-8123-AA16ED6EADF5"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown)>
    Private Interface IMFMediaTypeHandler
        Function GetMajorType(ByRef majorType As Guid) As Integer
    End Interface

    <ComImport(), Guid("03CB2711-24D7-4DB6-A17F-F3A7A479A536"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown)>
    Private Interface IMFPresentationDescriptor
        Function GetStreamDescriptorCount(ByRef count As Integer) As Integer
        Function GetStreamDescriptorByIndex(index As Integer, ByRef selected As Boolean, ByRef descriptor As Normeto.Audio.MediaFoundationPlayer.IMFStreamDescriptor) As Integer
        Function SelectStream(index As Integer) As Integer
        Function GetUINT64(key As Guid, ByRef value As Long) As Integer
    End Interface

    <ComImport(), Guid("9D02D4C5-50B7-4E63-9B20-9C7B9E1E9E5B"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown)>
    Private Interface IMFSimpleAudioVolume
        Function SetMasterVolume(level As Single) As Integer
        Function GetMasterVolume(ByRef level As Single) As Integer
        Function SetMute(mute As Boolean) As Integer
        Function GetMute(ByRef mute As Boolean) As Integer
    End Interface

    <ComImport(), Guid("FBE5A32D-A497-4B61-BB85-97B1A848A6E3"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown)>
    Private Interface IMFSourceResolver
        ''' <summary>
        ''' source receives the object as IUnknown; Play then casts it to IMFMediaSource, which
        ''' throws if the resolved object does not support it.
        ''' </summary>
        Function CreateObjectFromURL(url As String, flags As Integer, props As IntPtr, ByRef objectType As Integer, <Out, MarshalAs(UnmanagedType.IUnknown)> ByRef source As Object) As Integer
    End Interface

    <ComImport(), Guid("56C03D9C-9DBB-45F5-AB4B-D80F47C05938"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown)>
    Private Interface IMFStreamDescriptor
        Function GetMediaTypeHandler(ByRef handler As Normeto.Audio.MediaFoundationPlayer.IMFMediaTypeHandler) As Integer
    End Interface

    <ComImport(), Guid("2CD2D921-C447-44A7-A13C-4ADABFC247E3"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown)>
    Private Interface IMFTopology
        Function AddNode(node As Normeto.Audio.MediaFoundationPlayer.IMFTopologyNode) As Integer
    End Interface

    <ComImport(), Guid("83CF873A-F6DA-4BC8-823F-BACFD55DC430"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown)>
    Private Interface IMFTopologyNode
        Function SetUnknown(key As Guid, unk As Object) As Integer
        Function SetObject(obj As Object) As Integer
        Function ConnectOutput(outputIndex As Integer, downstreamNode As Normeto.Audio.MediaFoundationPlayer.IMFTopologyNode, inputIndex As Integer) As Integer
    End Interface
    #End Region

    ''' <summary>
    ''' Fixed at 24 bytes so the struct fills the full PROPVARIANT area on 64-bit as well as 32-bit
    ''' processes.
    ''' </summary>
    <StructLayout(LayoutKind.Explicit, Size:=24)>
    Private Structure PropVariant
        <FieldOffset(0)> Public vt As Short
        <FieldOffset(2)> Public wReserved1 As Short
        <FieldOffset(4)> Public wReserved2 As Short
        <FieldOffset(6)> Public wReserved3 As Short
        ''' <summary>
        ''' p and lVal share offset 8, so writing one overwrites the other; vt says which reading
        ''' applies.
        ''' </summary>
        <FieldOffset(8)> Public p As IntPtr
        <FieldOffset(8)> Public lVal As Long
    End Structure

    ''' <summary>
    ''' Identifiers used with Type.GetTypeFromCLSID and as attribute and service keys in the calls
    ''' below.
    ''' </summary>
    Private Shared ReadOnly CLSID_MediaSession As Guid = New Guid("CFA5F8A1-6E0E-11D2-AFA7-00C04F8EEB0F")
    Private Shared ReadOnly CLSID_SourceResolver As Guid = New Guid("90D00F26-8C66-4A2C-9B5F-5D2A61B7C1F2")
    Private Shared ReadOnly CLSID_Topology As Guid = New Guid("A27003CF-2354-4F2A-8D6A-AB7CFF15437E")
    Private Shared ReadOnly CLSID_TopologyNode As Guid = New Guid("83CF873A-F6DA-4BC8-823F-BACFD55DC430")
    Private Shared ReadOnly CLSID_AudioRendererActivate As Guid = New Guid("E30629D1-27E5-11CE-875D-00608CB78066")
    Private Shared ReadOnly MFMediaType_Audio As Guid = New Guid("73647561-0000-0010-8000-00AA00389B71")
    Private Shared ReadOnly GUID_NULL As Guid = Guid.Empty
    Private Shared ReadOnly MF_TOPONODE_SOURCE As Guid = New Guid("7BE19E73-C9BF-468A-AC5A-A5E8653BEC87")
    Private Shared ReadOnly MF_TOPONODE_PRESENTATION_DESCRIPTOR As Guid = New Guid("835C58ED-E075-4BC7-BCBA-4DE000DF9AE6")
    Private Shared ReadOnly MF_TOPONODE_STREAM_DESCRIPTOR As Guid = New Guid("835C58EE-E075-4BC7-BCBA-4DE000DF9AE6")
    Private Shared ReadOnly MF_PD_DURATION As Guid = New Guid("6C990D31-BB8E-477A-8597-0D5D96FCD88A")
    Private Shared ReadOnly MF_SESSION_VOLUME As Guid = New Guid("5FAEEAE7-0290-4C31-BC64-0A88A6A8A16B")
    Private Shared ReadOnly MF_SERVICE_AUDIO_RENDERER As Guid = New Guid("87D976C8-85B2-4C6E-AD3F-84EDCFAE90B3")

    ''' <summary>
    ''' Created in the constructor and used by every playback member; it is Nothing if construction
    ''' failed before MFCreateMediaSession returned.
    ''' </summary>
    Private _session As Normeto.Audio.MediaFoundationPlayer.IMFMediaSession
    Private _resolver As Normeto.Audio.MediaFoundationPlayer.IMFSourceResolver
    Private _callback As Normeto.Audio.MediaFoundationPlayer.SessionCallback
    Private _disposed As Boolean
    ''' <summary>
    ''' Kept after Play returns so LengthMS can read the duration attribute of the file that is
    ''' loaded now.
    ''' </summary>
    Private _currentPD As Normeto.Audio.MediaFoundationPlayer.IMFPresentationDescriptor
    Private _volumeControl As Normeto.Audio.MediaFoundationPlayer.IMFSimpleAudioVolume
    ''' <summary>
    ''' Kept so the next Play and Dispose can shut down the previous source.
    ''' </summary>
    Private _mediaSource As Normeto.Audio.MediaFoundationPlayer.IMFMediaSource
    ''' <summary>
    ''' The last requested volume, already clamped, kept while no renderer control exists and
    ''' applied to the next control that ObtainVolumeControl gets.
    ''' </summary>
    Private piVolume As Single = 1.0F


    ''' <summary>
    ''' Failures do not reach the caller: the catch breaks into the debugger, and the object is
    ''' still created with any fields set after the failing step left as Nothing.
    ''' </summary>
    Public Sub New()
        Try
            CheckHR(MFStartup(MF_VERSION, 0), "MFStartup")

            CheckHR(MFCreateMediaSession(IntPtr.Zero, _session), "MFCreateMediaSession")
            ' The resolver is created from its class ID through COM activation and reused by every
            ' Play call.
            _resolver = DirectCast(Activator.CreateInstance(Type.GetTypeFromCLSID(CLSID_SourceResolver)), Normeto.Audio.MediaFoundationPlayer.IMFSourceResolver)
            _callback = New SessionCallback(Me)

            Dim meg As IMFMediaEventGenerator = TryCast(_session, IMFMediaEventGenerator)
            If meg Is Nothing Then
                ' object does not expose IMFMediaEventGenerator
            Else
                ' Starts the event chain; after this, SessionCallback.Invoke renews the request
                ' each time an event arrives.
                meg.BeginGetEvent(_callback, IntPtr.Zero)
            End If

        Catch ex As Exception
            ' No exception is rethrown, so callers find out about a failed start only when a later
            ' call fails.
            Diagnostics.Debugger.Break()

        End Try
    End Sub

    ''' <summary>
    ''' Guards pePlayState and the volume lookup between the callback thread and callers of State.
    ''' </summary>
    Private _stateLock As Object = New Object()
    Private pePlayState As PlayStates = PlayStates.Stopped

    ''' <summary>
    ''' Reads the state under the lock; a failure while reading is reported as Stopped.
    ''' </summary>
    Public ReadOnly Property State() As PlayStates
        <System.Diagnostics.DebuggerStepThrough()>
        Get
            Try
                SyncLock _stateLock
                    Return pePlayState
                End SyncLock
            Catch ex As Exception
                Return PlayStates.Stopped

            End Try
        End Get
    End Property

    ''' <summary>
    ''' Returns True once the session has been asked to start, not once audio is playing; State
    ''' changes to Playing only when the callback receives the matching event.
    ''' </summary>
    Public Function Play(filename As String) As Boolean
        Try
            ' Stopping first and shutting down the old source lets a second Play replace the
            ' current file instead of adding to it.
            Me.[Stop]()
            If _mediaSource IsNot Nothing Then
                _mediaSource.Shutdown()
                _mediaSource = Nothing
            End If

            Dim contentType As Integer = 0
            Dim source As Object = Nothing

            ' Only this call passes through CheckHR; any other failing step that throws also ends
            ' in the catch below and returns False.
            CheckHR(_resolver.CreateObjectFromURL(filename, 1, IntPtr.Zero, contentType, source), "CreateObjectFromURL")

            Dim mediaSource As IMFMediaSource = DirectCast(source, Normeto.Audio.MediaFoundationPlayer.IMFMediaSource)
            _mediaSource = mediaSource
            Dim topology As IMFTopology = Nothing
            MFCreateTopology(topology)

            Dim pd As IMFPresentationDescriptor = Nothing
            mediaSource.CreatePresentationDescriptor(pd)
            _currentPD = pd

            Dim streamCount As Integer = 0
            pd.GetStreamDescriptorCount(streamCount)

            ' Streams that are not audio are not changed in the descriptor and get no nodes; a
            ' file with no audio stream gives an empty topology.
            For i As Integer = 0 To streamCount - 1
                Dim selected As Boolean = False
                Dim sd As IMFStreamDescriptor = Nothing
                pd.GetStreamDescriptorByIndex(i, selected, sd)

                Dim handler As IMFMediaTypeHandler = Nothing
                sd.GetMediaTypeHandler(handler)

                Dim majorType As Guid = Guid.Empty
                handler.GetMajorType(majorType)

                ' Each audio stream gets its own source and renderer node pair; for example, a
                ' file with two audio streams adds four nodes.
                If majorType = MFMediaType_Audio Then
                    pd.SelectStream(i)

                    Dim sourceNode As IMFTopologyNode = DirectCast(Activator.CreateInstance(Type.GetTypeFromCLSID(CLSID_TopologyNode)), Normeto.Audio.MediaFoundationPlayer.IMFTopologyNode)
                    sourceNode.SetUnknown(MF_TOPONODE_SOURCE, mediaSource)
                    sourceNode.SetUnknown(MF_TOPONODE_PRESENTATION_DESCRIPTOR, pd)
                    sourceNode.SetUnknown(MF_TOPONODE_STREAM_DESCRIPTOR, sd)
                    topology.AddNode(sourceNode)

                    Dim outputNode As IMFTopologyNode = DirectCast(Activator.CreateInstance(Type.GetTypeFromCLSID(CLSID_TopologyNode)), Normeto.Audio.MediaFoundationPlayer.IMFTopologyNode)

                    Dim activate As IMFActivate = Nothing
                    MFCreateAudioRendererActivate(activate)
                    outputNode.SetObject(activate)
                    topology.AddNode(outputNode)

                    ' Joins output 0 of the source node to input 0 of the renderer node; without
                    ' this link the renderer would receive no data.
                    sourceNode.ConnectOutput(0, outputNode, 0)
                End If
            Next

            ' The renderer of the new topology does not exist yet, so the volume service is
            ' requested when the session reports that it has started.
            _volumeControl = Nothing
            _session.SetTopology(0, topology)

            Dim startTime As PropVariant = New PropVariant()
            startTime.vt = 0

            ' A PropVariant with vt left at 0 and a null time format GUID is passed as the start
            ' position, unlike the PositionMS setter, which passes a VT_I8 tick value.
            _session.Start(GUID_NULL, startTime)

            Return True

        Catch
            ' Any exception, including a COMException from CheckHR, is turned into False; the
            ' source already assigned to _mediaSource stays there.
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Pause and Stop only send the request; State is updated later by the callback when the
    ''' session reports the change.
    ''' </summary>
    Public Sub Pause()
        _session.Pause()
    End Sub

    Public Sub [Stop]()
        _session.Stop()
    End Sub

    ''' <summary>
    ''' Gets or sets the volume level (0.0 to 1.0)
    ''' </summary>
    Public Property Volume As Single
        Get
            ' Before the first start event arrives, or after a new Play, the getter returns the
            ' stored value rather than the renderer's level.
            If _volumeControl Is Nothing Then Return piVolume
            Dim level As Single
            _volumeControl.GetMasterVolume(level)
            Return level
        End Get

        Set(value As Single)
            ' Clamped before it is stored; for example, 1.5 is stored as 1.0 and -0.2 as 0.0.
            piVolume = Math.Max(0.0F, Math.Min(1.0F, value))
            If _volumeControl IsNot Nothing Then
                _volumeControl.SetMasterVolume(piVolume)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Returns the total length of the media in ms (milliseconds)
    ''' </summary>
    Public ReadOnly Property LengthMS() As Long
        Get
            ' Returns 0 until a Play call has created a presentation descriptor.
            If _currentPD Is Nothing Then Return 0

            Dim duration As Long = 0
            _currentPD.GetUINT64(MF_PD_DURATION, duration)
            ' The duration is treated as TimeSpan ticks of 100 ns each; for example, 1,800,000,000
            ' ticks gives 180,000 ms. Convert.ToInt32 throws OverflowException for lengths above
            ' Int32.MaxValue milliseconds.
            Return Convert.ToInt32(TimeSpan.FromTicks(duration).TotalMilliseconds)
        End Get
    End Property

    ''' <summary>
    ''' Gets or Sets the position of the media in ms (milliseconds)
    ''' </summary>
    Public Property PositionMS As Integer
        Get
            ' get the clock object
            Dim pClock As IMFClock = Nothing
            ' Asks for the session's presentation clock each time the getter runs; when no clock
            ' is returned, 0 is reported.
            _session.GetClock(pClock)

            ' get the elapsed time off of the media
            If pClock Is Nothing Then
                Return 0

            Else
                Dim llTime = New Long
                ' The clock time is read as 100 ns ticks; for example, 12,345,600 ticks becomes
                ' 1234.56 ms, which Convert.ToInt32 rounds to 1235.
                pClock.GetTime(llTime)

                ' convert into MS
                Return Convert.ToInt32(TimeSpan.FromTicks(llTime).TotalMilliseconds)
            End If
        End Get

        Set(value As Integer)
            ' Seeking restarts the session from the new position; for example, 2500 ms becomes
            ' 25,000,000 ticks in lVal.
            Dim ts As TimeSpan = TimeSpan.FromMilliseconds(value)

            Dim startPos = New PropVariant
            startPos.vt = 20 'VT_I8
            ' lVal overlays p, so setting the tick value here is the whole payload that vt 20
            ' describes.
            startPos.lVal = ts.Ticks

            _session.Start(GUID_NULL, startPos)
        End Set
    End Property

    Public ReadOnly Property PositionTime() As String
        <System.Diagnostics.DebuggerStepThrough()>
        Get
            Try
                ' PositionMS becomes whole milliseconds; hours are shown only when the total is at
                ' least one hour.
                Dim pos As New TimeSpan(0, 0, 0, 0, PositionMS)
                ' For example, 3,725,000 ms gives 1:02:05 and 65,000 ms gives 1:05; any exception
                ' falls back to 0:00.
                If Math.Truncate(pos.TotalHours) > 0 Then
                    Return String.Format("{0:0}:{1:00}:{2:00}", Math.Truncate(pos.TotalHours), pos.Minutes, pos.Seconds)
                Else
                    Return String.Format("{0:0}:{1:00}", pos.Minutes, pos.Seconds)
                End If
            Catch ex As Exception
                Return "0:00"
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Lets the nested callback raise the event, since events can only be raised from inside the
    ''' declaring class.
    ''' </summary>
    Friend Sub RaisePlaybackFinished()
        RaiseEvent PlaybackFinished()
    End Sub

    ''' <summary>
    ''' Runs on the callback thread once the session has started and the renderer exists. The
    ''' control is only kept when the call succeeds and returns an object.
    ''' </summary>
    Private Sub ObtainVolumeControl()
        ' obtain audio volume control
        Dim gs As IMFGetService = TryCast(_session, IMFGetService)
        If gs IsNot Nothing Then
            Dim obj As Object = Nothing
            ' Asks the session for the audio renderer service with the volume interface's GUID;
            ' this only works once the renderer exists, which is why the callback calls it after
            ' playback starts.
            Dim hr As Integer = gs.GetService(MF_SERVICE_AUDIO_RENDERER, GetType(Normeto.Audio.MediaFoundationPlayer.IMFSimpleAudioVolume).GUID, obj)
            If hr = 0 AndAlso obj IsNot Nothing Then
                _volumeControl = DirectCast(obj, Normeto.Audio.MediaFoundationPlayer.IMFSimpleAudioVolume)
                ' apply pending volume value
                _volumeControl.SetMasterVolume(piVolume)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Any nonzero HRESULT, positive ones included, throws a COMException that carries hr as its
    ''' ErrorCode.
    ''' </summary>
    Private Shared Sub CheckHR(hr As Integer, name As String)
        If hr <> 0 Then
            Throw New COMException(name & " failed", hr)
        End If
    End Sub

    ''' <summary>
    ''' A second call returns at once; the flag is set before teardown begins.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If _disposed Then Return
        ' Setting this first stops the callback's error path from renewing the event request while
        ' the session is shut down.
        _disposed = True

        If _session IsNot Nothing Then
            _session.Close()
            ' The session is closed before the source and the session are shut down, and
            ' MFShutdown comes last, after every Media Foundation object it serves.
            If _mediaSource IsNot Nothing Then _mediaSource.Shutdown()
            _session.Shutdown()
        End If

        MFShutdown()
    End Sub

End Class
