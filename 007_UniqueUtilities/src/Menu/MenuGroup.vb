Imports System.Collections.ObjectModel

Namespace Menu
''' <summary>
''' The dictionary gives case-insensitive key lookup and the ObservableCollection gives order and
''' binding. Add, Insert and Remove keep both in step.
''' </summary>
Public Class MenuGroup
	Implements IEnumerable(Of MenuItem)

	Private m_dictMenu As Dictionary(Of String, MenuItem)
	Public ReadOnly Property MenuList As ObservableCollection(Of MenuItem)
		Get
			Return m_lstMenu
		End Get
	End Property
	Private m_lstMenu As ObservableCollection(Of MenuItem)

	Sub New()
		m_dictMenu = New Dictionary(Of String, MenuItem)(StringComparer.OrdinalIgnoreCase)
		m_lstMenu = New ObservableCollection(Of MenuItem)
	End Sub

	Default Public ReadOnly Property Item(Index As Integer) As MenuItem
		Get
			Return m_lstMenu(Index)
		End Get
	End Property

	Default Public ReadOnly Property Item(key As String) As MenuItem
		Get
			Return m_dictMenu(key)
		End Get
	End Property

	Public Function Add(Value As MenuItem) As MenuItem
		' The dictionary is updated first, so a duplicate key throws before the list changes.
		m_dictMenu.Add(Value.Key, Value)
		m_lstMenu.Add(Value)
		AddHandler Value.IsSelectedChanged, AddressOf MenuItem_IsSelectedChanged

		'  Is the root element of a menu and will need to be associated w/ the
		'   main menu proper.  Tell the menu about it.
		Value.MainMenu?.AssociateNewMenu(Value)
		Return Value
	End Function

	Public Function Insert(value As MenuItem, Optional positionIndex As Integer = 0) As MenuItem
		' A duplicate key throws before the list is touched. positionIndex must lie between 0 and
		' Count.
		m_dictMenu.Add(value.Key, value)
		m_lstMenu.Insert(positionIndex, value)
		AddHandler value.IsSelectedChanged, AddressOf MenuItem_IsSelectedChanged

		'  Is the root element of a menu and will need to be associated w/ the
		'   main menu proper.  Tell the menu about it.
		value.MainMenu?.AssociateNewMenu(value)
		Return value
	End Function
	Private Sub MenuItem_IsSelectedChanged(sender As Object, e As EventArgs)
		Dim TheItem = CType(sender, MenuItem)
		' Every item added here must have MainMenu set, because each selection change is reported
		' to it.
		TheItem.MainMenu.OnFavoriteChanged(TheItem)
	End Sub

	Public Sub Remove(Key As String)
		If (Not m_dictMenu.ContainsKey(Key)) Then Return

		Dim item = Me(Key)
		m_dictMenu.Remove(Key)
		m_lstMenu.Remove(item)
	End Sub

	Public Function GetEnumerator() As IEnumerator(Of MenuItem) Implements IEnumerable(Of MenuItem).GetEnumerator
		Return m_lstMenu.GetEnumerator()
	End Function

	Private Function IEnumerable_GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
		Return Me.m_lstMenu.GetEnumerator()
	End Function


	Public ReadOnly Property Keys() As Dictionary(Of String, MenuItem).KeyCollection
		Get
			Return m_dictMenu.Keys
		End Get
	End Property

	Public ReadOnly Property Count As Integer
		Get
			Return m_lstMenu.Count
		End Get
	End Property
End Class
End Namespace
