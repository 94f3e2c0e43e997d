''' <summary>
''' Collection of players
''' </summary>
Public Class Players
  Inherits Dictionary(Of Integer, Player)

#Region " Constructors "
  <DebuggerStepThrough()>
  Public Sub New()
    MyBase.New()
  End Sub


  <DebuggerStepThrough()>
  Public Sub New(dtPlayers As DataTable)
    Load(dtPlayers)
  End Sub
#End Region


#Region " Methods "
  ''' <summary>
  ''' Clear existing collection and load from database
  ''' </summary>
  ''' <param name="dtPlayers">DataTable of players</param>
  ''' <returns>True if successful</returns>
  Public Function Load(dtPlayers As DataTable) As Boolean
    Try
      ' The collection is emptied first, so a failure partway leaves only the rows read so far.
      Clear()
      Return Append(dtPlayers)
    Catch ex As Exception
      goLog.StartProc("Players.Load()")
      goLog.StopProc("", ex)
      If gbIsIDE Then Stop
      Return False
    End Try
  End Function


  ''' <summary>
  ''' Append load from database
  ''' </summary>
  ''' <param name="dtPlayers">DataTable of players</param>
  ''' <returns>True if successful</returns>
  Public Function Append(dtPlayers As DataTable) As Boolean
    Try
      ' A null table throws here, and Append returns False.
      For Each dr As DataRow In dtPlayers.Rows
        Add(New Player(dr))
      Next
      Return True
    Catch ex As Exception
      goLog.StartProc("Players.Load()")
      goLog.StopProc("", ex)
      If gbIsIDE Then Stop
      Return False
    End Try
  End Function


  ''' <summary>
  ''' Add new player using specified key
  ''' </summary>
  ''' <param name="tValue">Record to add</param>
  Public Overloads Function Add(tValue As Player) As Integer
    ' Unsaved players get a negative key that is not yet used. With 3 entries the first try is -4,
    ' then -5 and onward.
    If tValue.ID < 1 Then
      Dim iKey As Integer = 0 - (Count + 1)
      While Me.ContainsKey(iKey)
        iKey -= 1
      End While
      tValue.ID = iKey
    End If
    ' A saved player is keyed by its own ID; adding the same ID twice throws.
    MyBase.Add(tValue.ID, tValue)
    Return tValue.ID
  End Function


  ''' <summary>
  ''' Add list of players to collection
  ''' </summary>
  ''' <param name="tValues">List of records to be saved</param>
  Public Overloads Sub Add(tValues As List(Of Player))
    For Each oRow In tValues
      Add(oRow)
    Next
  End Sub


  ''' <summary>
  ''' Save dirty players
  ''' </summary>
  ''' <returns>True if successful</returns>
  Public Function Save() As Boolean
    Try
      Dim bChanged As Boolean = False
      For Each oRow In Values
        ' An unsaved player gets its real ID from Save, so its negative key no longer matches.
        If oRow.ID < 1 Then bChanged = True
        Call oRow.Save()
      Next

      If bChanged Then
        ' rebuild the collection (Adding the record may have changed the key)
        Dim tFacilities(Values.Count - 1) As Player
        Values.CopyTo(tFacilities, 0)
        Clear()
        For Each tItem In tFacilities
          Add(tItem)
        Next
      End If
      Return True
    Catch ex As Exception
      goLog.StartProc("Players.Save()")
      goLog.StopProc("", ex)
      If gbIsIDE Then Stop
      Return False
    End Try
  End Function
#End Region

End Class
