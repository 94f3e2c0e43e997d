Imports System
Imports System.Collections
Imports System.Collections.Generic

Namespace Generics

  ''' <summary>
  ''' First-in-first-out queue that drops its oldest items once Count passes the capacity. It is
  ''' unbounded by default.
  ''' </summary>
  Public Class QueueT(Of T)
    Inherits Queue(Of T)

#Region " Member Declarations "

    Private piCapacity As Integer = Integer.MaxValue

#End Region

#Region " Constructors "

    Public Sub New()
      ' Parameterless new constructor is necessary since we override base member constructor
      MyBase.New()
    End Sub

    ''' <summary>
    ''' iCapacity is not checked. With 0, each Push enqueues and then immediately removes the item.
    ''' </summary>
    Public Sub New(iCapacity As Integer)
      ' New overload to create a queue with a capacity
      MyBase.New()
      piCapacity = iCapacity
    End Sub

#End Region

#Region " Methods "

    <DebuggerStepThrough>
    Public Overloads Sub Push(tValue As T)
      ' Nothing values are skipped, so Count can stay below the number of pushes. For value types
      ' this test always passes.
      If tValue IsNot Nothing Then
        ' Call Base Class Public method
        MyBase.Enqueue(tValue)

        ' Trimming after Enqueue keeps at most piCapacity items. For example, capacity 3 holding
        ' 1,2,3 leaves 2,3,4 after pushing 4.
        If Me.Count > piCapacity Then
          ' Dequeue the oldest element
          MyBase.Dequeue()
        End If

      End If
    End Sub

    <DebuggerStepThrough>
    Public Overloads Sub Push(tValues As List(Of T))
      If tValues IsNot Nothing Then
        For Each tValue As T In tValues
          ' Call Push(T) to add
          Me.Push(tValue)
        Next
      End If
    End Sub

    <DebuggerStepThrough>
    Public Overloads Sub Push(tValues() As T)
      If tValues IsNot Nothing Then
        For Each tValue As T In tValues
          ' Call Push(T) to add
          Me.Push(tValue)
        Next
      End If
    End Sub

    <DebuggerStepThrough>
    Public Overloads Function Pop() As T
      Return MyBase.Dequeue()
    End Function

    <DebuggerStepThrough>
    Public Overloads Function Pop(iCount As Integer) As List(Of T)
      Dim tOut As New List(Of T)

      ' Dequeue throws on an empty queue, so an iCount above Count fails partway and loses the
      ' items already taken. Zero or a negative count returns an empty list.
      For i As Integer = 1 To iCount
        ' Call base class Public method
        tOut.Add(MyBase.Dequeue)
      Next

      Return tOut

    End Function

    <DebuggerStepThrough>
    Public Function ToList() As List(Of T)
      ' The list is ordered oldest first, the same order Pop would return.
      Dim tOut As New List(Of T)

      ' Fill the new List<T>
      tOut.AddRange(MyBase.ToArray)

      Return tOut

    End Function

#End Region

  End Class

End Namespace
