' Keeps an ordered list of string name/value pairs that allows duplicate names, with lookup,
' upsert and removal by name or by index. Every by-name operation scans the list with List.Find,
' so it acts on the first pair whose name matches and leaves later duplicates untouched.
' NameValuePair is the element type, and Items exposes the backing list itself rather than a copy.
Imports System.ComponentModel
Imports System.Collections.Generic
Imports System.Collections.Specialized

Namespace Generics

  <Serializable()> _
  Public Class NameValueList

#Region " Constructors "

    Public Sub New()
      poList = New List(Of NameValuePair)
    End Sub

#End Region

#Region "  Methods"

    ' Add given NameValuePair to Collection
    <DebuggerStepThrough>
    Public Sub Add(ByVal oItem As NameValuePair)
      poList.Add(oItem)
    End Sub

    ' Add Name/Value pair to Collection
    <DebuggerStepThrough>
    Public Sub Add(ByVal sName As String, ByVal sValue As String)
      ' There is no duplicate check, so adding an existing name appends a second pair that the
      ' name indexer will not reach.
      poList.Add(New NameValuePair() With {.Name = sName, .Value = sValue})
    End Sub

    ' Add a NameValueCollection to this List
    <DebuggerStepThrough>
    Public Sub Add(ByVal Collection As NameValueCollection)
      For Each sName As String In Collection.AllKeys
        ' The NameValueCollection indexer returns all values for a key joined by commas, so a
        ' multi-valued key becomes one pair.
        Add(sName, Collection(sName))
      Next
    End Sub

    ' Remove given NameValuePair from List
    <DebuggerStepThrough>
    Public Sub Remove(ByVal oItem As NameValuePair)
      poList.Remove(oItem)
    End Sub

    ' Remove NameValuePair with given Name from List
    <DebuggerStepThrough>
    Public Sub Remove(ByVal sName As String)
      ' Only the first pair with this name is removed, and a missing name is ignored.
      Dim oItem As NameValuePair = poList.Find(Function(s) s.Name = sName)

      If oItem IsNot Nothing Then
        poList.Remove(oItem)
      End If
    End Sub

    ' Remove NameValuePair at given index from List
    <DebuggerStepThrough>
    Public Sub Remove(ByVal iIndex As Integer)
      poList.RemoveAt(iIndex)
    End Sub

#End Region

#Region " Public Properties "

    Default Public Property Item(ByVal sName As String) As String

      <DebuggerStepThrough>
      Get
        Dim oItem As NameValuePair = poList.Find(Function(s) s.Name = sName)
        ' A missing name yields an empty string instead of throwing, so a missing name looks like
        ' an empty value unless ContainsName is checked.
        If oItem Is Nothing Then
          Return ""
        Else
          Return oItem.Value
        End If
      End Get

      <DebuggerStepThrough>
      Set(ByVal value As String)

        Dim oItem As NameValuePair = poList.Find(Function(s) s.Name = sName)

        ' Setting updates the first matching pair in place, or appends a new pair when the name is
        ' absent.
        If oItem IsNot Nothing Then
          oItem.Value = value
        Else
          Add(sName, value)
        End If

      End Set

    End Property

    Default Public Property Item(ByVal iIndex As Integer) As NameValuePair

      <DebuggerStepThrough>
      Get
        Return poList(iIndex)
      End Get

      <DebuggerStepThrough>
      Set(ByVal value As NameValuePair)
        poList(iIndex) = value
      End Set

    End Property

    Public Property Items() As List(Of NameValuePair)

      <DebuggerStepThrough>
      Get
        Return poList
      End Get
      <DebuggerStepThrough>
      Set(value As List(Of NameValuePair))
        ' Replaces the backing list, so all later calls work on whatever list is assigned here.
        poList = value
      End Set

    End Property

    <DebuggerStepThrough>
    Public Function ContainsName(ByVal sName As String) As Boolean
      Dim oItem As NameValuePair = poList.Find(Function(s) s.Name = sName)
      Return Not (oItem Is Nothing)
    End Function

    <DebuggerStepThrough>
    Public Function ContainsValue(ByVal sValue As String) As Boolean
      Dim oItem As NameValuePair = poList.Find(Function(s) s.Value = sValue)
      Return Not (oItem Is Nothing)
    End Function

    Public ReadOnly Property Count() As Integer
      <DebuggerStepThrough>
      Get
        Return poList.Count
      End Get
    End Property

#End Region

#Region " Member Declarations "

    <DebuggerStepThrough>
    Public Sub Clear()

      poList.Clear()

    End Sub

    ''' <summary>
    ''' Created in the constructor; every member uses it without a null check.
    ''' </summary>
    Private Property poList As List(Of NameValuePair)

#End Region

  End Class

  <Serializable()> _
  Public Class NameValuePair

    <DebuggerStepThrough>
    Public Sub New()

    End Sub

    <DebuggerStepThrough>
    Public Sub New(ByVal sName As String, ByVal sValue As String)
      MyBase.New()
      Me.Name = sName
      Me.Value = sValue
    End Sub

    Public Property Name As String = String.Empty
    Public Property Value As String = String.Empty

    Public Overloads ReadOnly Property Both(Optional sSeparator As String = ",") As String
      <DebuggerStepThrough>
      Get
        ' With Name a, Value b and the default separator, the result is a,b.
        Return Name & sSeparator & Value
      End Get
    End Property

    Public Overloads ReadOnly Property Both() As Array
      <DebuggerStepThrough>
      Get
        Return New String() {Name, Value}
      End Get
    End Property

  End Class

End Namespace
