' Builds the per-user Favorites menu. FavoritesMainMenu starts with FavoriteMenuItem placeholders
' keyed like real menus. As real menus load, AssociateMenu links each matching placeholder to its
' menu by key and marks it selected. FinishMenuLoad then drops every entry that is not a
' FavoriteMenuItem or never got a ChildMenu. A FavoriteMenuItem mirrors its ChildMenu: selection
' is kept in step both ways, path, description and image come from the child, and its submenu is
' wrapped on first use.
Namespace Menu
Public Class MenuItemEventArgs
	Inherits EventArgs

	Public MenuItem As MenuItem
	Public Sub New(ByVal p_item As MenuItem)
		MenuItem = p_item
	End Sub
End Class


Public Class FavoritesMainMenu
	Inherits MenuItem
	Private m_dictMenu As Dictionary(Of String, FavoriteMenuItem)

	Public Sub New(p_mainMenu As MenuMain, ByVal p_myFormType As Type, ByVal p_menuImage As System.Drawing.Bitmap)
		MyBase.New("Favorites", p_mainMenu.RootMenu, p_mainMenu, "")
		Me.Expanded = False
		Me.Key = "Favorites"
		Me.FormClassName = p_myFormType.FullName
		Me.MenuImage = p_menuImage
		Me.AllowSort = True

		Me.Description = "Your collection of favorite menus.  Click the star button next to any menu to add to this menu.  Each user has their own collection of favorites."
	End Sub

	Public Function HasMenu(testMenu As MenuItem) As Boolean
		For Each item In Me.SubMenu
			If item.Key = testMenu.Key Then Return True
		Next
		Return False
	End Function

	Public Sub AssociateMenu(newMenu As MenuItem)
		' The key lookup is built only once, on the first call, from the FavoriteMenuItem entries
		' then in SubMenu; favorites added later are not found here.
		If m_dictMenu Is Nothing Then
			m_dictMenu = New Dictionary(Of String, FavoriteMenuItem)
			For Each item In Me.SubMenu.MenuList
				Dim favorite = TryCast(item, FavoriteMenuItem)
				If favorite Is Nothing Then
				Else
					m_dictMenu(item.Key) = favorite
				End If
			Next
		End If

		Dim existingMenu As FavoriteMenuItem = Nothing
		If (m_dictMenu.TryGetValue(newMenu.Key, existingMenu)) Then
			existingMenu.ChildMenu = newMenu
			existingMenu.IsSelected = True
		End If
	End Sub

	Public Sub FinishMenuLoad()
		' Entries are collected first and removed afterwards, because removing from the collection
		' while enumerating it would throw.
		Dim removeList = New List(Of MenuItem)
		For Each item In Me.SubMenu.MenuList
			Dim favorite = TryCast(item, FavoriteMenuItem)
			If favorite Is Nothing Then
				removeList.Add(item)
			ElseIf favorite.ChildMenu Is Nothing Then
				removeList.Add(item)
			End If
		Next

		For Each item In removeList
			Me.SubMenu.MenuList.Remove(item)

		Next
	End Sub

End Class

Public Class FavoriteMenuItem
	Inherits MenuItem

	Public Sub New(main As MenuMain, child As MenuItem)
		MyBase.New(child.Name, main.FavoritesMenu, main)
		Me.ChildMenu = child
		Me.Key = Me.ChildMenu.Key
		Me.IsSelected = Me.ChildMenu.IsSelected

	End Sub

	Private Sub New(parent As FavoriteMenuItem, child As MenuItem)
		MyBase.New(child.Name, parent, parent.MainMenu)
		Me.ChildMenu = child
		Me.Key = Me.ChildMenu.Key
	End Sub


	''' <summary>
	''' Creates an unlinked placeholder with no parent, to be connected to a real menu later through
	''' AssociateMenu.
	''' </summary>
	Public Sub New(main As MenuMain, p_key As String, p_caption As String)
		MyBase.New(p_caption, Nothing, main)
		Me.Key = p_key
	End Sub

	Private m_ChildMenu As MenuItem
	Public Overrides ReadOnly Property FullPath As String
		Get
			Return ChildMenu.FullPath
		End Get
	End Property
	Public Overrides Property IsSelected As Boolean
		Get
			Return MyBase.IsSelected
		End Get
		Set(value As Boolean)
			' Pushes the value on to the child too, so selecting a favorite also selects the real
			' menu.
			MyBase.IsSelected = value
			Me.ChildMenu.IsSelected = value
		End Set
	End Property

	Public Property ChildMenu As MenuItem
		Get
			Return m_ChildMenu
		End Get
		Set(value As MenuItem)
			' Unhooks the old child before switching, so a replaced child no longer drives this
			' item's selection.
			If m_ChildMenu IsNot Nothing Then
				RemoveHandler Me.ChildMenu.IsSelectedChanged, AddressOf ChildSelectedChanged
			End If
			m_ChildMenu = value
			If m_ChildMenu IsNot Nothing Then
				AddHandler Me.ChildMenu.IsSelectedChanged, AddressOf ChildSelectedChanged
			End If
		End Set
	End Property

	Private Sub ChildSelectedChanged(sender As Object, e As EventArgs)
		Me.IsSelected = ChildMenu.IsSelected

	End Sub

	Public Overrides ReadOnly Property BindingImage As System.Windows.Media.ImageSource
		Get
			Return ChildMenu?.BindingImage
		End Get
	End Property

	Public Overrides Property Description As String
		Get
			Return ChildMenu?.Description
		End Get
		Set(value As String)
			If ChildMenu Is Nothing Then Return
			ChildMenu.Description = value
		End Set
	End Property

	Public Overrides Property MenuImage As System.Drawing.Bitmap
		Get
			Return ChildMenu?.MenuImage
		End Get
		Set(Value As System.Drawing.Bitmap)
			If ChildMenu Is Nothing Then Return
			ChildMenu.MenuImage = Value

		End Set
	End Property

	Private m_subGroup As MenuGroup
	Public Overrides ReadOnly Property SubMenu As MenuGroup
		Get
			' Built once, on first read, when the child has a submenu: the private constructor
			' wraps each child item with this item as parent. The result is a snapshot, so items
			' added to the child's submenu afterwards do not appear.
			If m_subGroup Is Nothing AndAlso ChildMenu?.SubMenu IsNot Nothing Then
				Dim subGroup = New MenuGroup
				For Each item In ChildMenu.SubMenu
					subGroup.Add(New FavoriteMenuItem(Me, item))
				Next
				m_subGroup = subGroup
			End If
			Return m_subGroup
		End Get
	End Property
End Class
End Namespace
