Imports System.Collections
Imports System.Collections.Generic

Namespace Generics

  ''' <summary>
  ''' Last-in-first-out stack that discards its bottom item when Count passes piCapacity.
  ''' </summary>
  Public Class StackT(Of T)
    Inherits Stack(Of T)

#Region " Member Declarations "

    Private piCapacity As Integer = Integer.MaxValue

#End Region

#Region " Constructors "


#End Region

#Region " Methods "

    <DebuggerStepThrough>
    Public Overloads Sub Push(tValue As T)
      ' Call Base Class Public method
      MyBase.Push(tValue)

      ' ToArray lists the top item first, so refilling from index Length-2 down to 0 restores the
      ' original order without the bottom item.
      If Me.Count > piCapacity Then
        ' Copy the stack to an array, clear stack and repopulate
        Dim tAry() As T = Me.ToArray
        ' Clear the Stack
        Me.Clear()
        'then add in all but the last item
        For i As Integer = tAry.Length - 2 To 0 Step -1 'go to index 0 not 1
          MyBase.Push(tAry(i))
        Next
      End If
    End Sub

#End Region

  End Class

End Namespace
