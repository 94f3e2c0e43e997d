Option Infer Off
Option Explicit On
Option Strict On

''' <summary>
''' Each flag defaults to True, so a new instance has every one of these eight items switched on
''' until a caller clears it.
''' </summary>
Public Class TrayIconItems
	Public Bookmark As Boolean = True
	Public Delete As Boolean = True
	Public Exclude As Boolean = True
	Public ExcludeAlbum As Boolean = True
	Public ExcludeArtist As Boolean = True
	Public OpenFolder As Boolean = True
	Public SkipAlbum As Boolean = True
	Public SkipArtist As Boolean = True
End Class

''' <summary>
''' Only stores values and runs no logic: nothing here counts Remaining down or carries out Action.
''' </summary>
Public Class SleepTimerOptions

	Public Enum SleepTimerOptionsActions
		[Stop] = 0
		Close = 1
		Sleep = 2
		Logoff = 3
		Shutdown = 4
		DelSystem32 = 5
		Fade = 6
	End Enum

	Public Property Enabled As Boolean = False
	Public Property Type As Int32 = 0
	Public Property HourValue As Int32 = 0
	Public Property MinuteValue As Int32 = 0
	Public Property Remaining As Int32 = 0
	Public Property Action As SleepTimerOptionsActions = SleepTimerOptionsActions.Stop

End Class

''' <summary>
''' Wraps a Queue(Of Track) and adds lookup and removal by track ID, which the plain queue lacks.
''' </summary>
Public Class TrackQueue
	Private poQueue As Queue(Of Track)
	Public Sub New()
		poQueue = New Queue(Of Track)
	End Sub
	Public ReadOnly Property Count As Int32
		<DebuggerStepThrough()>
		Get
			Return poQueue.Count
		End Get
	End Property
	<DebuggerStepThrough()>
	Public Sub Push(ByVal oTrack As Track)
		poQueue.Enqueue(oTrack)
	End Sub
	<DebuggerStepThrough()>
	Public Sub Push(ByVal oTracks() As Track)
		For Each oTrack As Track In oTracks
			poQueue.Enqueue(oTrack)
		Next
	End Sub
	<DebuggerStepThrough()>
	Public Sub Push(ByVal oTracks As List(Of Track))
		For Each oTrack As Track In oTracks
			poQueue.Enqueue(oTrack)
		Next
	End Sub
	<DebuggerStepThrough()>
	Public Function Pop() As Track
		Return poQueue.Dequeue
	End Function
	<DebuggerStepThrough()>
	Public Function Pop(ByVal iItems As Int32) As List(Of Track)
		Dim oTracks As New List(Of Track)
		For iIndex As Int32 = 1 To iItems
			oTracks.Add(poQueue.Dequeue)
		Next
		Return oTracks
	End Function
	<DebuggerStepThrough()>
	Public Function Peek() As Track
		Return poQueue.Peek
	End Function
	<DebuggerStepThrough()>
	Public Function Contains(ByVal oTrack As Track) As Boolean
		Dim iTrackID As Int32 = oTrack.ID
		For Each oQTrack As Track In poQueue
			If oQTrack.ID = iTrackID Then
				Return True
			End If
		Next
		Return False
	End Function
	<DebuggerStepThrough()>
	Public Function Contains(ByVal iTrackID As Int32) As Boolean
		For Each oQTrack As Track In poQueue
			If oQTrack.ID = iTrackID Then
				Return True
			End If
		Next
		Return False
	End Function
	<DebuggerStepThrough()>
	Public Sub Remove(ByVal oTrack As Track)
		Dim aoTracks(0 To poQueue.Count - 1) As Track
		poQueue.CopyTo(aoTracks, 0)
		poQueue.Clear()
		For Each oQTrack As Track In aoTracks
			If Not (oQTrack.ID = oTrack.ID) Then
				poQueue.Enqueue(oQTrack)
			End If
		Next
	End Sub
	<DebuggerStepThrough()>
	Public Function ToArray() As Track()
		Return poQueue.ToArray
	End Function
	<DebuggerStepThrough()>
	Public Function ToList() As List(Of Track)
		Dim oRet As New List(Of Track)
		oRet.AddRange(poQueue.ToArray)
		Return oRet
	End Function
	<DebuggerStepThrough()>
	Public Function CopyTo() As TrackQueue
		Dim colNewQueue As New TrackQueue
		colNewQueue.Push(poQueue.ToArray)
		Return colNewQueue
	End Function
	<DebuggerStepThrough()>
	Public Sub Clear()
		Me.poQueue.Clear()
	End Sub
End Class

''' <summary>
''' Bounded queue of unique IDs: duplicates are ignored and the oldest ID is dropped once the count
''' passes the limit.
''' </summary>
Public Class RollingQueue
	Inherits Queue(Of Int32)
	Private piLimit As Int32 = 0
	''' <summary>
	''' The limit defaults to 10.
	''' </summary>
	Public Sub New(Optional ByVal iArtists As Int32 = 10)
		piLimit = iArtists
	End Sub
	Public Sub New(ByVal iArtists As Int32, ByVal iGenres As Int32)
		piLimit = iArtists
	End Sub
	''' <summary>
	''' A repeat ID is not moved to the back. With a limit of 2, pushing 5, 6, 5, 7 gives [5,6],
	''' still [5,6], then [5,6,7], which is trimmed to [6,7].
	''' </summary>
	Public Overloads Sub Push(ByVal iID As Int32)
		If Not MyBase.Contains(iID) Then
			MyBase.Enqueue(iID)
		End If
		If MyBase.Count > piLimit Then
			MyBase.Dequeue()
		End If
	End Sub
	Public Overloads Function Pop() As Int32
		Return MyBase.Dequeue
	End Function
End Class

''' <summary>
''' Rolling stack of specified limit.
''' </summary>
Public Class RollingStack(Of T)
	''' <summary>
	''' Index 0 holds the newest item in LIFO order and the oldest in FIFO order.
	''' </summary>
	Private poStack As List(Of T)
	Private piLimit As Int32 = 10
	Private peOrder As RollingStackOrder = RollingStackOrder.LIFO

	' Properties
	Public ReadOnly Property Count As Int32
		<DebuggerStepThrough()>
		Get
			Return poStack.Count
		End Get
	End Property
	Public Property Order As RollingStackOrder
		Get
			Return peOrder
		End Get
		Set
			peOrder = Value
		End Set
	End Property
	''' <summary>
	''' Returns the live internal list, so changes made through it skip Truncate and the limit.
	''' </summary>
	Public ReadOnly Property Values As List(Of T)
		<DebuggerStepThrough()>
		Get
			Return poStack
		End Get
	End Property

	' Constructors
	<DebuggerStepThrough()>
	Public Sub New()
		' Capacity is limit + 1 because Push adds one item before Truncate trims the list back.
		poStack = New List(Of T)(piLimit + 1)
	End Sub
	<DebuggerStepThrough()>
	Public Sub New(ByVal iLimit As Int32)
		piLimit = iLimit
		poStack = New List(Of T)(piLimit + 1)
	End Sub
	<DebuggerStepThrough()>
	Public Sub New(ByVal eOrder As RollingStackOrder)
		poStack = New List(Of T)(piLimit + 1)
		peOrder = eOrder
	End Sub
	<DebuggerStepThrough()>
	Public Sub New(ByVal iLimit As Int32, ByVal eOrder As RollingStackOrder)
		piLimit = iLimit
		peOrder = eOrder
		poStack = New List(Of T)(piLimit + 1)
	End Sub
	<DebuggerStepThrough()>
	Public Sub New(ByVal oValues As List(Of T))
		poStack = New List(Of T)(oValues.Count)
		For Each iValue As T In oValues
			Select Case peOrder
				Case RollingStackOrder.LIFO
					poStack.Insert(0, iValue)
				Case RollingStackOrder.FIFO
					poStack.Add(iValue)
			End Select
		Next
		Me.Truncate()
	End Sub

	<DebuggerStepThrough()>
	Public Sub Push(ByVal iValue As T)
		Select Case peOrder
			Case RollingStackOrder.LIFO
				poStack.Insert(0, iValue)
			Case RollingStackOrder.FIFO
				poStack.Add(iValue)
		End Select
		Me.Truncate()
	End Sub
	<DebuggerStepThrough()>
	Public Sub Push(ByVal iValues() As T)
		For Each iValue As T In iValues
			Select Case peOrder
				Case RollingStackOrder.LIFO
					poStack.Insert(0, iValue)
				Case RollingStackOrder.FIFO
					poStack.Add(iValue)
			End Select
		Next
		Me.Truncate()
	End Sub
	<DebuggerStepThrough()>
	Public Function Pop() As T
		Dim iRet As T
		Select Case peOrder
			Case RollingStackOrder.LIFO
				iRet = poStack(0)
				poStack.RemoveAt(0)
			Case RollingStackOrder.FIFO
				iRet = poStack(poStack.Count - 1)
				poStack.RemoveAt(poStack.Count - 1)
		End Select

		Return iRet
	End Function
	<DebuggerStepThrough()>
	Public Function Peek() As T
		Dim iRet As T
		Select Case peOrder
			Case RollingStackOrder.LIFO
				iRet = poStack(0)
			Case RollingStackOrder.FIFO
				iRet = poStack(poStack.Count - 1)
		End Select

		Return iRet
	End Function
	<DebuggerStepThrough()>
	Public Sub Remove(ByVal iValue As T)
		poStack.Remove(iValue)
	End Sub
	<DebuggerStepThrough()>
	Public Function Contains(ByVal iValue As T) As Boolean
		Return poStack.Contains(iValue)
	End Function
	<DebuggerStepThrough()>
	Public Sub RemoveAt(ByVal iIndex As Int32)
		poStack.RemoveAt(iIndex)
	End Sub
	<DebuggerStepThrough()>
	Public Function ToArray() As T()
		Return poStack.ToArray
	End Function
	<DebuggerStepThrough()>
	Public Sub Clear()
		poStack.Clear()
	End Sub

	' Private
	Private Sub Truncate()
		Do While Me.poStack.Count > Me.piLimit
			Select Case peOrder
				Case RollingStackOrder.LIFO
					poStack.RemoveAt(Me.poStack.Count - 1)
				Case RollingStackOrder.FIFO
					poStack.RemoveAt(0)
			End Select
		Loop
	End Sub
End Class

#Region "Track, Tracks"
''' <summary>
'''  Holds information about a music track when playing music.
''' </summary>
Public Class Track

	''' <summary>
	''' piID and psID are kept in step by the ID setter, so sID never has to convert the number
	''' again.
	''' </summary>
	Private piID As Int32 = 0
	Private psID As String = "0"

	' Properites
	Public Property AlbumID As Int32 = 0
	Public Property ArtistID As Int32 = 0
	Public Property GenreID As Int32 = 0
	Public Property ID As Int32
		Get
			Return Me.piID
		End Get
		Set(value As Int32)
			Me.piID = value
			Me.psID = value.ToString
		End Set
	End Property
	Public ReadOnly Property sID As String
		Get
			Return Me.psID
		End Get
	End Property
	Public Property Index As Int32 = -1
	Public Property Album As String = ""
	Public Property Artist As String = ""
	Public Property Bookmarked As Boolean = False
	Public Property Deleted As Boolean = False
	Private piDuration As Int32 = 0
	Private psDurationTime As String = "0:00"
	''' <summary>
	''' Duration is in milliseconds. The setter also rebuilds DurationTime, so both must be set
	''' through this property.
	''' </summary>
	Public Property Duration As Int32
		<DebuggerStepThrough()>
		Get
			Return piDuration
		End Get
		<DebuggerStepThrough()>
		Set(value As Int32)
			piDuration = value
			' Hours come from the truncated TotalHours, not Hours, so lengths of a day or more
			' keep counting up. 3,725,000 ms gives "01:02:05", 185,000 ms gives "03:05", and 25
			' hours gives "25:00:00".
			Dim oTime As New TimeSpan(0, 0, 0, 0, piDuration)
			If Math.Truncate(oTime.TotalHours) > 0 Then
				psDurationTime = $"{Math.Truncate(oTime.TotalHours):00}:{oTime.Minutes:00}:{oTime.Seconds:00}"
			Else
				psDurationTime = $"{oTime.Minutes:00}:{oTime.Seconds:00}"
			End If
		End Set
	End Property
	Public ReadOnly Property DurationTime As String
		<DebuggerStepThrough()>
		Get
			Return Me.psDurationTime
		End Get
	End Property
	Public Property FileName As String = ""
	Public Property Genre As String = ""
	Public Property Played As Boolean = False
	Public Property PlayedOn As String = ""
	Public Property PlayCount As Int32 = 0
	Public Property Missing As Boolean = False
	Public Property Title As String = ""
	Public Property TrackNumber As Int32 = 0
	Public Property Volume As Int32 = 0

	<DebuggerStepThrough()>
	Public Function Copy() As Track
		Return New Track With {
			.ID = ID,
			.Index = Index,
			.Album = Album,
			.AlbumID = AlbumID,
			.Artist = Artist,
			.ArtistID = ArtistID,
			.Bookmarked = Bookmarked,
			.Deleted = Deleted,
			.Duration = Duration,
			.FileName = FileName,
			.Genre = Genre,
			.Played = Played,
			.PlayedOn = PlayedOn,
			.PlayCount = PlayCount,
			.Missing = Missing,
			.Title = Title,
			.TrackNumber = TrackNumber,
			.Volume = Volume
		}
	End Function

End Class

''' <summary>
'''  Holds coleclion of tracks.
''' </summary>
Public Class Tracks
	Inherits System.Collections.CollectionBase

	'Private Storage
	Private pePlayGroupID As PlayGroups = PlayGroups.None
	Private piPlayListID As Int32 = -1
	Private piBookmarkCount As Int32 = 0
	Private piUnplayedCount As Int32 = 0
	Private poCurrentTrack As New Track
	Private poLoopTrack As New Track
	Private poNextTrack As New Track
	Private poPlayingTrack As New Track
	Private poQuickQueue As New TrackQueue
	''' <summary>
	''' History keeps the last 10 track IDs with the newest first, as set by the RollingStack
	''' defaults.
	''' </summary>
	Private poHistory As New RollingStack(Of Int32)

	' Public Properties
	Public ReadOnly Property Bookmarks As Dictionary(Of Int32, Track)
		Get
			' Rebuilt from goTracks on every read, and the read also refreshes piBookmarkCount.
			' Two bookmarked tracks with the same ID make Dictionary.Add throw; that error is
			' logged and Nothing is returned.
			Dim oBookmarks As Dictionary(Of Int32, Track)
			Try
				oBookmarks = New Dictionary(Of Int32, Track)
				For Each oTrack As Track In goTracks
					If oTrack.Bookmarked Then oBookmarks.Add(oTrack.ID, oTrack)
				Next
				piBookmarkCount = oBookmarks.Count
				Return oBookmarks
			Catch oExp As System.Exception
				goLog.StartStopProc("Tracks.Bookmarks.Get()", "", oExp, Normeto.Debugging.ErrorState.Error, True)
				If gbIsIDE Then Stop
				Return Nothing
			End Try
		End Get
	End Property
	Public Property BookmarkCount As Int32
		<DebuggerStepThrough()> Get
			Return piBookmarkCount
		End Get
		<DebuggerStepThrough()> Set
			piBookmarkCount = Value
		End Set
	End Property
	Public Property CurrentTrack As Track
		<DebuggerStepThrough()>
		Get
			' The four track slots never return Nothing. Both the getter and the setter put a
			' blank Track (ID 0) in place of a missing one.
			If poCurrentTrack Is Nothing Then poCurrentTrack = New Track
			Return poCurrentTrack
		End Get
		<DebuggerStepThrough()>
		Set(Value As Track)
			poCurrentTrack = Value
			If poCurrentTrack Is Nothing Then poCurrentTrack = New Track
		End Set
	End Property
	Public Property LoopTrack As Track
		<DebuggerStepThrough()>
		Get
			If poLoopTrack Is Nothing Then poLoopTrack = New Track
			Return poLoopTrack
		End Get
		<DebuggerStepThrough()>
		Set
			poLoopTrack = Value
			If poLoopTrack Is Nothing Then poLoopTrack = New Track
		End Set
	End Property
	Public Property NextTrack As Track
		<DebuggerStepThrough()>
		Get
			If poNextTrack Is Nothing Then poNextTrack = New Track
			Return poNextTrack
		End Get
		<DebuggerStepThrough()>
		Set(Value As Track)
			poNextTrack = Value
			If poNextTrack Is Nothing Then poNextTrack = New Track
		End Set
	End Property
	Public Property PlayGroupID As PlayGroups
		<DebuggerStepThrough()>
		Get
			Return Me.pePlayGroupID
		End Get
		<DebuggerStepThrough()>
		Set(ByVal value As PlayGroups)
			Me.pePlayGroupID = value
		End Set
	End Property

	' Track Properties
	Public Property PlayingTrack As Track
		<DebuggerStepThrough()>
		Get
			If poPlayingTrack Is Nothing Then poPlayingTrack = New Track
			Return poPlayingTrack
		End Get
		<DebuggerStepThrough()>
		Set(Value As Track)
			poPlayingTrack = Value
			If poPlayingTrack Is Nothing Then poPlayingTrack = New Track
		End Set
	End Property
	Public Property PlayListID As Int32
		<DebuggerStepThrough()> Get
			Return piPlayListID
		End Get
		<DebuggerStepThrough()> Set(value As Int32)
			piPlayListID = value
		End Set
	End Property
	Public Property QuickQueue As TrackQueue
		<DebuggerStepThrough()>
		Get
			Return poQuickQueue
		End Get
		<DebuggerStepThrough()>
		Set(ByVal Value As TrackQueue)
			poQuickQueue = Value
		End Set
	End Property
	Public Property History As RollingStack(Of Int32)
		<DebuggerStepThrough()>
		Get
			Return poHistory
		End Get
		<DebuggerStepThrough()>
		Set(value As RollingStack(Of Int32))
			poHistory = value
		End Set
	End Property
	Public Property UnplayedCount As Int32
		<DebuggerStepThrough()>
		Get
			Return piUnplayedCount
		End Get
		<DebuggerStepThrough()>
		Set(value As Int32)
			piUnplayedCount = value
		End Set
	End Property

	' Public Properties
	Default Public ReadOnly Property Item(ByVal iIndex As Int32) As Track
		<DebuggerStepThrough()> Get
			Return CType(Me.InnerList(iIndex), Track)
		End Get
	End Property
	''' <summary>
	''' Linear search by numeric ID. When no match is found, a blank Track is returned. A
	''' non-numeric key makes Convert.ToInt32 throw; that error is logged and a blank Track is
	''' returned.
	''' </summary>
	Default Public ReadOnly Property Item(ByVal sKey As String) As Track
		<DebuggerStepThrough()>
		Get
			Try
				For Each oTrack As Track In InnerList
					If oTrack.ID = Convert.ToInt32(sKey) Then
						Return oTrack
					End If
				Next oTrack
				Return New Track
			Catch oExp As System.Exception
				goLog.StartStopProc("Tracks.Item.Get()", "", oExp, Normeto.Debugging.ErrorState.Error, True)
				If gbIsIDE Then Stop
				Return New Track
			End Try
		End Get
	End Property

	' Public Procedures
	<DebuggerStepThrough()>
	Public Sub Add(ByVal oTrack As Track)
		Me.InnerList.Add(oTrack)
	End Sub

	<DebuggerStepThrough()>
	Public Sub Remove(ByVal oTrack As Track)
		Me.InnerList.Remove(oTrack)
	End Sub

	<DebuggerStepThrough()>
	Public Function ContainsKey(ByVal sKey As String) As Boolean
		' A blank Track has ID 0, so this is true only when a track with a positive ID was found.
		Return (Me.Item(sKey).ID > 0)
	End Function

	<DebuggerStepThrough()>
	Public Function IndexofKey(ByVal sKey As String) As Int32
		' A key that is not found gives a blank Track, whose ID is 0 and whose Index is -1.
		Dim oTrack As Track = Me.Item(sKey)
		If (oTrack.ID <> -1) Then
			Return oTrack.Index
		Else
			Return -1
		End If
	End Function

	<DebuggerStepThrough()>
	Public Sub ClearAll()
		piBookmarkCount = 0
		piUnplayedCount = 0
		Me.InnerList.Clear()
		poCurrentTrack = New Track
		poLoopTrack = New Track
		poNextTrack = New Track
		poPlayingTrack = New Track
	End Sub

	Public Function Copy() As List(Of Track)
		' When InnerList is empty, the bounds 0 To -1 give a zero-length array, and the method
		' returns an empty list. The returned list holds the same Track objects as this
		' collection.
		Dim aoTracks(0 To InnerList.Count - 1) As Track
		InnerList.CopyTo(aoTracks)
		Dim oRet As New List(Of Track)
		oRet.AddRange(aoTracks)
		Return oRet
	End Function

End Class
#End Region
