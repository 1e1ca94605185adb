' Builds, caches and returns the display layout of a business object type, and represents the
' stored display key record that carries it. FetchDisplayCustomization first checks a
' session-scoped dictionary keyed by display key. On a miss it reflects the type's display
' attributes into field descriptors and indexes them by standard name. It then fetches the
' DisplayKey record and overlays its system, profile and user settings onto those same descriptor
' objects. The three child lists are filled by loaders that query by this record's Guid, and
' ObjLock guards every read and write of the shared dictionary.
Imports System.Reflection
Imports Unique.Base
Imports Unique.CoreBase
Imports Unique.CoreBase.BO.Reflection.Utility
Imports Unique.DTO
Imports Unique.Utilities.BaseClass
Imports Unique.Utilities.Search

Namespace BO.Customization
	<Serializable()>
	Public Class DisplayKey
		Inherits BusinessObject(Of DisplayKey, Table.CoreDisplayKey.DTOBasic)

		''' <summary>
		''' Shared by all instances and threads, and serializes access to the session dictionary
		''' used by FetchDisplayCustomization.
		''' </summary>
		Private Shared ObjLock As New Object

		#Region " System Sub Classes: Display Fields "
		#Region " Properties "
		<ComponentModel.DataAnnotations.ScaffoldColumn(False)>
		Public Property Guid() As Guid
			Get
				Return GetProperty(_guid)
			End Get
			Set(value As Guid)
				SetProperty(_guid, value)
			End Set
		End Property
		Private _guid As PropertyDetail(Of Guid) = RegisterProperty(Function(b) b.Guid, Function(d) d.Guid)


		Public Property DisplayKey() As String
			Get
				Return GetProperty(_DisplayKey)
			End Get
			Set(value As String)
				SetProperty(_DisplayKey, value)
			End Set
		End Property
		Private _DisplayKey As PropertyDetail(Of String) = RegisterProperty(Function(b) b.DisplayKey, Function(d) d.DisplayKey)

#End Region

		#End Region

		#Region " System Sub Classes: Display Level "
		#Region " Properties "
		Public ReadOnly Property DisplaySystem() As DisplaySystemList
			Get
				Return GetProperty(_DisplaySystem)
			End Get
		End Property
		Private _DisplaySystem As PropertyDetail(Of DisplaySystemList) = RegisterProperty(Function(b) b.DisplaySystem, LoadProperty(Of DisplaySystemList)(AddressOf LoadDisplaySystem))
		''' <summary>
		''' Queries system settings by this key's Guid alone, with no user or profile filter.
		''' </summary>
		Private Function LoadDisplaySystem() As DisplaySystemList
			Dim argsForFetch As Root.DAOCore.DAODataCommand.ArgsBaseQueryInfo = Root.DAOCore.DAODataCommand.ArgsBaseQueryInfo.NewWithLists()
			argsForFetch.SearchGroup.Items.Add(New Unique.Utilities.Search.Item("DisplayGUID", "=", Me.Guid, DbType.Guid))
			Return DisplaySystemList.List(argsForFetch)
		End Function

		Public ReadOnly Property DisplayProfile() As DisplayProfileList
			Get
				Return GetProperty(_DisplayProfile)
			End Get
		End Property
		Private _DisplayProfile As PropertyDetail(Of DisplayProfileList) = RegisterProperty(Function(b) b.DisplayProfile, LoadProperty(Of DisplayProfileList)(AddressOf LoadDisplayProfile))
		''' <summary>
		''' Tries each of the session's profile associations in order and keeps the first non-empty
		''' result, so an earlier profile wins over a later one. If profiles exist but none has
		''' rows, the last empty list is returned. The fallback query at the end runs only when the
		''' session has no profile associations, because only then does lst stay Nothing.
		''' </summary>
		Private Function LoadDisplayProfile() As DisplayProfileList
			Dim argsForFetch As New Root.DAOCore.DAODataCommand.ArgsBaseQueryInfo
			Dim arrProfiles As List(Of Framework.Security.Model.ProfilePrivileges) = WelbeNex.Security.UserSession.LoadOrFetchFromCache.ProfileAssoc
			Dim lst As DisplayProfileList = Nothing

			For Each profile As Framework.Security.Model.ProfilePrivileges In arrProfiles
				' A fresh group for each profile stops criteria from the previous iteration piling
				' up in the same query.
				argsForFetch.SearchGroup = New Unique.Utilities.Search.Group

				Dim itemKey As New Item("DisplayGUID", "=", Me.Guid, DbType.Guid)
				argsForFetch.SearchGroup.Items.Add(itemKey)

				Dim itemProfile As New Item("ProfileGUID", "=", profile.ProfileGUID, DbType.Guid)
				argsForFetch.SearchGroup.Items.Add(itemProfile)

				lst = DisplayProfileList.List(argsForFetch)
				If lst.Count > 0 Then
					Exit For
				End If
			Next
			If lst Is Nothing Then
				argsForFetch.SearchGroup = New Unique.Utilities.Search.Group

				Dim item As New Item("DisplayGUID", "=", Guid.Empty, DbType.Guid)
				argsForFetch.SearchGroup.Items.Add(item)

				lst = DisplayProfileList.List(argsForFetch)
			End If
			Return lst
		End Function

		Public ReadOnly Property DisplayUser() As DisplayUserList
			Get
				Return GetProperty(_DisplayUser)
			End Get
		End Property
		Private _DisplayUser As PropertyDetail(Of DisplayUserList) = RegisterProperty(Function(b) b.DisplayUser, LoadProperty(Of DisplayUserList)(AddressOf LoadDisplayUser))
		''' <summary>
		''' Filters by both this key's Guid and the current session user's Guid, so only that user's
		''' rows are read.
		''' </summary>
		Private Function LoadDisplayUser() As DisplayUserList
			Dim argsForFetch As Root.DAOCore.DAODataCommand.ArgsBaseQueryInfo = Root.DAOCore.DAODataCommand.ArgsBaseQueryInfo.NewWithLists()
			argsForFetch.SearchGroup.Items.Add(New Unique.Utilities.Search.Item("DisplayGUID", "=", Me.Guid, DbType.Guid))
			argsForFetch.SearchGroup.Items.Add(New Unique.Utilities.Search.Item("UserGUID", "=", WelbeNex.Security.UserSession.LoadOrFetchFromCache().UserGUID, DbType.Guid))
			Return DisplayUserList.List(argsForFetch)
		End Function
#End Region

	#End Region

		Const CacheKeyUserDisplayInformation As String = "UserDisplayInformation"
		Public Overloads Shared Function FetchDisplayCustomization(Of BO As IBusinessBase)(displayKey As String) As List(Of IDisplayFieldBindingInfo)
			Dim objDisplayServerInfo As Object = Nothing
			Dim cached As Boolean
			Dim lstAllusersDisplay As Dictionary(Of String, List(Of IDisplayFieldBindingInfo))
			Dim lstDisplay As List(Of IDisplayFieldBindingInfo) = Nothing
			SyncLock ObjLock
				' When CoreManager is not initialized, a new dictionary is made but never stored,
				' so nothing is reused between calls.
				If Not Root.CoreManager.IsInitialized OrElse Not Root.CoreManager.Value.Memory.Session.TryGetValue(CacheKeyUserDisplayInformation, objDisplayServerInfo) Then
					objDisplayServerInfo = New Dictionary(Of String, List(Of IDisplayFieldBindingInfo))
					If Root.CoreManager.IsInitialized Then Root.CoreManager.Value.Memory.Session.AddToCache(CacheKeyUserDisplayInformation, objDisplayServerInfo)
				End If
				lstAllusersDisplay = DirectCast(objDisplayServerInfo, Dictionary(Of String, List(Of IDisplayFieldBindingInfo)))
				' Entries are keyed by display key only, so a later call with the same key but
				' another BO type gets the list stored first.
				cached = lstAllusersDisplay.TryGetValue(displayKey, lstDisplay)
			End SyncLock

			' Returns the same list instance handed to earlier callers, so changes to its items
			' are seen by them too.
			If cached Then
				Return lstDisplay
			Else
				Dim lstAttributeFields As List(Of BOAttributeValue.DisplayInfo) = BOAttributeValue.GetDisplayFieldList(GetType(BO))
				lstDisplay = AttributeListToDisplayList(lstAttributeFields)
				' The lookup holds the same descriptor objects as lstDisplay, so setting flags
				' through found changes the returned list directly.
				Dim lookup As Dictionary(Of String, IDisplayFieldBindingInfo) = DisplayListToDictionary(lstDisplay)

				Dim args As Root.DAOCore.DAODataCommand.ArgsBaseQueryInfo = Root.DAOCore.DAODataCommand.ArgsBaseQueryInfo.NewWithLists()
				args.SearchGroup.AddItemToSearch(New Item("Display_Key", "=", displayKey, DbType.String))
				Dim display As DisplayKey = BusinessBase(Of DisplayKey).Fetch(args)
				Dim found As IDisplayFieldBindingInfo = Nothing
				' Overlays are skipped when the fetched record's Guid is empty, which leaves every
				' descriptor with its attribute-derived defaults.
				If Not display.Guid = Guid.Empty Then
					For Each systemSetting As Customization.DisplaySystem In display.DisplaySystem
						found = Nothing
						' Settings whose field name matches no descriptor are ignored.
						If lookup.TryGetValue(systemSetting.StandardFieldName, found) Then
							found.HiddenBySystem = Not systemSetting.Visible
						End If
					Next
					For Each profileSetting As Customization.DisplayProfile In display.DisplayProfile
						found = Nothing
						If lookup.TryGetValue(profileSetting.StandardFieldName, found) Then
							found.HiddenByProfile = Not profileSetting.Visible
							found.ReadOnlyByProfile = profileSetting.ReadOnly
						End If
					Next
					For Each userSetting As Customization.DisplayUser In display.DisplayUser
						found = Nothing
						If lookup.TryGetValue(userSetting.StandardFieldName, found) Then
							found.HiddenByUser = Not userSetting.Visible
						End If
					Next
				End If
				' Rechecks under the lock because another caller may have stored this key while
				' the list was built unlocked. The list stored first is kept, and this call still
				' returns its own list.
				SyncLock ObjLock
					If Not lstAllusersDisplay.ContainsKey(displayKey) Then
						lstAllusersDisplay.Add(displayKey, lstDisplay)
					End If
				End SyncLock
			End If
			Return lstDisplay
		End Function
		''' <summary>
		''' Maps each attribute entry to a descriptor. ScaffoldColumn comes from IsHiddenBySystem,
		''' the field is read-only when the property has no setter, and the custom caption starts
		''' equal to the standard caption. IsDropdown is set when the property type is assignable to
		''' IKeyValue.
		''' </summary>
		Private Shared Function AttributeListToDisplayList(lstAttributeFields As List(Of BOAttributeValue.DisplayInfo)) As List(Of IDisplayFieldBindingInfo)
			Dim lstDisplay As New List(Of IDisplayFieldBindingInfo)
			Dim displayFld As DisplayFieldBindingInfo
			For Each field In lstAttributeFields
				displayFld = New DisplayFieldBindingInfo(field.PropertyInfo.Name, field.StandardName) With _
				{
					.ScaffoldColumn = field.IsHiddenBySystem,
					.PropertyIsReadOnly = Not field.PropertyInfo.CanWrite,
					.CustomCaption = .StandardCaption,
					.DataType = field.PropertyInfo.PropertyType,
					.IsDropdown = GetType(IKeyValue).IsAssignableFrom(field.PropertyInfo.PropertyType)
				}
				lstDisplay.Add(displayFld)
			Next
			Return lstDisplay
		End Function

		''' <summary>
		''' Keys by StandardCaption, which holds the attribute's standard name, and two fields
		''' sharing a standard name make Dictionary.Add throw an ArgumentException.
		''' </summary>
		Private Shared Function DisplayListToDictionary(lstAttributeFields As List(Of IDisplayFieldBindingInfo)) As Dictionary(Of String, IDisplayFieldBindingInfo)
			Dim lookup As New Dictionary(Of String, IDisplayFieldBindingInfo)
			For Each field In lstAttributeFields
				lookup.Add(field.StandardCaption, field)
			Next
			Return lookup
		End Function

	End Class
End Namespace
