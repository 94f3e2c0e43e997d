Namespace Controls
''' <summary>
''' A list item that carries the primary key of the object it shows. The key is also the item's Name, so
''' Items(sID), ContainsKey and SetItemFocus find it.
''' </summary>
Public Class PKListViewItem
	Inherits ListViewItem

	''' <summary>
	''' Backing value of ID. It stays 0 until ID or a numeric sID is set.
	''' </summary>
	Private piID As Integer = 0

	''' <summary>
	''' Clone creates its copy through a parameterless constructor of the runtime type, so each
	''' subclass needs one as well.
	''' </summary>
	Public Sub New()
	End Sub

	Public Sub New(iID As Integer, sText As String)
		MyBase.New(sText)
		ID = iID
	End Sub

	''' <summary>
	''' Setting ID also sets Name, so ID 42 gives the key "42" that Items(sKey) and ContainsKey look
	''' up.
	''' </summary>
	Public Property ID As Integer
		Get
			Return piID
		End Get
		Set(value As Integer)
			piID = value
			Name = value.ToString
		End Set
	End Property

	''' <summary>
	''' The string form of the key. A numeric key also sets ID, so "42" gives 42. Any other key,
	''' such as a text key, sets ID to 0, because TryParse writes 0 when it fails.
	''' </summary>
	Public Property sID As String
		Get
			Return Name
		End Get
		Set(value As String)
			Name = value
			Integer.TryParse(value, piID)
		End Set
	End Property

	Public Overrides Function Clone() As Object
		' The copy is made as the runtime type, so a subclass clones as itself. Only the members
		' set below are copied.
		Dim oClone As PKListViewItem = DirectCast(Activator.CreateInstance(Me.GetType()), PKListViewItem)
		oClone.Text = Text
		' Sub-item 0 is the item's own text, which is copied above, so copying starts at index 1.
		For i As Integer = 1 To SubItems.Count - 1
			oClone.SubItems.Add(SubItems(i).Text)
		Next
		oClone.ImageIndex = ImageIndex
		oClone.ForeColor = ForeColor
		oClone.BackColor = BackColor
		oClone.Font = Font
		oClone.Tag = Tag
		oClone.ToolTipText = ToolTipText
		' Setting sID carries over both the key and, when the key is numeric, the ID.
		oClone.sID = sID
		Return oClone
	End Function
End Class

''' <summary>
''' The items of a PKListView, typed. Every member works on the list's own items.
''' </summary>
Public Class PKListViewItemCollection
	Implements IEnumerable

	Private ReadOnly poItems As ListView.ListViewItemCollection

	Public Property ShowID As Boolean = False

	Public Sub New(oOwner As PKListView)
		' The cast reads Items through the base ListView. This wrapper therefore works on the
		' platform's own collection, and every change shows in the list at once.
		poItems = DirectCast(oOwner, System.Windows.Forms.ListView).Items
	End Sub

	Default Public ReadOnly Property Item(iIndex As Integer) As PKListViewItem
		Get
			' Each item must be a PKListViewItem. AddRange and the untyped collection also accept
			' plain ListViewItems, and those don't pass this cast.
			Return DirectCast(poItems(iIndex), PKListViewItem)
		End Get
	End Property

	Default Public ReadOnly Property Item(sKey As String) As PKListViewItem
		Get
			' Looks the item up by its Name, which is the key set through ID or sID.
			Return DirectCast(poItems(sKey), PKListViewItem)
		End Get
	End Property

	Public ReadOnly Property Count As Integer
		Get
			Return poItems.Count
		End Get
	End Property

	Public Function Add(oItem As PKListViewItem) As PKListViewItem
		' With ShowID on, the item's tooltip is replaced by its ID, e.g. "ID: 42". An item with a
		' text key shows "ID: 0".
		If ShowID Then oItem.ToolTipText = $"ID: {oItem.ID}"
		Return DirectCast(poItems.Add(oItem), PKListViewItem)
	End Function

	Public Function Add(iID As Integer, sText As String) As PKListViewItem
		Return Add(New PKListViewItem(iID, sText))
	End Function

	Public Function Add(iID As Integer, sText As String, iImageIndex As Integer) As PKListViewItem
		Return Add(New PKListViewItem(iID, sText) With {.ImageIndex = iImageIndex})
	End Function

	''' <summary>
	''' An item keyed by its text, for lists whose objects have no numeric key.
	''' </summary>
	Public Function Add(sKey As String, iImageIndex As Integer) As PKListViewItem
		Return Add(New PKListViewItem With {.Text = sKey, .sID = sKey, .ImageIndex = iImageIndex})
	End Function

	Public Function Add(sText As String) As PKListViewItem
		' No key is set, so the item has ID 0 and an empty Name, and it can't be found by key.
		Return Add(New PKListViewItem With {.Text = sText})
	End Function

	Public Function Add(sKey As String, sText As String) As PKListViewItem
		' A numeric sKey also sets ID. Any other key leaves ID at 0.
		Return Add(New PKListViewItem With {.Text = sText, .sID = sKey})
	End Function

	Public Function Add(sKey As String, sText As String, iImageIndex As Integer) As PKListViewItem
		Return Add(New PKListViewItem With {.Text = sText, .sID = sKey, .ImageIndex = iImageIndex})
	End Function

	Public Sub AddRange(aItems() As ListViewItem)
		poItems.AddRange(aItems)
	End Sub

	Public Function Insert(iIndex As Integer, oItem As PKListViewItem) As PKListViewItem
		' Insert doesn't set the ShowID tooltip that Add sets.
		Return DirectCast(poItems.Insert(iIndex, oItem), PKListViewItem)
	End Function

	Public Function Insert(iIndex As Integer, sID As String, sText As String) As PKListViewItem
		Return Insert(iIndex, New PKListViewItem With {.Text = sText, .sID = sID})
	End Function

	Public Function ContainsKey(sKey As String) As Boolean
		Return poItems.ContainsKey(sKey)
	End Function

	Public Sub Clear()
		poItems.Clear()
	End Sub

	Public Sub Remove(oItem As ListViewItem)
		poItems.Remove(oItem)
	End Sub

	Public Sub RemoveAt(iIndex As Integer)
		poItems.RemoveAt(iIndex)
	End Sub

	Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
		Return poItems.GetEnumerator()
	End Function

	''' <summary>
	''' The list's own item collection, for callers that take the untyped one.
	''' </summary>
	Public Shared Widening Operator CType(oItems As PKListViewItemCollection) As ListView.ListViewItemCollection
		' Returns the underlying collection itself, so changes made through it show in the list.
		Return oItems.poItems
	End Operator
End Class

''' <summary>
''' The selected items of a PKListView, typed.
''' </summary>
Public Class PKListViewSelectedItemCollection
	Implements IEnumerable

	Private ReadOnly poItems As ListView.SelectedListViewItemCollection

	Public Sub New(oOwner As PKListView)
		poItems = DirectCast(oOwner, System.Windows.Forms.ListView).SelectedItems
	End Sub

	Default Public ReadOnly Property Item(iIndex As Integer) As PKListViewItem
		Get
			Return DirectCast(poItems(iIndex), PKListViewItem)
		End Get
	End Property

	Public ReadOnly Property Count As Integer
		Get
			Return poItems.Count
		End Get
	End Property

	Public Sub Clear()
		poItems.Clear()
	End Sub

	Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
		Return poItems.GetEnumerator()
	End Function
End Class
End Namespace
