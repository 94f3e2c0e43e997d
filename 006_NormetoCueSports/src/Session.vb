Option Strict On
Option Explicit On

Imports Normeto.BaseClasses

''' <summary>
''' Session Collection
''' </summary>
Public Class Sessions : Inherits Dictionary(Of Integer, Session)
#Region "Constructors"
    ''' <summary>
    ''' Default Constructor
    ''' </summary>
    <DebuggerStepThrough()> _
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Constructor from Session ID
    ''' </summary>
    <DebuggerStepThrough()> _
    Public Sub New(ByVal iSessionID As Integer)
        Load(iSessionID)
    End Sub
    ''' <summary>
    ''' Constructor from List of Session IDs
    ''' </summary>
    <DebuggerStepThrough()> _
    Public Sub New(ByVal oSessionIDs As List(Of Integer))
        Load(oSessionIDs)
    End Sub
    ''' <summary>
    ''' Constructor from array of Session IDs
    ''' </summary>
    <DebuggerStepThrough()> _
    Public Sub New(ByVal aSessionIDs() As Integer)
        Load(aSessionIDs)
    End Sub
    ''' <summary>
    ''' Constructor from Comma Delimited String of Session IDs
    ''' </summary>
    <DebuggerStepThrough()> _
    Public Sub New(ByVal sSessionCSV As String)
        Try
            Dim saIDs() As String = sSessionCSV.Split(","c)
            ' The array is one element longer than the split, so its last element stays 0; Load
            ' skips it because only IDs above 0 are added.
            Dim aiSessionIDs(saIDs.Length) As Integer
            For lIndex As Integer = 0 To saIDs.Length - 1
                aiSessionIDs(lIndex) = ToInt(saIDs(lIndex))
            Next
            Load(aiSessionIDs)
        Catch oException As Exception
            goLog.StartStopProc(String.Format("Sessions.New({0})", sSessionCSV), , oException)
            If gbIsIDE Then Debugger.Break()
        End Try
    End Sub
#End Region
#Region "Functions"
    ''' <summary>
    ''' Populate collection from database
    ''' </summary>
    ''' <param name="iSessionID">Session ID to load</param>
    ''' <returns>False on error</returns>
    Public Function Load(ByVal iSessionID As Integer) As Boolean
        Try
            goLog.StartProc(String.Format("Sessions.Load({0})", iSessionID))
            ' Each Load replaces the contents. An ID of 0 or less leaves the collection empty and
            ' still returns True.
            Me.Clear()
            If iSessionID > 0 Then
                Add(New Session(iSessionID))
            End If
            goLog.StopProc()
            Return True
        Catch oException As Exception
            goLog.StopProc(, oException)
            If gbIsIDE Then Debugger.Break()
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Populate collection from List of Session IDs
    ''' </summary>
    ''' <param name="oSessions">Session IDs to load</param>
    ''' <returns>False on error</returns>
    Public Function Load(ByVal oSessions As List(Of Integer)) As Boolean
        Try
            goLog.StartProc("Sessions.Load([List])")
            Me.Clear()
            If oSessions.Count > 0 Then
                For Each iSessionID As Integer In oSessions
                    If iSessionID > 0 Then
                        goLog.Post(String.Format("Adding Session ID {0}", iSessionID))
                        Add(New Session(iSessionID))
                    End If
                Next
            End If
            goLog.StopProc()
            Return True
        Catch oException As Exception
            goLog.StopProc(, oException)
            If gbIsIDE Then Debugger.Break()
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Populate collection from array of Session IDs
    ''' </summary>
    ''' <param name="aSessions">Session IDs to load</param>
    ''' <returns>False on error</returns>
    Public Function Load(ByVal aSessions() As Integer) As Boolean
        Try
            goLog.StartProc("Sessions.Load([Array])")
            Me.Clear()
            If aSessions.Length > 0 Then
                For Each iSessionID As Integer In aSessions
                    If iSessionID > 0 Then
                        goLog.Post(String.Format("Adding Session ID {0}", iSessionID))
                        Add(New Session(iSessionID))
                    End If
                Next
            End If
            goLog.StopProc()
            Return True
        Catch oException As Exception
            goLog.StopProc(, oException)
            If gbIsIDE Then Debugger.Break()
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Add a Session to collection
    ''' </summary>
    ''' <param name="oSession">Session to add</param>
    ''' <returns>False on error</returns>
    Public Function Add(ByVal oSession As Session) As Boolean
        Try
            ' Unsaved sessions get a negative key that is not in use. For example, with 2 entries
            ' the first candidate is -3, and if -3 is taken the next is -4.
            If oSession.ID < 1 Then
                Dim iID As Integer = (Me.Count + 1) * -1
                Do While ContainsKey(iID)
                    iID -= 1
                Loop
                oSession.ID = iID
            End If
            ' A key that is already present makes the base Add throw, so this call returns False
            ' and the session is not added.
            MyBase.Add(oSession.ID, oSession)
            Return True
        Catch oException As Exception
            goLog.StartStopProc(String.Format("Sessions.Add({0})", oSession.ID), , oException)
            If gbIsIDE Then Debugger.Break()
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Saves all sessions in collection
    ''' </summary>
    ''' <remarks>Return False on failure</remarks>
    Public Function Save() As Boolean
        Try
            Dim bIdsChanged As Boolean = False
            Dim bSaved As Boolean = True
            For Each oSession As Session In Values
                ' Checked before Save, since Session.Save replaces a temporary negative ID with
                ' the one returned by the database.
                If oSession.ID < 1 Then bIdsChanged = True
                If Not oSession.Save() Then bSaved = False
            Next
            If bIdsChanged Then
                ' The dictionary is still keyed by the old temporary IDs, so the values are copied
                ' out, the collection is cleared, and each session is added again under its saved
                ' ID.
                Dim aSessions(Me.Values.Count - 1) As Session
                Me.Values.CopyTo(aSessions, 0)
                Me.Clear()
                For Each oSession As Session In aSessions
                    ' A session whose save did not produce an ID above 0 gets a fresh temporary
                    ' key here.
                    Me.Add(oSession)
                Next
            End If
            Return bSaved
        Catch oException As Exception
            goLog.StartProc("Sessions.Save()")
            goLog.StopProc(, oException)
            If gbIsIDE Then Debugger.Break()
            Return False
        End Try
    End Function
#End Region
End Class

''' <summary>
''' Session class groups Games and their players together.
''' </summary>
Public Class Session : Inherits CollectionItem

#Region "Private Variables"
    Private psLabel As String = ""                          ' The name of the grouping
    Private poGames As Games = New Games                    ' The Games associated with the Session
    Private poPlayers As List(Of GamePlayer) = New List(Of GamePlayer) ' The Game Players associated with the session
#End Region
#Region "Constructors"
    ''' <summary>
    ''' Default Constructor
    ''' </summary>
    <DebuggerStepThrough()> _
    Public Sub New()
        pdtCreated = System.DateTime.Now
    End Sub
    ''' <summary>
    ''' Constructor from database
    ''' </summary>
    <DebuggerStepThrough()> _
    Public Sub New(ByVal iSessionID As Integer)
        Load(iSessionID)
    End Sub
    ''' <summary>
    ''' Constructor from datatable
    ''' </summary>
    <DebuggerStepThrough()> _
    Public Sub New(ByVal dtGames As DataTable)
        Load(dtGames)
    End Sub
#End Region
#Region "Functions"
    ''' <summary>
    ''' Loads a Session from the database
    ''' </summary>
    ''' <param name="iSessionID">Session ID to load</param>
    ''' <returns>False on error</returns>
    Public Overloads Function Load(ByVal iSessionID As Integer) As Boolean
        Try
            If iSessionID > 0 Then
                ' The stored procedure takes the session ID inside an XML parameter, not as a
                ' plain integer.
                goDatabase.Parameters.Add("@Games", String.Format("<spGetGames><S><ID>{0}</ID></S></spGetGames>", iSessionID))
                Using dtGames As DataTable = goDatabase.GetDataTable("spGetGames", "Games")
                    ' If the ID is 0 or less, or no rows come back, nothing is loaded and the
                    ' method still returns True. In that case pdtCreated is not set by this path.
                    If dtGames IsNot Nothing AndAlso dtGames.Rows.Count > 0 Then
                        Load(dtGames)
                    End If
                End Using
            End If
            Return True
        Catch oException As Exception
            goLog.StartProc(String.Format("Sessions.New({0})", iSessionID))
            goLog.StopProc(, oException)
            If gbIsIDE Then Debugger.Break()
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Populates the Session from a Data Table
    ''' </summary>
    ''' <param name="dtGames">Games of the Session</param>
    ''' <returns>False on error</returns>
    Public Overloads Function Load(ByVal dtGames As DataTable) As Boolean
        Try
            ' The session ID and creation date come from the first row only, so the table must
            ' have at least one row.
            ID = Common.ToInt(dtGames.Rows(0)("SessionID").ToString)
            pdtCreated = Convert.ToDateTime(dtGames.Rows(0)("Created").ToString)
            poGames.Load(dtGames)
            ' Cleared so that Players rebuilds the list from the newly loaded games.
            poPlayers.Clear()
            Return True
        Catch oException As Exception
            goLog.StartProc("Sessions.New(dtGames)")
            goLog.StopProc(, oException)
            If gbIsIDE Then Debugger.Break()
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Populates the Session from one row, which holds a game and one of its players
    ''' </summary>
    ''' <param name="drGame">Game of the Session</param>
    ''' <returns>False on error</returns>
    Public Overrides Function Load(ByVal drGame As DataRow) As Boolean
        Dim dtGames As DataTable = drGame.Table.Clone
        dtGames.ImportRow(drGame)
        Return Load(dtGames)
    End Function
    ''' <summary>
    ''' Append Games to a Session
    ''' </summary>
    ''' <returns>False on error</returns>
    Public Function Append(ByVal dtGames As DataTable) As Boolean
        Try
            goLog.StartProc("Session.Append(dtGames)")
            poGames.Append(dtGames)
            goLog.StopProc()
            Return True
        Catch oException As Exception
            goLog.StopProc(, oException)
            If gbIsIDE Then Debugger.Break()
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Add a Game to the Session
    ''' </summary>
    ''' <param name="oGame">Game to add</param>
    ''' <remarks>Returns False on Error</remarks>
    Public Function Add(ByVal oGame As Game) As Boolean
        Try
            goLog.StartProc("Session.Add(oGame)")
            poGames.Add(oGame.ID, oGame)
            goLog.StopProc()
            Return True
        Catch oException As Exception
            goLog.StopProc(, oException)
            If gbIsIDE Then Debugger.Break()
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Add Games to the Session
    ''' </summary>
    ''' <returns>False on error</returns>
    Public Function Add(ByVal oGames As List(Of Game)) As Boolean
        Try
            goLog.StartProc("Session.Add(List)")
            poGames.Add(oGames)
            goLog.StopProc()
            Return True
        Catch oException As Exception
            goLog.StopProc(, oException)
            If gbIsIDE Then Debugger.Break()
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Save the Session
    ''' </summary>
    ''' <remarks>Returns False on error.</remarks>
    Public Overrides Function Save() As Boolean
        Try
            goLog.StartProc("Session.Save()")
            ' An unsaved session, with an ID below 1, is always written, even when it is not
            ' marked dirty.
            If pbDirty OrElse piID < 1 Then
                ' These parameters are added before the branch because both the insert and the
                ' update take them.
                With goDatabase.Parameters
                    .Add("@Label", psLabel)
                    .Add("@Time", poGames.Time)
                    .Add("@Created", pdtCreated)
                End With
                ' @SessionID is passed only for an existing session. Without it, the procedure
                ' call returns the new ID.
                If piID > 0 Then
                    goDatabase.Parameters.Add("@SessionID", piID)
                    goDatabase.Execute("spSaveSession")
                Else
                    piID = goDatabase.GetInt("spSaveSession")
                End If
                pbDirty = False
            End If
            ' The games are saved after the session so they receive its saved ID. This happens on
            ' every call, even when the session row itself was not written.
            poGames.Save(piID)
            goLog.StopProc()
            Return True
        Catch oException As Exception
            goLog.StopProc(, oException)
            If gbIsIDE Then Debugger.Break()
            Return False
        End Try
    End Function
#End Region
#Region "Properties"
    ''' <summary>
    ''' Gets/Sets the User label for the Session
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>String</returns>
    ''' <remarks><para>Session Labels are strings.  No attempt is made to validate
    ''' or scrub a Session label.</para></remarks>
    Public Property Label() As String
        <DebuggerStepThrough()> _
        Get
            Return psLabel
        End Get
        <DebuggerStepThrough()> _
        Set(ByVal Value As String)
            psLabel = Value
            ' Changing the label marks the session for writing on the next Save.
            pbDirty = True
        End Set
    End Property
    ''' <summary>
    ''' Gets/Sets the Games collection for the Session
    ''' </summary>
    ''' <value>Games</value>
    ''' <returns>Games</returns>
    ''' <remarks><para>Games is a dictionary of Game objects.  Since we need 
    ''' to iterate through them, we expose the collection as is.</para></remarks>
    Public Property Games() As Games
        <DebuggerStepThrough()> _
        Get
            Return poGames
        End Get
        <DebuggerStepThrough()> _
        Set(ByVal Value As Games)
            poGames = Value
            poPlayers.Clear()
        End Set
    End Property
    ''' <summary>
    ''' Gets the GamePlayers collection for the Session.
    ''' </summary>
    ''' <value>List(Of GamePlayer)</value>
    ''' <returns>List(Of GamePlayer)</returns>
    ''' <remarks><para>GamePlayers is a List of GamePlayer objects.</para></remarks>
    Public ReadOnly Property Players() As List(Of GamePlayer)
        <DebuggerStepThrough()> _
        Get
            ' Players seen in any game are added to the cached list once each, matched by player
            ' ID. The list is returned itself, not a copy.
            For Each oGame As Game In poGames.Values
                For Each oPlayer As GamePlayer In oGame.Players.Values
                    If Not poPlayers.Exists(Function(p) p.ID = oPlayer.ID) Then
                        poPlayers.Add(oPlayer)
                    End If
                Next
            Next
            Return poPlayers
        End Get
    End Property
    ''' <summary>
    ''' Get the session Time
    ''' </summary>
    ''' <value>Integer</value>
    ''' <returns>Integer</returns>
    ''' <remarks><para>Total elapsed session time.  This value
    ''' is derived from the Games collection.</para></remarks>
    Public ReadOnly Property Time() As Integer
        <DebuggerStepThrough()> _
        Get
            Return poGames.Time
        End Get
    End Property
    ''' <summary>
    ''' Get the Session Time, formatted for display.
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>String</returns>
    ''' <remarks><para>Elapsed session time for display.  This value
    ''' is derived from the Games collection.</para></remarks>
    Public ReadOnly Property TimeDisplay() As String
        <DebuggerStepThrough()> _
        Get
            Return poGames.TimeDisplay
        End Get
    End Property
#End Region
End Class
