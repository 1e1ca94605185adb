Imports System.Data.SqlClient
Imports System.IO
Imports System.Security.Principal
Imports pb = Unique.Utilities.UserInfo
Imports System.Drawing
Imports Unique.Model

Namespace Menu
Public Class MenuItem
    Inherits SelectedViewModel
    Public Const VOICE_COMMAND_PREFIX As String = "goto "

    ''' <summary>
    ''' Creates a new menu item.
    ''' </summary>
    ''' <param name="MyName">The name of this menu</param>
    ''' <param name="MyParent">The parent menu of this menu. Nothing if this is a top-level menu. Do not create a top-level menu
    ''' explicitly. Upper level menus should all be inserted in the Menu.dat file.</param>
    ''' <param name="MainMenuRef">A reference to the main menu object. All of the 'global' type stuff should go in here, such as
    ''' the window size and menu color.</param>
    ''' <param name="URL">The web url (if at all) to use for the webui</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal MyName As String, ByVal MyParent As MenuItem, ByVal MainMenuRef As MenuMain, Optional ByVal URL As String = "")
        ' The constructor does not add the item to its parent's SubMenu. Call AddSubMenu for that.
        Name = MyName
        Parent = MyParent
        m_MainMenuRef = MainMenuRef
        Me.Url = URL
    End Sub

    Public Delegate Function ShowForm(ByVal CallingMenu As MenuItem, ByVal Size As Size, ByVal Location As Point, ByVal Value As String) As Boolean
    Public Sub New(ByVal MyName As String, ByVal MyParent As MenuItem, ByVal MainMenuRef As MenuMain, ByVal MyForm As MenuItem.ShowForm)
        Me.New(MyName, MyParent, MainMenuRef, "")
        FormHandle = MyForm
    End Sub
    ''' <summary>
    ''' Creates a new menu item that is just a separator
    ''' </summary>
    ''' <param name="Separator">True if you want to display a separator</param>
    ''' <param name="MyParent">Parent re separator</param>
    ''' <remarks>Must set separator = True</remarks>
    Sub New(ByVal Separator As Boolean, ByVal MyParent As MenuMain)
        ' Only Separator is set here, so Name, Parent and MainMenu stay Nothing for this item.
        Me.Separator = Separator
    End Sub

#Region "New - Preferred Methods to Add Sub Menus"

    ''' <summary>
    ''' Adds a new submenu item or group
    ''' </summary>
    Public Function AddSubMenu( _
        ByVal name As String, _
        ByVal key As String, _
        ByVal myFormClassName As String, _
        ByVal expanded As Boolean, _
        Optional ByVal menuImage As Bitmap = Nothing, _
        Optional ByVal displayOptionForForm As Long = 0, _
        Optional ByVal imageUrl As String = "", _
        Optional ByVal selectedImageUrl As String = "" _
        ) As MenuItem

        ' The new child takes this item's ColorIndex. It is not added to MenuMain's key lookup
        ' until FinalizeMenuSetup runs.
        Dim m As New MenuItem(name, Me, m_MainMenuRef, "")
        m.ColorIndex = Me.ColorIndex
        m.FormDisplayOption = displayOptionForForm
        m.Expanded = expanded
        m.Key = key
        m.ImageUrl = imageUrl
        m.SelectedImageUrl = selectedImageUrl
        m.FormClassName = myFormClassName
        m.MenuImage = menuImage
        AddSubMenu(m)

        Return m
    End Function

    ''' <summary>
    ''' Adds a new submenu item or group
    ''' </summary>
    Public Function AddSubMenu( _
        ByVal name As String, _
        ByVal key As String, _
        ByVal myFormType As Type, _
        ByVal expanded As Boolean, _
        Optional ByVal menuImage As Bitmap = Nothing, _
        Optional ByVal displayOptionForForm As Long = 0, _
        Optional ByVal imageUrl As String = "", _
        Optional ByVal selectedImageUrl As String = "" _
        ) As MenuItem

        ' FormClassName is taken from the type's FullName, so myFormType must not be Nothing.
        Dim m As MenuItem = AddSubMenu(name, key, myFormType.FullName, expanded, menuImage, displayOptionForForm, imageUrl, selectedImageUrl)
        m.FormType = myFormType

        Return m
    End Function

    ''' <summary>
    ''' Adds a new submenu item or group
    ''' </summary>
    Public Function AddSubMenu( _
        ByVal name As String, _
        ByVal key As String, _
        ByVal menuElement As IMenuElement, _
        ByVal expanded As Boolean, _
        Optional ByVal menuImage As Bitmap = Nothing, _
        Optional ByVal displayOptionForForm As Long = 0, _
        Optional ByVal imageUrl As String = "", _
        Optional ByVal selectedImageUrl As String = "" _
        ) As MenuItem

        ' Element-based items get an empty FormClassName.
        Dim m As MenuItem = AddSubMenu(name, key, String.Empty, expanded, menuImage, displayOptionForForm, imageUrl, selectedImageUrl)
        m.MenuElement = menuElement

        Return m
    End Function

#End Region

    Public Sub AddSubMenu(ByVal MenuItem As MenuItem)
        SubMenu.Add(MenuItem)
    End Sub

    Public Property HomeFormDescription As String
    Public Property HomeFormName As String
    Public Property Key As String
    Public Property AllowSort() As Boolean
        Get
            Return m_AllowSort
        End Get
        Set(ByVal value As Boolean)
            SetPropertyField(m_AllowSort, value, "AllowSort")
        End Set
    End Property
    Private m_AllowSort As Boolean
    Public Property Expanded() As Boolean
        Get
            Return m_Expanded
        End Get
        Set(ByVal value As Boolean)
            SetPropertyField(m_Expanded, value, "Expanded")
        End Set
    End Property

    Private m_Expanded As Boolean

    Public Property ID As String
    Public Property Disabled() As Boolean
        Get
            Return m_Disabled
        End Get
        Set(ByVal value As Boolean)
            SetPropertyField(m_Disabled, value, "Disabled")
        End Set
    End Property
    Private m_Disabled As Boolean
    Public Property IsTooltipOpen() As Boolean
        Get
            Return m_IsTooltipOpen
        End Get
        Set(ByVal value As Boolean)
            SetPropertyField(m_IsTooltipOpen, value, "IsTooltipOpen")
        End Set
    End Property
    Private m_IsTooltipOpen As Boolean
    Public Property IsActive() As Boolean
        Get
            Return m_IsActive
        End Get
        Set(ByVal value As Boolean)
            SetPropertyField(m_IsActive, value, "IsActive")
        End Set
    End Property
    Private m_IsActive As Boolean
    Public Property IsFocused() As Boolean
        Get
            Return m_IsFocused
        End Get
        Set(ByVal value As Boolean)
            SetPropertyField(m_IsFocused, value, "IsFocused")
        End Set
    End Property
    Private m_IsFocused As Boolean
    Public Property shortCut As Windows.Forms.Shortcut
    Public Property onClick As EventHandler

    ''' <summary>
    ''' for web: indicates url to launch the real winforms form popup
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Url As String
    ''' <summary>
    ''' for web: name of frame in which to display the url (''=default for this browser window; '_top'=unique browser window)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property TargetFrame As String

    ''' <summary>
    ''' Used to specify any custom data that may be needed. Same as .Net Tag property
    ''' </summary>
    Public Property Tag As Object

    Public Property Separator As Boolean

    ''' <summary>
    ''' Unselected image for web
    ''' </summary>
    Public Property ImageUrl As String

    ''' <summary>
    ''' Selected image for web
    ''' </summary>
    Public Property SelectedImageUrl As String

    ''' <summary>
    ''' The index of the color used by the menu system
    ''' </summary>
    ''' <remarks></remarks>
    Public Property ColorIndex() As Integer

    Public Property CustomName() As String
        Get
            ' This falls back to Name when no custom name is set, whether it is Nothing or "".
            Return If(m_CustomName = "", Name, m_CustomName)
        End Get
        Set(ByVal value As String)
            m_CustomName = value
        End Set
    End Property
    Private m_CustomName As String
    Public Property DefaultColor() As Drawing.Color
    ''' <summary>
    ''' Identifies the dropdown menu that this toolbaritem belongs to. BLANK if no dropdown.
    ''' </summary>
    ''' <remarks></remarks>
    Public Property DropDownName() As String
    ''' <summary>
    ''' This corresponds to the DisplayOptionEnum in File.vb. There are two users of this field
    ''' 1. Determine whether a Menu appears on Favorites (a.k.a. People Menu) - User can also
    '''    manage this using Favorites/Menu Items.
    ''' 2. Determine whether a Menu triggers a MDI child form - Only the Developer can manage this
    ''' </summary>
    Public Property FormDisplayOption() As Long

    ''' <summary>
    ''' A format of a function that will present the menu to the user when the user clicks it in the menu system
    ''' </summary>
    ''' <param name="CallingMenu"></param>
    ''' <param name="Size">The size of the window</param>
    ''' <param name="Location">The location of the window</param>
    ''' <param name="Value">Any values passed to the item for consideration when opening the window, this leaves the mnu system uncoupled from the form implementation</param>
    ''' <returns>True to close the menu after launching the window</returns>
    ''' <remarks></remarks>
    Public Property FormHandle() As ShowForm

    ''' <summary>
    ''' Gets and sets whether this menu is hidden.
    ''' </summary>
    Public Property Hidden() As Boolean

    ''' <summary>
    ''' Gets a reference to the main menu object
    ''' </summary>
    Public ReadOnly Property MainMenu() As MenuMain
        Get
            Return m_MainMenuRef
        End Get
    End Property
    Private m_MainMenuRef As MenuMain
    'For laziness, any items that reside at the base or root of any one menu, should be treated as a
    'child of the root node, and since the root node should be hidden, the rest should be displayed
    Public Property Name() As String

    ''' <summary>
    ''' The loop stops before adding the topmost ancestor, so the root's name never appears. For
    ''' Root &gt; Sales &gt; Orders this gives "Sales &gt; Orders", and an item directly under the
    ''' root gives just its own Name.
    ''' </summary>
    Public Overridable ReadOnly Property FullPath() As String
        Get
            Dim PathName As New System.Text.StringBuilder(Name)
            Dim MenuElem As MenuItem
            MenuElem = Parent
            Do While Not MenuElem Is Nothing
                Dim CurrElem = MenuElem
                MenuElem = CurrElem.Parent
                If MenuElem Is Nothing Then Exit Do
                PathName.Insert(0, " > ")
                PathName.Insert(0, CurrElem.Name)
            Loop
            Return PathName.ToString
        End Get
    End Property

    Public Overrides Function ToString() As String
        Return String.Format("{0} ({1})", Name, FullPath)
    End Function

    Public Overridable Property Description() As String
        Get
            Return m_Description
        End Get
        Set(ByVal value As String)
            m_Description = StringManip.ReplaceAll(value, "", vbCr, vbLf, vbTab)
            ' Sentence gaps are marked as ".~" so that the loop below does not shrink them. For
            ' example, "End.  Next   word" becomes "End.  Next word".
            m_Description = m_Description.Replace(".  ", ".~")  'Protect double-spaced sentences
            ' This has to loop because a single Replace only shortens each run of spaces by pairs.
            ' Three spaces become two on the first pass and one on the second.
            Do While m_Description.Contains("  ")
                m_Description = m_Description.Replace("  ", " ") 'Convert two consecutive spaces to one
            Loop
            m_Description = m_Description.Replace(".~", ".  ")  'Restore double-spaced sentences

        End Set
    End Property
    Private m_Description As String
    Public Property Parent() As MenuItem
    Public Overridable ReadOnly Property SubMenu() As MenuGroup
        Get
            Return m_SubMenu
        End Get
    End Property
    Private m_SubMenu As New MenuGroup

    Public Property IsMainMenuOnly As Boolean
    Public Property FormClassName() As String
    Public Property FormType() As Type

    Public Property MenuElement() As IMenuElement


    Public Overridable Property MenuImage() As Bitmap

    <Runtime.InteropServices.DllImport("gdi32.dll")>
    Private Shared Function DeleteObject(ByVal hObject As IntPtr) As Boolean
    End Function

    ''' <summary>
    ''' Cached on first read, so assigning a new MenuImage afterwards does not change the returned
    ''' image. GetHbitmap creates a GDI handle that must be released with DeleteObject, and the
    ''' Finally releases it even when the conversion throws.
    ''' </summary>
    Public Overridable ReadOnly Property BindingImage() As System.Windows.Media.ImageSource
        Get
            If m_BindingImage Is Nothing AndAlso MenuImage IsNot Nothing Then
                Dim hBitmap As IntPtr = MenuImage.GetHbitmap()
                Try
                    m_BindingImage = System.Windows.Interop.Imaging.CreateBitmapSourceFromHBitmap(
                                                     hBitmap,
                                                     IntPtr.Zero,
                                                     System.Windows.Int32Rect.Empty,
                                                     System.Windows.Media.Imaging.BitmapSizeOptions.FromEmptyOptions())
                Finally
                    DeleteObject(hBitmap)
                End Try
            End If
            Return m_BindingImage
        End Get
    End Property
    Dim m_BindingImage As System.Windows.Media.ImageSource

    Public Property SelectedSubMenu() As MenuItem
        Get
            Return m_SelectedSubMenu
        End Get
        Set(ByVal value As MenuItem)
            ' The self check only stops an item from storing itself. The value is still pushed to
            ' every ancestor, so each ancestor up to the root holds the same deepest item, not its
            ' own direct child.
            If value IsNot Me Then
                m_SelectedSubMenu = value
            End If

            'Even if the value is this menu item, 
            '   set the property for all parents. 
            'This covers the case, for instance, of setting the home page.
            If Not Parent Is Nothing Then Parent.SelectedSubMenu = value
        End Set
    End Property
    Dim m_SelectedSubMenu As MenuItem

    Public Property RelatedActions As RelatedActionsDelegate
    Public Property RelatedMenuGroup As Object
        Get
            ' When this item has no value of its own, the nearest ancestor's value is used. The
            ' result is Nothing when no ancestor has one.
            If m_relatedMenuGroup Is Nothing Then
                If Parent IsNot Nothing Then
                    Return Parent.RelatedMenuGroup
                End If
            End If
            Return m_relatedMenuGroup
        End Get
        Set(ByVal value As Object)
            m_relatedMenuGroup = value
        End Set
    End Property
    Private m_relatedMenuGroup As Object

    Public Property HideOnStandardMenu As Boolean
    Public Property ShowChildrenInPreviewMenu As Boolean

    Public Function GetMenuByKey(ByVal menuKey As String) As MenuItem

        ' In VB string comparison, Nothing equals "", so searching for "" also matches items whose
        ' Key was never set, including the root. This is a depth-first search that returns the
        ' first match, checking this item before its children.
        If Key = menuKey Then
            Return Me
        End If

        For Each subKey As String In SubMenu.Keys
            Dim v As MenuItem = SubMenu(subKey)
            v = v.GetMenuByKey(menuKey)
            If v IsNot Nothing Then
                Return v
            End If
        Next
        Return Nothing

    End Function

    ''' <summary>
    ''' Reading this with the default argument fills an empty list with the default command.
    ''' Commands added later are appended after that default rather than replacing it.
    ''' </summary>
    Public ReadOnly Property VoiceCommands(Optional isAddDefaultWhenNoCustomCommandPresent As Boolean = True) As IEnumerable(Of String)
        Get
            If m_VoiceCommands Is Nothing Then m_VoiceCommands = New List(Of String)
            If isAddDefaultWhenNoCustomCommandPresent AndAlso m_VoiceCommands.Count = 0 Then
                AddDefaultVoiceCommand()
            End If
            Return m_VoiceCommands
        End Get
    End Property
    Private m_VoiceCommands As List(Of String)

    Public Sub AddDefaultVoiceCommand()
        ' Runs of characters that are not letters, digits or whitespace become one space, and the
        ' "goto " prefix is added. For example, "Sales/Orders" gives "goto Sales Orders".
        ' Regex.Replace throws ArgumentNullException when Name is Nothing, as it is for the root.
        AddVoiceCommands(System.Text.RegularExpressions.Regex.Replace(Name, "[^A-Za-z0-9\s]+", " ")) '' replace everything but characters & spaces with a space
    End Sub

    Public Sub AddVoiceCommandsWithNoDefaultPrefix(ParamArray p_voiceCommands() As String)
        AddVoiceCommands(False, p_voiceCommands)
    End Sub

    Public Sub AddVoiceCommands(ParamArray p_voiceCommands() As String)
        AddVoiceCommands(True, p_voiceCommands)
    End Sub

    Private Sub AddVoiceCommands(p_isAddPrefix As Boolean, p_voiceCommands() As String)
        If m_VoiceCommands Is Nothing Then m_VoiceCommands = New List(Of String)
        For Each v As String In p_voiceCommands
            If p_isAddPrefix Then
                m_VoiceCommands.Add(VOICE_COMMAND_PREFIX & v)
            Else
                m_VoiceCommands.Add(v)
            End If
        Next
    End Sub

End Class

Public Class MenuMain
    Public Property MdiParent As System.Windows.Forms.Form
        Get
            Return m_mdiParent
        End Get
        Set(ByVal value As System.Windows.Forms.Form)
            m_mdiParent = value
        End Set
    End Property

    Public Property ActiveMenu() As MenuItem
        Get
            Return m_ActiveMenu
        End Get
        Set(ByVal value As MenuItem)
            m_ActiveMenu = value
        End Set
    End Property
    Private m_ActiveMenu As MenuItem
    Public Property AppTitle() As String
        Get
            Return m_AppTitle
        End Get
        Set(ByVal value As String)
            m_AppTitle = value
        End Set
    End Property
    Private m_AppTitle As String

    Public ReadOnly Property Color() As MenuColor
        Get
            Return m_Color
        End Get
    End Property
    Dim m_Color As New MenuColor
    Public Property CustName() As String
        Get
            Return m_CustName
        End Get
        Set(ByVal value As String)
            m_CustName = value
        End Set
    End Property
    Private m_CustName As String
    Public Property DisablePreview() As Boolean
        Get
            Return m_DisablePreview
        End Get
        Set(ByVal value As Boolean)
            m_DisablePreview = value
        End Set
    End Property
    Private m_DisablePreview As Boolean
    Public ReadOnly Property RootMenu() As MenuItem
        Get
            Return m_RootMenu
        End Get
    End Property
    ''' <summary>
    ''' The root has neither a Name nor a Parent. Its SubMenu holds the top-level menus.
    ''' </summary>
    Dim m_RootMenu As MenuItem = New MenuItem(Nothing, Nothing, Me, "")

    Public Property FavoritesMenu As FavoritesMainMenu

    Public Sub NewFavoritesMenu(p_myFormType As Type, p_menuImage As Bitmap)
        FavoritesMenu = New FavoritesMainMenu(Me, p_myFormType, p_menuImage)
        ' The favorites menu becomes a top-level menu under the root.
        Me.RootMenu.AddSubMenu(FavoritesMenu)
    End Sub

    ''' <summary>
    ''' This does nothing before NewFavoritesMenu has run. It skips the favorites menu itself and
    ''' its own entries, so favorites never get associated with themselves.
    ''' </summary>
    Public Sub AssociateNewMenu(newMenu As MenuItem)
        If FavoritesMenu Is Nothing Then Return
        If newMenu Is FavoritesMenu Then Return
        Dim fm As FavoriteMenuItem = TryCast(newMenu, FavoriteMenuItem)
        If fm IsNot Nothing Then Return

        FavoritesMenu.AssociateMenu(newMenu)
    End Sub


    Public Property VersionNum() As String
        Get
            Return m_VersionNum
        End Get
        Set(ByVal value As String)
            m_VersionNum = value
        End Set
    End Property
    Private m_VersionNum As String
    Public Property WindowLocation() As Drawing.Point
        Get
            Return m_location
        End Get
        Set(ByVal value As Drawing.Point)
            m_location = value
        End Set
    End Property
    Public Property WindowSize() As Drawing.Size
        Get
            Return m_size
        End Get
        Set(ByVal value As Drawing.Size)
            m_size = value
        End Set
    End Property
    Private m_size As Drawing.Size
    Private m_location As Drawing.Point
    Private m_customNamesTable As DataTable
    Private m_privilegesTable As DataTable
    Private m_dictMenuLookupByKey As New Dictionary(Of String, MenuItem)
    Private MySecurity As WindowsIdentity = WindowsIdentity.GetCurrent

    ''' <summary>
    ''' FavoritesMenu must exist, from NewFavoritesMenu, before this is called for a regular item.
    ''' Selecting inserts a favorite entry at the top unless one already exists. Deselecting a
    ''' regular item removes its favorite by key. Deselecting a favorite entry passes the change on
    ''' to the menu it links to.
    ''' </summary>
    Public Sub OnFavoriteChanged(item As MenuItem)
        Dim favoriteItem As FavoriteMenuItem = TryCast(item, FavoriteMenuItem)
        If item.IsSelected Then
            If favoriteItem IsNot Nothing Then
                Return
            End If

            If FavoritesMenu.HasMenu(item) Then Exit Sub '' already has a favorite menu item for this menu item

            favoriteItem = New FavoriteMenuItem(Me, item)
            FavoritesMenu.SubMenu.Insert(favoriteItem, 0)
        Else
            If favoriteItem Is Nothing Then
                FavoritesMenu.SubMenu.Remove(item.Key)
            Else
                favoriteItem.ChildMenu.IsSelected = False
            End If
        End If
    End Sub

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Used only to store the menu's location and size.
    ''' </summary>
    ''' <param name="Location"></param>
    ''' <param name="Size"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal Location As Drawing.Point, ByVal Size As Drawing.Size)
        WindowLocation = Location
        WindowSize = Size
    End Sub

    ''' <summary>
    ''' Items are matched on their current Name and then renamed. This means a later row whose
    ''' PermanentName equals an earlier row's CustomName will match the renamed item. In each group
    ''' only the first match is changed, and the children of a matched item are not searched.
    ''' </summary>
    Private Sub SetPandCRec(ByVal Row As DataRow, ByVal MenuCollection As MenuGroup)
        Dim Loop1 As Integer
        For Loop1 = 0 To MenuCollection.Count - 1
            If Row("PermanentName").ToString = MenuCollection(Loop1).Name Then
                MenuCollection(Loop1).Name = Row("CustomName").ToString
                SetPrivilegesAndCustomNames_SetPriv(MenuCollection(Loop1), Row("AccessTypeEnum").ToString)
                MenuCollection(Loop1).ID = Row("ID").ToString
                Exit For
            Else
                SetPandCRec(Row, MenuCollection(Loop1).SubMenu)
            End If
        Next
    End Sub

    Public Sub SetPrivilegesAndCustomNames_SetPriv(ByVal MenuItem As MenuItem, ByVal Priv As String)
        ' "0" and any unlisted value leave the item as it is. Flags are only ever set to True
        ' here, never cleared.
        Select Case Priv
            Case "0"
            Case "1"
                MenuItem.Disabled = True
            Case "2"
                MenuItem.Hidden = True
        End Select
    End Sub
    Private m_mdiParent As System.Windows.Forms.Form

    Public Sub PopulateMenu(ByVal Menu As System.Windows.Forms.MainMenu)
        BuildWindowsMainMenu(Menu, m_RootMenu.SubMenu)
    End Sub
    ''' <summary>
    ''' Entries are built from CustomName only. Hidden, Disabled and Separator are not read here.
    ''' </summary>
    Private Sub BuildWindowsMainMenu(ByVal Menu As System.Windows.Forms.MainMenu, ByVal MenuMainItemCol As MenuGroup)
        Dim Loop1 As Integer
        For Loop1 = 0 To MenuMainItemCol.Count - 1
            Dim NewMenuItem As New WindowsMenuItem(MenuMainItemCol.Item(Loop1).CustomName)
            NewMenuItem.MenuItem = MenuMainItemCol.Item(Loop1)
            AddWindowsSubMenu(NewMenuItem, MenuMainItemCol.Item(Loop1).SubMenu)
            Menu.MenuItems.Add(NewMenuItem)
        Next
    End Sub
    Private Sub AddWindowsSubMenu(ByVal MenuItem As System.Windows.Forms.MenuItem, ByVal MenuMainItemCol As MenuGroup)
        Dim Loop1 As Integer
        For Loop1 = 0 To MenuMainItemCol.Count - 1
            Dim NewMenuItem As New WindowsMenuItem(MenuMainItemCol.Item(Loop1).CustomName)
            NewMenuItem.MenuItem = MenuMainItemCol.Item(Loop1)
            MenuItem.MenuItems.Add(NewMenuItem)
            AddWindowsSubMenu(NewMenuItem, MenuMainItemCol.Item(Loop1).SubMenu)
        Next
    End Sub

    Public Sub FinalizeMenuSetup()
        ' Favorites finish loading before any key is indexed.
        FavoritesMenu?.FinishMenuLoad()
        ' Call this only once, after the whole tree is built. A second call throws from
        ' Dictionary.Add on the root key. The root's Key and every item's Key must not be Nothing,
        ' or the dictionary throws ArgumentNullException.
        m_dictMenuLookupByKey.Add(m_RootMenu.Key, m_RootMenu)
        FinalizeMenuSetup_ProcessMenuGroup(m_RootMenu.SubMenu)
    End Sub

    ''' <summary>
    ''' This walks the tree depth-first, so the first item seen with a key is the one registered. A
    ''' repeated key is tolerated only when the entry already registered is a FavoriteMenuItem.
    ''' Otherwise it throws, naming both paths. Keys compare case-sensitively. The subtree of a
    ''' duplicate is still processed.
    ''' </summary>
    Private Sub FinalizeMenuSetup_ProcessMenuGroup(mnuGrp As MenuGroup)
        For i As Integer = 0 To mnuGrp.Count - 1
            Dim mnu As MenuItem = mnuGrp(i)
            Dim existingMnu As MenuItem = Nothing
            If m_dictMenuLookupByKey.TryGetValue(mnu.Key, existingMnu) Then
                Dim favoriteMenu As FavoriteMenuItem = TryCast(existingMnu, FavoriteMenuItem)
                If favoriteMenu Is Nothing Then
                    Throw New Exception("Duplicate menu key '" & existingMnu.Key & "'. Change the menu key for one of these items : " & vbCrLf & _
                                        existingMnu.Name & " (" & existingMnu.FullPath & ")" & vbCrLf & _
                                            mnu.Name & " (" & mnu.FullPath & ")")
                End If
            Else
                m_dictMenuLookupByKey.Add(mnu.Key, mnu)
            End If
            FinalizeMenuSetup_ProcessMenuGroup(mnu.SubMenu)
        Next
    End Sub

    ''' <summary>
    ''' This throws KeyNotFoundException for an unknown key, and for every key before
    ''' FinalizeMenuSetup has run. Use TryGetMenuItem when the key may be missing.
    ''' </summary>
    Public Function GetMenuItem(ByVal key As String) As MenuItem
        Return m_dictMenuLookupByKey.Item(key)
    End Function

    Public Function TryGetMenuItem(ByVal key As String, ByRef mnu As MenuItem) As Boolean
        ' Returns False and sets mnu to Nothing when the key is not indexed.
        Return m_dictMenuLookupByKey.TryGetValue(key, mnu)
    End Function

End Class

Public Class WindowsMenuItem
    Inherits System.Windows.Forms.MenuItem
    Public Sub New(ByVal Text As String)
        MyBase.New(Text)
    End Sub

    Public Property Tag() As Object
        Get
            Return m_tag
        End Get
        Set(ByVal value As Object)
            m_tag = value
        End Set
    End Property
    Dim m_tag As Object
    Public Property MenuItem() As MenuItem
        Get
            Return m_menuItem
        End Get
        Set(ByVal value As MenuItem)
            m_menuItem = value
        End Set
    End Property
    Dim m_menuItem As MenuItem
#Region "Events"
    Private Sub OurWindowsMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Click
        If Not MenuItem.FormHandle Is Nothing Then
            ' The main menu's stored window size and location are passed along with an empty
            ' value, and the Boolean result is not used.
            MenuItem.FormHandle.Invoke(MenuItem, MenuItem.MainMenu.WindowSize, MenuItem.MainMenu.WindowLocation, "")
        End If
    End Sub

#End Region
End Class
End Namespace
