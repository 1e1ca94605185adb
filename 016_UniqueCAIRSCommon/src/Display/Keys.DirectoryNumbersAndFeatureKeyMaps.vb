' Builds display schemas for directory line listings, directory number lookups and feature key
' maps, each as a DisplayClassBase subclass nested in Keys. A caller passes a DisplaySchemaData
' and one of a class's string key constants to FillDisplaySchema, which picks a private Fill_
' routine by an exact string match on the key. Each routine creates a schema or view object,
' registers its fields one at a time through Fill__SingleField with a read-only mode and a
' visibility flag, and then sets DisplayTable.TableName to that object's table or view name.
' DirectoryNumberAssigned does not build fields here: it defers to the base defaults and maps its
' keys to display item classes in GetDisplayItemClass.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Common.Display.Defaults
Imports Unique.CAIRS.Common.Schema.BaseDisplayCustomization
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Methods
Imports Unique.CAIRS.Common.Display.InitialIdEntry
Imports Unique.CAIRS.Common.Schema.Structs
Imports Unique.CAIRS.Common.FeatureUtil
Imports Unique.CAIRS.Common.Display.Utilities
Imports Unique.Utilities

Namespace Display
Partial Public Class Keys
	Partial Public Class DirectoryLineListings
		Inherits DisplayClassBase

		''' <summary>
		''' Adds every DBField of DirectoryLineListings to the display table. The GUID is read-only
		''' and hidden, the DirectoryLineGUID link is hidden but not read-only, and every other
		''' field is shown and not read-only.
		''' </summary>
		Private Sub Fill_DirectoryLineListings_InsertUpdate(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
			Dim schemaItem As New Schema.DirectoryLineListings
			For Each fld As DBField In schemaItem.DBFields
				' Worked cases: PermName "GUID" gives read-only True and visible False. The name
				' returned by Fn(DirectoryLineGUID) gives read-only False and visible False. Any
				' other name gives read-only False and visible True. The GUID test compares
				' against the literal "GUID", while the link field is resolved through Fn.
				Fill__SingleField(displaySchema.DisplayTable, displayKey, fld, FillReadOnlyBooleanToEnum(fld.PermName = "GUID"), schemaItem.TableName, FillVisibleBooleanToEnum(fld.PermName <> "GUID" AndAlso fld.PermName <> schemaItem.Fn(Schema.DirectoryLineListings.Fields.DirectoryLineGUID)))
			Next
			' The table name is set only after the loop, so a schema with no DBFields still ends
			' up named after the table.
			displaySchema.DisplayTable.TableName = schemaItem.TableName
		End Sub
		''' <summary>
		''' Applies the same field rules as the InsertUpdate routine. The two bodies are separate
		''' copies, so a change to one is not picked up by the other.
		''' </summary>
		Private Sub Fill_DirectoryLineListings_List(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
			Dim schemaItem As New Schema.DirectoryLineListings
			For Each fld As DBField In schemaItem.DBFields
				Fill__SingleField(displaySchema.DisplayTable, displayKey, fld, FillReadOnlyBooleanToEnum(fld.PermName = "GUID"), schemaItem.TableName, FillVisibleBooleanToEnum(fld.PermName <> "GUID" AndAlso fld.PermName <> schemaItem.Fn(Schema.DirectoryLineListings.Fields.DirectoryLineGUID)))
			Next
			displaySchema.DisplayTable.TableName = schemaItem.TableName
		End Sub
	End Class
	Partial Public Class DirectoryNumberAssigned
		Inherits DisplayClassBase

		''' <summary>
		''' Returned by DisplayClassName and, through it, by FriendlyName.
		''' </summary>
		Friend Const ClassName As String = "DirectoryNumberAssigned"
		Public Const List As String = "DirectoryNumberAssigned.List" '-- Used when searching
		Public Const InsertUpdate As String = "DirectoryNumberAssigned.InsertUpdate" '-- Used when saving and to display in the Edit Screen
		Public Sub New()
		End Sub

		''' <summary>
		''' Every class here reports an empty description.
		''' </summary>
		Public Overrides ReadOnly Property Description As String
			Get
				Return String.Empty
			End Get
		End Property
		Public Overrides ReadOnly Property DisplayClassName As String
			Get
				Return ClassName
			End Get
		End Property
		''' <summary>
		''' Hands every key to the base default fill. No key is checked here, unlike the other
		''' classes in this group.
		''' </summary>
		Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
			FillDisplaySchemaDefault(displaySchema, displayKey)
		End Sub
		Public Overrides ReadOnly Property FriendlyName As String
			Get
				Return DisplayClassName
			End Get
		End Property
		''' <summary>
		''' Maps List to a DisplayList and InsertUpdate to a DisplayInsertUpdate. Any other key,
		''' such as one from another class, is resolved by the base implementation.
		''' </summary>
		Public Overrides Function GetDisplayItemClass(displayKey As String) As Unique.CAIRS.Common.Display.Interfaces.DisplayItemBase
			Select Case displayKey
				Case List
					Return New DisplayList
				Case InsertUpdate
					Return New DisplayInsertUpdate
				Case Else
					Return MyBase.GetDisplayItemClass(displayKey)
			End Select
		End Function
	End Class
	Public Class DirectoryNumberLookup
		Inherits DisplayClassBase

		Friend Const ClassName As String = "DirectoryNumberLookup"
		Public Const List As String = "DirectoryNumberLookup.List"
		Public Const ListUnreserved As String = "DirectoryNumberLookup.List.ListUnreserved" '-- Vw_DirectoryNumberAvailableBySwitchAndSite
		''' <summary>
		''' The key text has a space after "List.". Matching in Fill_DirectoryNumberLookup is an
		''' exact string comparison, so callers must pass this constant rather than a retyped
		''' string.
		''' </summary>
		Public Const ListForVoip As String = "DirectoryNumberLookup.List. ListForVoip" '-- Vw_DirectoryNumberBySwitchAndSiteVoIp
		Public Sub New()
		End Sub

		Public Overrides ReadOnly Property Description As String
			Get
				Return String.Empty
			End Get
		End Property
		Public Overrides ReadOnly Property DisplayClassName As String
			Get
				Return ClassName
			End Get
		End Property
		Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
			Fill_DirectoryNumberLookup(displaySchema, displayKey)
		End Sub
		Public Overrides ReadOnly Property FriendlyName As String
			Get
				Return DisplayClassName
			End Get
		End Property
		''' <summary>
		''' Routes each of the three keys to its own view-based routine. Any other key throws before
		''' anything is written to displaySchema.
		''' </summary>
		Private Sub Fill_DirectoryNumberLookup(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
			Select Case displayKey
				Case List
					Fill_DirectoryNumberLookup_List(displaySchema, displayKey)
				Case ListUnreserved
					Fill_DirectoryNumberLookup_ListUnreserved(displaySchema, displayKey)
				Case ListForVoip
					Fill_DirectoryNumberLookup_ListForVoip(displaySchema, displayKey)
				Case Else
					' Neither SourceSchema nor any field is set when an unknown key reaches this
					' point.
					ThrowDisplayItemClassNotFoundException(displayKey)
			End Select
		End Sub
		''' <summary>
		''' Lists directory numbers from the DirectoryNumberBySwitchAndSite view. It registers 12
		''' fields: 7 are visible, and the 5 GUID links (GUID, NumberPlanGUID, SwitchGUID,
		''' DirectoryLineGUID, SiteGUID) are hidden.
		''' </summary>
		Private Sub Fill_DirectoryNumberLookup_List(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
			displaySchema.SourceSchema = New DirectoryNumberBySwitchAndSite
			Dim schemaItem As New DirectoryNumberBySwitchAndSite
			' SourceSchema ends up as the same instance whose ViewName is used for every field and
			' for the table name below.
			displaySchema.SourceSchema = schemaItem
			' Every field in all three lookup lists uses IsReadonly.ForExistingRecords. Only the
			' Visibility argument differs from one field to the next.
			Fill__SingleField(displaySchema.DisplayTable, displayKey, schemaItem.ViewFieldItem(DirectoryNumberBySwitchAndSite.Fields.GUID), IsReadonly.ForExistingRecords, schemaItem.ViewName, Visibility.FalseValue)
			Fill__SingleField(displaySchema.DisplayTable, displayKey, schemaItem.ViewFieldItem(DirectoryNumberBySwitchAndSite.Fields.NumberPlanGUID), IsReadonly.ForExistingRecords, schemaItem.ViewName, Visibility.FalseValue)
			Fill__SingleField(displaySchema.DisplayTable, displayKey, schemaItem.ViewFieldItem(DirectoryNumberBySwitchAndSite.Fields.Directory_Number), IsReadonly.ForExistingRecords, schemaItem.ViewName, Visibility.TrueValue)
			Fill__SingleField(displaySchema.DisplayTable, displayKey, schemaItem.ViewFieldItem(DirectoryNumberBySwitchAndSite.Fields.Number_Type), IsReadonly.ForExistingRecords, schemaItem.ViewName, Visibility.TrueValue)
			Fill__SingleField(displaySchema.DisplayTable, displayKey, schemaItem.ViewFieldItem(DirectoryNumberBySwitchAndSite.Fields.Port_Number), IsReadonly.ForExistingRecords, schemaItem.ViewName, Visibility.TrueValue)
			Fill__SingleField(displaySchema.DisplayTable, displayKey, schemaItem.ViewFieldItem(DirectoryNumberBySwitchAndSite.Fields.SwitchGUID), IsReadonly.ForExistingRecords, schemaItem.ViewName, Visibility.FalseValue)
			Fill__SingleField(displaySchema.DisplayTable, displayKey, schemaItem.ViewFieldItem(DirectoryNumberBySwitchAndSite.Fields.DirectoryLineGUID), IsReadonly.ForExistingRecords, schemaItem.ViewName, Visibility.FalseValue)
			Fill__SingleField(displaySchema.DisplayTable, displayKey, schemaItem.ViewFieldItem(DirectoryNumberBySwitchAndSite.Fields.Originating_Type), IsReadonly.ForExistingRecords, schemaItem.ViewName, Visibility.TrueValue)
			Fill__SingleField(displaySchema.DisplayTable, displayKey, schemaItem.ViewFieldItem(DirectoryNumberBySwitchAndSite.Fields.Status), IsReadonly.ForExistingRecords, schemaItem.ViewName, Visibility.TrueValue)
			Fill__SingleField(displaySchema.DisplayTable, displayKey, schemaItem.ViewFieldItem(DirectoryNumberBySwitchAndSite.Fields.SiteGUID), IsReadonly.ForExistingRecords, schemaItem.ViewName, Visibility.FalseValue)
			Fill__SingleField(displaySchema.DisplayTable, displayKey, schemaItem.ViewFieldItem(DirectoryNumberBySwitchAndSite.Fields.Date_Last_Deleted), IsReadonly.ForExistingRecords, schemaItem.ViewName, Visibility.TrueValue)
			Fill__SingleField(displaySchema.DisplayTable, displayKey, schemaItem.ViewFieldItem(DirectoryNumberBySwitchAndSite.Fields.Months_Before_Reuse), IsReadonly.ForExistingRecords, schemaItem.ViewName, Visibility.TrueValue)
			' Uses the view name, not a table name, because these lists read from views.
			displaySchema.DisplayTable.TableName = schemaItem.ViewName
		End Sub
		''' <summary>
		''' Uses the same field layout as the List routine but reads the
		''' DirNumAvailableBySwitchAndSite view. It omits Months_Before_Reuse, leaving 11 fields, 6
		''' of them visible.
		''' </summary>
		Private Sub Fill_DirectoryNumberLookup_ListUnreserved(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
			displaySchema.SourceSchema = New View.DirNumAvailableBySwitchAndSite
			Dim schemaItem As New View.DirNumAvailableBySwitchAndSite
			displaySchema.SourceSchema = schemaItem
			Fill__SingleField(displaySchema.DisplayTable, displayKey, schemaItem.ViewFieldItem(DirNumAvailableBySwitchAndSite.Fields.GUID), IsReadonly.ForExistingRecords, schemaItem.ViewName, Visibility.FalseValue)
			Fill__SingleField(displaySchema.DisplayTable, displayKey, schemaItem.ViewFieldItem(DirNumAvailableBySwitchAndSite.Fields.NumberPlanGUID), IsReadonly.ForExistingRecords, schemaItem.ViewName, Visibility.FalseValue)
			Fill__SingleField(displaySchema.DisplayTable, displayKey, schemaItem.ViewFieldItem(DirNumAvailableBySwitchAndSite.Fields.Directory_Number), IsReadonly.ForExistingRecords, schemaItem.ViewName, Visibility.TrueValue)
			Fill__SingleField(displaySchema.DisplayTable, displayKey, schemaItem.ViewFieldItem(DirNumAvailableBySwitchAndSite.Fields.Number_Type), IsReadonly.ForExistingRecords, schemaItem.ViewName, Visibility.TrueValue)
			Fill__SingleField(displaySchema.DisplayTable, displayKey, schemaItem.ViewFieldItem(DirNumAvailableBySwitchAndSite.Fields.Port_Number), IsReadonly.ForExistingRecords, schemaItem.ViewName, Visibility.TrueValue)
			Fill__SingleField(displaySchema.DisplayTable, displayKey, schemaItem.ViewFieldItem(DirNumAvailableBySwitchAndSite.Fields.SwitchGUID), IsReadonly.ForExistingRecords, schemaItem.ViewName, Visibility.FalseValue)
			Fill__SingleField(displaySchema.DisplayTable, displayKey, schemaItem.ViewFieldItem(DirNumAvailableBySwitchAndSite.Fields.DirectoryLineGUID), IsReadonly.ForExistingRecords, schemaItem.ViewName, Visibility.FalseValue)
			Fill__SingleField(displaySchema.DisplayTable, displayKey, schemaItem.ViewFieldItem(DirNumAvailableBySwitchAndSite.Fields.Originating_Type), IsReadonly.ForExistingRecords, schemaItem.ViewName, Visibility.TrueValue)
			Fill__SingleField(displaySchema.DisplayTable, displayKey, schemaItem.ViewFieldItem(DirNumAvailableBySwitchAndSite.Fields.Status), IsReadonly.ForExistingRecords, schemaItem.ViewName, Visibility.TrueValue)
			Fill__SingleField(displaySchema.DisplayTable, displayKey, schemaItem.ViewFieldItem(DirNumAvailableBySwitchAndSite.Fields.SiteGUID), IsReadonly.ForExistingRecords, schemaItem.ViewName, Visibility.FalseValue)
			Fill__SingleField(displaySchema.DisplayTable, displayKey, schemaItem.ViewFieldItem(DirNumAvailableBySwitchAndSite.Fields.Date_Last_Deleted), IsReadonly.ForExistingRecords, schemaItem.ViewName, Visibility.TrueValue)
			displaySchema.DisplayTable.TableName = schemaItem.ViewName
		End Sub
		''' <summary>
		''' Reads the DirectoryNumberBySwitchAndSiteForVoIp view. It registers 20 fields: 8 visible
		''' ones, counting Assigned_Switch, plus the 5 hidden GUID links and 7 further hidden
		''' columns.
		''' </summary>
		Private Sub Fill_DirectoryNumberLookup_ListForVoip(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
			displaySchema.SourceSchema = New DirectoryNumberBySwitchAndSiteForVoIp
			Dim schemaItem As New DirectoryNumberBySwitchAndSiteForVoIp
			displaySchema.SourceSchema = schemaItem
			Fill__SingleField(displaySchema.DisplayTable, displayKey, schemaItem.ViewFieldItem(DirectoryNumberBySwitchAndSiteForVoIp.Fields.GUID), IsReadonly.ForExistingRecords, schemaItem.ViewName, Visibility.FalseValue)
			Fill__SingleField(displaySchema.DisplayTable, displayKey, schemaItem.ViewFieldItem(DirectoryNumberBySwitchAndSiteForVoIp.Fields.NumberPlanGUID), IsReadonly.ForExistingRecords, schemaItem.ViewName, Visibility.FalseValue)
			Fill__SingleField(displaySchema.DisplayTable, displayKey, schemaItem.ViewFieldItem(DirectoryNumberBySwitchAndSiteForVoIp.Fields.Directory_Number), IsReadonly.ForExistingRecords, schemaItem.ViewName, Visibility.TrueValue)
			Fill__SingleField(displaySchema.DisplayTable, displayKey, schemaItem.ViewFieldItem(DirectoryNumberBySwitchAndSiteForVoIp.Fields.Number_Type), IsReadonly.ForExistingRecords, schemaItem.ViewName, Visibility.TrueValue)
			Fill__SingleField(displaySchema.DisplayTable, displayKey, schemaItem.ViewFieldItem(DirectoryNumberBySwitchAndSiteForVoIp.Fields.Port_Number), IsReadonly.ForExistingRecords, schemaItem.ViewName, Visibility.TrueValue)
			Fill__SingleField(displaySchema.DisplayTable, displayKey, schemaItem.ViewFieldItem(DirectoryNumberBySwitchAndSiteForVoIp.Fields.SwitchGUID), IsReadonly.ForExistingRecords, schemaItem.ViewName, Visibility.FalseValue)
			Fill__SingleField(displaySchema.DisplayTable, displayKey, schemaItem.ViewFieldItem(DirectoryNumberBySwitchAndSiteForVoIp.Fields.DirectoryLineGUID), IsReadonly.ForExistingRecords, schemaItem.ViewName, Visibility.FalseValue)
			Fill__SingleField(displaySchema.DisplayTable, displayKey, schemaItem.ViewFieldItem(DirectoryNumberBySwitchAndSiteForVoIp.Fields.Originating_Type), IsReadonly.ForExistingRecords, schemaItem.ViewName, Visibility.TrueValue)
			Fill__SingleField(displaySchema.DisplayTable, displayKey, schemaItem.ViewFieldItem(DirectoryNumberBySwitchAndSiteForVoIp.Fields.Status), IsReadonly.ForExistingRecords, schemaItem.ViewName, Visibility.TrueValue)
			Fill__SingleField(displaySchema.DisplayTable, displayKey, schemaItem.ViewFieldItem(DirectoryNumberBySwitchAndSiteForVoIp.Fields.SiteGUID), IsReadonly.ForExistingRecords, schemaItem.ViewName, Visibility.FalseValue)
			' Assigned_Switch appears only in the VoIP list. It is visible and sits between
			' SiteGUID and Date_Last_Deleted.
			Fill__SingleField(displaySchema.DisplayTable, displayKey, schemaItem.ViewFieldItem(DirectoryNumberBySwitchAndSiteForVoIp.Fields.Assigned_Switch), IsReadonly.ForExistingRecords, schemaItem.ViewName, Visibility.TrueValue)
			Fill__SingleField(displaySchema.DisplayTable, displayKey, schemaItem.ViewFieldItem(DirectoryNumberBySwitchAndSiteForVoIp.Fields.Date_Last_Deleted), IsReadonly.ForExistingRecords, schemaItem.ViewName, Visibility.TrueValue)
			Fill__SingleField(displaySchema.DisplayTable, displayKey, schemaItem.ViewFieldItem(DirectoryNumberBySwitchAndSiteForVoIp.Fields.Months_Before_Reuse), IsReadonly.ForExistingRecords, schemaItem.ViewName, Visibility.TrueValue)
			' The columns the directory number picker (024) reads; hidden in this list.
			Fill__SingleField(displaySchema.DisplayTable, displayKey, schemaItem.ViewFieldItem(DirectoryNumberBySwitchAndSiteForVoIp.Fields.DirectoryNumber), IsReadonly.ForExistingRecords, schemaItem.ViewName, Visibility.FalseValue)
			Fill__SingleField(displaySchema.DisplayTable, displayKey, schemaItem.ViewFieldItem(DirectoryNumberBySwitchAndSiteForVoIp.Fields.DirectoryNumberState), IsReadonly.ForExistingRecords, schemaItem.ViewName, Visibility.FalseValue)
			Fill__SingleField(displaySchema.DisplayTable, displayKey, schemaItem.ViewFieldItem(DirectoryNumberBySwitchAndSiteForVoIp.Fields.DeviceName), IsReadonly.ForExistingRecords, schemaItem.ViewName, Visibility.FalseValue)
			Fill__SingleField(displaySchema.DisplayTable, displayKey, schemaItem.ViewFieldItem(DirectoryNumberBySwitchAndSiteForVoIp.Fields.PortDescription), IsReadonly.ForExistingRecords, schemaItem.ViewName, Visibility.FalseValue)
			Fill__SingleField(displaySchema.DisplayTable, displayKey, schemaItem.ViewFieldItem(DirectoryNumberBySwitchAndSiteForVoIp.Fields.SubscriberStatus), IsReadonly.ForExistingRecords, schemaItem.ViewName, Visibility.FalseValue)
			Fill__SingleField(displaySchema.DisplayTable, displayKey, schemaItem.ViewFieldItem(DirectoryNumberBySwitchAndSiteForVoIp.Fields.ServiceProvider), IsReadonly.ForExistingRecords, schemaItem.ViewName, Visibility.FalseValue)
			Fill__SingleField(displaySchema.DisplayTable, displayKey, schemaItem.ViewFieldItem(DirectoryNumberBySwitchAndSiteForVoIp.Fields.Community), IsReadonly.ForExistingRecords, schemaItem.ViewName, Visibility.FalseValue)
			' The table name is set after all 20 fields, matching the other two lookup routines.
			displaySchema.DisplayTable.TableName = schemaItem.ViewName
		End Sub
	End Class
	''' <summary>
	''' Exposes the FeatureKeyMap table through List, Select and InsertUpdate keys. Each key walks
	''' the full DBFields collection and differs only in its read-only and visibility rules.
	''' </summary>
	Public Class FeatureKeyMap
		Inherits DisplayClassBase

		Friend Const ClassName As String = "FeatureKeyMap"
		Public Const List As String = "FeatureKeyMap.List" '-- Wrt_FeatureKeyMap
		Public Const [Select] As String = "FeatureKeyMap.Select" '-- Wrt_FeatureKeyMap
		Public Const InsertUpdate As String = "FeatureKeyMap.InsertUpdate" '-- Wrt_FeatureKeyMap
		Public Sub New()
		End Sub

		Public Overrides ReadOnly Property Description As String
			Get
				Return String.Empty
			End Get
		End Property
		Public Overrides ReadOnly Property DisplayClassName As String
			Get
				Return ClassName
			End Get
		End Property
		Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
			Fill_FeatureKeyMap(displaySchema, displayKey)
		End Sub
		Public Overrides ReadOnly Property FriendlyName As String
			Get
				Return DisplayClassName
			End Get
		End Property
		Private Sub Fill_FeatureKeyMap(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
			' SourceSchema is set before the key is examined, so it is assigned even for a key
			' that matches no case.
			displaySchema.SourceSchema = New Schema.FeatureKeyMap
			' There is no Case Else. An unmatched key returns with SourceSchema set, no fields
			' added and TableName left unchanged, whereas DirectoryNumberLookup throws instead.
			Select Case displayKey
				Case List
					Fill_FeatureKeyMap_List(displaySchema, displayKey)
				Case [Select]
					Fill_FeatureKeyMap_Select(displaySchema, displayKey)
				Case InsertUpdate
					Fill_FeatureKeyMap_InsertUpdate(displaySchema, displayKey)
			End Select
		End Sub
		''' <summary>
		''' Three fields are hidden and read-only for existing records: GUID, RelatedSwitchGUID and
		''' Switch_Type. For example, Switch_Type gives ForExistingRecords and hidden, while any
		''' field outside those three gives Editable and visible.
		''' </summary>
		Private Sub Fill_FeatureKeyMap_List(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
			Dim schemaItem As New Schema.FeatureKeyMap
			For Each fld As DBField In schemaItem.DBFields
				'indicate the GUID read only (not editable and not visible)
				If fld.PermName = schemaItem.Fn(Schema.FeatureKeyMap.Fields.GUID) Then
					Fill__SingleField(displaySchema.DisplayTable, displayKey, fld, IsReadonly.ForExistingRecords, schemaItem.TableName, Visibility.FalseValue)
				ElseIf fld.PermName = schemaItem.Fn(Schema.FeatureKeyMap.Fields.RelatedSwitchGUID) OrElse fld.PermName = schemaItem.Fn(Schema.FeatureKeyMap.Fields.Switch_Type) Then
					'-- not visible
					Fill__SingleField(displaySchema.DisplayTable, displayKey, fld, IsReadonly.ForExistingRecords, schemaItem.TableName, Visibility.FalseValue)
				Else
					' This is the only place in the group that uses IsReadonly.Editable, so only
					' the List key lets these fields be edited.
					Fill__SingleField(displaySchema.DisplayTable, displayKey, fld, IsReadonly.Editable, schemaItem.TableName, Visibility.TrueValue)
				End If
			Next

			displaySchema.DisplayTable.TableName = schemaItem.TableName
		End Sub
		''' <summary>
		''' Shows every field, including GUID, with the same read-only mode. No field is filtered
		''' out.
		''' </summary>
		Private Sub Fill_FeatureKeyMap_Select(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
			Dim schemaItem As New Schema.FeatureKeyMap
			For Each fld As DBField In schemaItem.DBFields
				Fill__SingleField(displaySchema.DisplayTable, displayKey, fld, IsReadonly.ForExistingRecords, schemaItem.TableName, Visibility.TrueValue)
			Next
			displaySchema.DisplayTable.TableName = schemaItem.TableName
		End Sub
		Private Sub Fill_FeatureKeyMap_InsertUpdate(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
			Dim schemaItem As New Schema.FeatureKeyMap
			For Each fld As DBField In schemaItem.DBFields
				' Hides only the field whose PermName is exactly "GUID", compared as a literal
				' rather than through Fn. RelatedSwitchGUID and Switch_Type stay visible here,
				' unlike in the List routine.
				Fill__SingleField(displaySchema.DisplayTable, displayKey, fld, IsReadonly.ForExistingRecords, schemaItem.TableName, FillVisibleBooleanToEnum(fld.PermName <> "GUID"))
			Next
			displaySchema.DisplayTable.TableName = schemaItem.TableName
		End Sub
	End Class
	Partial Public Class FeatureKeyMapFeatureIndex
		Inherits DisplayClassBase

		''' <summary>
		''' The List, InsertUpdate and Select constants below are the keys that FillDisplaySchema
		''' receives for this class.
		''' </summary>
		Friend Const ClassName As String = "FeatureKeyMapFeatureIndex"
		Public Const List As String = "FeatureKeyMapFeatureIndex.List" '-- Wrt_NmsFeatureKeyMap
		Public Const InsertUpdate As String = "FeatureKeyMapFeatureIndex.InsertUpdate" '-- Wrt_NmsFeatureKeyMap
		Public Const [Select] As String = "FeatureKeyMapFeatureIndex.Select" '-- Wrt_NmsFeatureKeyMap
		Public Sub New()

		End Sub
		Public Overrides ReadOnly Property Description As String
			Get
				Return String.Empty
			End Get
		End Property
		Public Overrides ReadOnly Property DisplayClassName As String
			Get
				Return ClassName
			End Get
		End Property
		''' <summary>
		''' Passes both arguments unchanged to Fill_FeatureKeyMapFeatIndex. None of the three key
		''' constants is checked at this level.
		''' </summary>
		Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
			Fill_FeatureKeyMapFeatIndex(displaySchema, displayKey)
		End Sub
		Public Overrides ReadOnly Property FriendlyName As String
			Get
				Return DisplayClassName
			End Get
		End Property
	End Class

End Class
End Namespace
