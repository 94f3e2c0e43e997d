''' <summary>
''' Removes every queued player whose ID matches p: it first scans for a match, then dequeues each
''' item once, using the count taken when the loop starts, and re-enqueues only the non-matching
''' ones, so the remaining order is kept.
''' </summary>
Public Class GameQueue
    Inherits Normeto.Generics.QueueT(Of GamePlayer)

    Public Sub Remove(ByVal p As GamePlayer)
        Dim bFound As Boolean = False
        For Each player As GamePlayer In Me
            If player.ID = p.ID Then
                bFound = True
                Exit For
            End If
        Next
        If bFound Then
            For i As Integer = 1 To Me.Count
                Dim temp As GamePlayer = Me.Dequeue
                If temp.ID <> p.ID Then Me.Enqueue(temp)
            Next
        End If
    End Sub

End Class
