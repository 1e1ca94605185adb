' Supplies the display definitions for switch-related records: script history, hot and warm line
' indexes, Cisco settings, hunt groups and their members, call pickup, speed dial, automatic call
' distribution (ACD) and switch actions. Each outer class under Keys inherits DisplayClassBase and
' nests DisplayItemBase(Of T) subclasses, each bound to a schema table or view type T. Edit items
' return InsertUpdate from DisplayKey and list items return List. Fill populates the
' DisplaySchemaData's display table, while ParentGUIDFieldName and OrderByFields supply the parent
' link field and sort fields as column-name strings. Most Fill overrides hand off to a shared base
' helper with a readonly mode; the ACD member items and the switch action list instead walk the
' schema fields and set each column's readonly mode and visibility themselves.
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.Utilities

Namespace Display
	Partial Public Class Keys
		''' <summary>
		''' A detail list over the SwitchScriptHistoryDetail view; unlike most items in this file it
		''' does not override DisplayKey in this declaration.
		''' </summary>
		Public Class SwitchScriptHistory

			Inherits DisplayClassBase

			Partial Public Class DisplayListDetail
				Inherits DisplayItemBase(Of Schema.View.SwitchScriptHistoryDetail)

				''' <summary>
				''' Passes ForExistingRecords rather than Editable to the shared helper, so the
				''' history grid's columns get a different readonly mode from the edit forms below.
				''' </summary>
				Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
					Me.Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
				End Sub

				''' <summary>
				''' Rows are linked to their owning switch through SwitchGUID; each read builds a
				''' new schema instance just to turn the Fields enum value into its column name with
				''' Fn.
				''' </summary>
				Public Overrides ReadOnly Property ParentGUIDFieldName As String
					Get
						Dim SchemaRef As New Schema.View.SwitchScriptHistoryDetail()
						Return SchemaRef.Fn(Schema.View.SwitchScriptHistoryDetail.Fields.SwitchGUID)
					End Get
				End Property

				''' <summary>
				''' Sorts by switch, then by newest request first: for two rows of one switch
				''' requested on consecutive days, the later one comes first because Request_Date
				''' carries the " DESC" suffix, while SwitchGUID keeps the default ascending order.
				''' </summary>
				Public Overrides ReadOnly Property OrderByFields As String()
					Get
						Dim SchemaRef As New Schema.View.SwitchScriptHistoryDetail()
						Return New String() {SchemaRef.Fn(Schema.View.SwitchScriptHistoryDetail.Fields.SwitchGUID), SchemaRef.Fn(Schema.View.SwitchScriptHistoryDetail.Fields.Request_Date) + " DESC"}
					End Get
				End Property

				''' <summary>
				''' Every item in this file returns False here except the
				''' ConfiguredSetByCallPickupGroup list, which returns True.
				''' </summary>
				Public Overrides ReadOnly Property SkipFillSchema As Boolean
					Get
						Return False
					End Get
				End Property
			End Class
		End Class

		''' <summary>
		''' Hot line index entries kept per switch: both items sort by HotLineIndex, and only the
		''' list item overrides ParentGUIDFieldName to link rows to their switch.
		''' </summary>
		Public Class SwitchHotLineIndex

			Inherits DisplayClassBase

			''' <summary>
			''' Edit-form item; its DisplayKey of InsertUpdate is what sets it apart from the List
			''' item bound to the same table.
			''' </summary>
			Public Class DisplayInsertUpdate
				Inherits DisplayItemBase(Of Schema.SwitchHotLineIndex)

				Public Sub New()
				End Sub

				Public Overrides ReadOnly Property DisplayKey As String
					Get
						Return InsertUpdate
					End Get
				End Property

				''' <summary>
				''' The Editable mode is passed to the shared helper here and in both items of this
				''' class.
				''' </summary>
				Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
					Me.Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
				End Sub

				''' <summary>
				''' HotLineIndex is the only sort key, so if rows of several switches are loaded
				''' together their indexes interleave instead of grouping by switch.
				''' </summary>
				Public Overrides ReadOnly Property OrderByFields As String()
					Get
						Dim SchemaRef As New Schema.SwitchHotLineIndex()
						Return New String() {SchemaRef.Fn(Schema.SwitchHotLineIndex.Fields.HotLineIndex)}
					End Get
				End Property

				Public Overrides ReadOnly Property SkipFillSchema As Boolean
					Get
						Return False
					End Get
				End Property
			End Class

			''' <summary>
			''' Grid item for the same table; it adds the parent field so its rows can be tied to
			''' one switch.
			''' </summary>
			Public Class DisplayList
				Inherits DisplayItemBase(Of Schema.SwitchHotLineIndex)

				Public Sub New()
				End Sub

				Public Overrides ReadOnly Property DisplayKey As String
					Get
						Return List
					End Get
				End Property

				Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
					Me.Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
				End Sub

				''' <summary>
				''' SwitchGUID is the column that holds the owning switch for each index row.
				''' </summary>
				Public Overrides ReadOnly Property ParentGUIDFieldName As String
					Get
						Dim SchemaRef As New Schema.SwitchHotLineIndex()
						Return SchemaRef.Fn(Schema.SwitchHotLineIndex.Fields.SwitchGUID)
					End Get
				End Property

				''' <summary>
				''' Same single sort key as the edit item, so the grid and the form order rows
				''' alike.
				''' </summary>
				Public Overrides ReadOnly Property OrderByFields As String()
					Get
						Dim SchemaRef As New Schema.SwitchHotLineIndex()
						Return New String() {SchemaRef.Fn(Schema.SwitchHotLineIndex.Fields.HotLineIndex)}
					End Get
				End Property

				Public Overrides ReadOnly Property SkipFillSchema As Boolean
					Get
						Return False
					End Get
				End Property
			End Class
		End Class

		''' <summary>
		''' Same shape as SwitchHotLineIndex, but bound to SwitchWarmLineIndex and sorted by
		''' WarmLineIndex.
		''' </summary>
		Public Class SwitchWarmLineIndex

			Inherits DisplayClassBase

			Public Class DisplayInsertUpdate
				Inherits DisplayItemBase(Of Schema.SwitchWarmLineIndex)

				Public Sub New()
				End Sub

				Public Overrides ReadOnly Property DisplayKey As String
					Get
						Return InsertUpdate
					End Get
				End Property

				''' <summary>
				''' Editable mode, as in the hot line edit item.
				''' </summary>
				Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
					Me.Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
				End Sub

				Public Overrides ReadOnly Property OrderByFields As String()
					Get
						Dim SchemaRef As New Schema.SwitchWarmLineIndex()
						Return New String() {SchemaRef.Fn(Schema.SwitchWarmLineIndex.Fields.WarmLineIndex)}
					End Get
				End Property

				Public Overrides ReadOnly Property SkipFillSchema As Boolean
					Get
						Return False
					End Get
				End Property
			End Class

			Public Class DisplayList
				Inherits DisplayItemBase(Of Schema.SwitchWarmLineIndex)

				Public Sub New()
				End Sub

				Public Overrides ReadOnly Property DisplayKey As String
					Get
						Return List
					End Get
				End Property

				Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
					Me.Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
				End Sub

				''' <summary>
				''' Warm line rows are linked to their switch through SwitchGUID.
				''' </summary>
				Public Overrides ReadOnly Property ParentGUIDFieldName As String
					Get
						Dim SchemaRef As New Schema.SwitchWarmLineIndex()
						Return SchemaRef.Fn(Schema.SwitchWarmLineIndex.Fields.SwitchGUID)
					End Get
				End Property

				''' <summary>
				''' Sorts only by WarmLineIndex, matching the edit item above.
				''' </summary>
				Public Overrides ReadOnly Property OrderByFields As String()
					Get
						Dim SchemaRef As New Schema.SwitchWarmLineIndex()
						Return New String() {SchemaRef.Fn(Schema.SwitchWarmLineIndex.Fields.WarmLineIndex)}
					End Get
				End Property

				Public Overrides ReadOnly Property SkipFillSchema As Boolean
					Get
						Return False
					End Get
				End Property
			End Class
		End Class

		''' <summary>
		''' Cisco switch settings: both items sort by SwitchGUID, the same field the list uses as
		''' its parent link.
		''' </summary>
		Public Class SwitchSettingsCisco

			Inherits DisplayClassBase

			Public Class DisplayInsertUpdate
				Inherits DisplayItemBase(Of Schema.SwitchSettingsCisco)

				Public Sub New()
				End Sub

				Public Overrides ReadOnly Property DisplayKey As String
					Get
						Return InsertUpdate
					End Get
				End Property

				Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
					Me.Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
				End Sub

				Public Overrides ReadOnly Property OrderByFields As String()
					Get
						Dim SchemaRef As New Schema.SwitchSettingsCisco()
						Return New String() {SchemaRef.Fn(Schema.SwitchSettingsCisco.Fields.SwitchGUID)}
					End Get
				End Property

				Public Overrides ReadOnly Property SkipFillSchema As Boolean
					Get
						Return False
					End Get
				End Property
			End Class

			Public Class DisplayList
				Inherits DisplayItemBase(Of Schema.SwitchSettingsCisco)

				Public Sub New()
				End Sub

				Public Overrides ReadOnly Property DisplayKey As String
					Get
						Return List
					End Get
				End Property

				Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
					Me.Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
				End Sub

				''' <summary>
				''' SwitchGUID serves both as the parent link and as the sort key.
				''' </summary>
				Public Overrides ReadOnly Property ParentGUIDFieldName As String
					Get
						Dim SchemaRef As New Schema.SwitchSettingsCisco()
						Return SchemaRef.Fn(Schema.SwitchSettingsCisco.Fields.SwitchGUID)
					End Get
				End Property

				''' <summary>
				''' Within one switch every row has the same SwitchGUID, so this key does not order
				''' rows inside a single parent; the data source decides their order there.
				''' </summary>
				Public Overrides ReadOnly Property OrderByFields As String()
					Get
						Dim SchemaRef As New Schema.SwitchSettingsCisco()
						Return New String() {SchemaRef.Fn(Schema.SwitchSettingsCisco.Fields.SwitchGUID)}
					End Get
				End Property

				Public Overrides ReadOnly Property SkipFillSchema As Boolean
					Get
						Return False
					End Get
				End Property
			End Class
		End Class

		''' <summary>
		''' The outer key is SwitchHuntGroup, but both items bind to the SwitchHuntGroupHiPath
		''' schema and sort by Hunt_Group_Name.
		''' </summary>
		Public Class SwitchHuntGroup

			Inherits DisplayClassBase

			Public Class DisplayInsertUpdate
				Inherits DisplayItemBase(Of Schema.SwitchHuntGroupHiPath)

				Public Sub New()
				End Sub

				Public Overrides ReadOnly Property DisplayKey As String
					Get
						Return InsertUpdate
					End Get
				End Property

				Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
					Me.Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
				End Sub

				Public Overrides ReadOnly Property OrderByFields As String()
					Get
						Dim SchemaRef As New Schema.SwitchHuntGroupHiPath()
						Return New String() {SchemaRef.Fn(Schema.SwitchHuntGroupHiPath.Fields.Hunt_Group_Name)}
					End Get
				End Property

				Public Overrides ReadOnly Property SkipFillSchema As Boolean
					Get
						Return False
					End Get
				End Property
			End Class

			Public Class DisplayList
				Inherits DisplayItemBase(Of Schema.SwitchHuntGroupHiPath)

				Public Sub New()
				End Sub

				Public Overrides ReadOnly Property DisplayKey As String
					Get
						Return List
					End Get
				End Property

				Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
					Me.Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
				End Sub

				''' <summary>
				''' The hunt group list is linked to its switch through SwitchGUID.
				''' </summary>
				Public Overrides ReadOnly Property ParentGUIDFieldName As String
					Get
						Dim SchemaRef As New Schema.SwitchHuntGroupHiPath()
						Return SchemaRef.Fn(Schema.SwitchHuntGroupHiPath.Fields.SwitchGUID)
					End Get
				End Property

				Public Overrides ReadOnly Property OrderByFields As String()
					Get
						Dim SchemaRef As New Schema.SwitchHuntGroupHiPath()
						Return New String() {SchemaRef.Fn(Schema.SwitchHuntGroupHiPath.Fields.Hunt_Group_Name)}
					End Get
				End Property

				Public Overrides ReadOnly Property SkipFillSchema As Boolean
					Get
						Return False
					End Get
				End Property
			End Class
		End Class

		''' <summary>
		''' Hunt group members bound to SwitchHuntGroupMemberHiPath; their parent link is the owning
		''' hunt group's SwitchHuntGroupGUID, not a switch GUID.
		''' </summary>
		Public Class SwitchHuntGroupMember

			Inherits DisplayClassBase

			Public Class DisplayInsertUpdate
				Inherits DisplayItemBase(Of Schema.SwitchHuntGroupMemberHiPath)

				Public Sub New()
				End Sub

				Public Overrides ReadOnly Property DisplayKey As String
					Get
						Return InsertUpdate
					End Get
				End Property

				Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
					Me.Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
				End Sub

				Public Overrides ReadOnly Property OrderByFields As String()
					Get
						Dim SchemaRef As New Schema.SwitchHuntGroupMemberHiPath()
						Return New String() {SchemaRef.Fn(Schema.SwitchHuntGroupMemberHiPath.Fields.SwitchHuntGroupGUID)}
					End Get
				End Property

				Public Overrides ReadOnly Property SkipFillSchema As Boolean
					Get
						Return False
					End Get
				End Property
			End Class

			Public Class DisplayList
				Inherits DisplayItemBase(Of Schema.SwitchHuntGroupMemberHiPath)

				Public Sub New()
				End Sub

				Public Overrides ReadOnly Property DisplayKey As String
					Get
						Return List
					End Get
				End Property

				Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
					Me.Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
				End Sub

				''' <summary>
				''' Members are tied to the hunt group, so a grid filtered by this field shows one
				''' group's members.
				''' </summary>
				Public Overrides ReadOnly Property ParentGUIDFieldName As String
					Get
						Dim SchemaRef As New Schema.SwitchHuntGroupMemberHiPath()
						Return SchemaRef.Fn(Schema.SwitchHuntGroupMemberHiPath.Fields.SwitchHuntGroupGUID)
					End Get
				End Property

				''' <summary>
				''' Sorting by the parent GUID gives every row in one hunt group the same key, so it
				''' only groups members when several groups are loaded together.
				''' </summary>
				Public Overrides ReadOnly Property OrderByFields As String()
					Get
						Dim SchemaRef As New Schema.SwitchHuntGroupMemberHiPath()
						Return New String() {SchemaRef.Fn(Schema.SwitchHuntGroupMemberHiPath.Fields.SwitchHuntGroupGUID)}
					End Get
				End Property

				Public Overrides ReadOnly Property SkipFillSchema As Boolean
					Get
						Return False
					End Get
				End Property
			End Class
		End Class

		''' <summary>
		''' A list over the ConfiguredSetByCallPickupGroup view with no parent field; its Fill adds
		''' a site restriction instead.
		''' </summary>
		Public Class ConfiguredSetByCallPickupGroup

			Inherits DisplayClassBase

			Public Class DisplayList
				Inherits DisplayItemBase(Of Schema.View.ConfiguredSetByCallPickupGroup)

				Public Sub New()
				End Sub

				Public Overrides ReadOnly Property DisplayKey As String
					Get
						Return List
					End Get
				End Property

				''' <summary>
				''' Uses the Fill_SkipGuidDataType helper variant instead of Fill_SkipGuidField,
				''' then passes the SiteGUID view field item to SetLimitBySite. SchemaRef is not
				''' declared locally in this method, so the name resolves to a member reachable from
				''' this class, not to the getter-local instances below.
				''' </summary>
				Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
					Me.Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
					displaySchema.SetLimitBySite(SchemaRef.ViewFieldItem(Schema.View.ConfiguredSetByCallPickupGroup.Fields.SiteGUID), False, True)
				End Sub

				''' <summary>
				''' An empty string here, not a field name: this list is scoped through the site
				''' limit in Fill rather than by a parent GUID.
				''' </summary>
				Public Overrides ReadOnly Property ParentGUIDFieldName As String
					Get
						Return String.Empty
					End Get
				End Property

				''' <summary>
				''' Rows are ordered by Directory_Number.
				''' </summary>
				Public Overrides ReadOnly Property OrderByFields As String()
					Get
						Dim SchemaRef As New Schema.View.ConfiguredSetByCallPickupGroup()
						Return New String() {SchemaRef.Fn(Schema.View.ConfiguredSetByCallPickupGroup.Fields.Directory_Number)}
					End Get
				End Property

				''' <summary>
				''' True is returned only by this item in this file; the CallPickupGroupMemberDetail
				''' list, filled the same way, returns False.
				''' </summary>
				Public Overrides ReadOnly Property SkipFillSchema As Boolean
					Get
						Return True
					End Get
				End Property
			End Class
		End Class

		''' <summary>
		''' Same Fill pattern as ConfiguredSetByCallPickupGroup, over the
		''' CallPickupGroupMemberDetail view and with no parent field.
		''' </summary>
		Public Class CallPickupGroupMemberDetail

			Inherits DisplayClassBase

			Public Class DisplayList
				Inherits DisplayItemBase(Of Schema.View.CallPickupGroupMemberDetail)

				Public Sub New()
				End Sub

				Public Overrides ReadOnly Property DisplayKey As String
					Get
						Return List
					End Get
				End Property

				''' <summary>
				''' The helper call and then the SiteGUID site limit, in the same order as the
				''' ConfiguredSetByCallPickupGroup list.
				''' </summary>
				Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
					Me.Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
					displaySchema.SetLimitBySite(SchemaRef.ViewFieldItem(Schema.View.CallPickupGroupMemberDetail.Fields.SiteGUID), False, True)
				End Sub

				Public Overrides ReadOnly Property ParentGUIDFieldName As String
					Get
						Return String.Empty
					End Get
				End Property

				''' <summary>
				''' Two keys: pickup group name first, then directory number, so members of one
				''' group sit together under that group's name, ordered by their number.
				''' </summary>
				Public Overrides ReadOnly Property OrderByFields As String()
					Get
						Dim SchemaRef As New Schema.View.CallPickupGroupMemberDetail()
						Return New String() {SchemaRef.Fn(Schema.View.CallPickupGroupMemberDetail.Fields.Call_Pickup_Name), SchemaRef.Fn(Schema.View.CallPickupGroupMemberDetail.Fields.Directory_Number)}
					End Get
				End Property

				Public Overrides ReadOnly Property SkipFillSchema As Boolean
					Get
						Return False
					End Get
				End Property
			End Class
		End Class

		''' <summary>
		''' Speed dial groups sorted by GroupNumber; the list links each group to its switch through
		''' SwitchGUID.
		''' </summary>
		Public Class SwitchSpeedDialGroup

			Inherits DisplayClassBase

			Public Class DisplayInsertUpdate
				Inherits DisplayItemBase(Of Schema.SwitchSpeedDialGroup)

				Public Sub New()
				End Sub

				Public Overrides ReadOnly Property DisplayKey As String
					Get
						Return InsertUpdate
					End Get
				End Property

				Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
					Me.Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
				End Sub

				Public Overrides ReadOnly Property OrderByFields As String()
					Get
						Dim SchemaRef As New Schema.SwitchSpeedDialGroup()
						Return New String() {SchemaRef.Fn(Schema.SwitchSpeedDialGroup.Fields.GroupNumber)}
					End Get
				End Property

				Public Overrides ReadOnly Property SkipFillSchema As Boolean
					Get
						Return False
					End Get
				End Property
			End Class

			Public Class DisplayList
				Inherits DisplayItemBase(Of Schema.SwitchSpeedDialGroup)

				Public Sub New()
				End Sub

				Public Overrides ReadOnly Property DisplayKey As String
					Get
						Return List
					End Get
				End Property

				Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
					Me.Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
				End Sub

				Public Overrides ReadOnly Property ParentGUIDFieldName As String
					Get
						Dim SchemaRef As New Schema.SwitchSpeedDialGroup()
						Return SchemaRef.Fn(Schema.SwitchSpeedDialGroup.Fields.SwitchGUID)
					End Get
				End Property

				Public Overrides ReadOnly Property OrderByFields As String()
					Get
						Dim SchemaRef As New Schema.SwitchSpeedDialGroup()
						Return New String() {SchemaRef.Fn(Schema.SwitchSpeedDialGroup.Fields.GroupNumber)}
					End Get
				End Property

				Public Overrides ReadOnly Property SkipFillSchema As Boolean
					Get
						Return False
					End Get
				End Property
			End Class
		End Class

		''' <summary>
		''' Speed dial group members sorted by Position in both items.
		''' </summary>
		Public Class SwitchSpeedDialGroupMember

			Inherits DisplayClassBase

			Public Class DisplayInsertUpdate
				Inherits DisplayItemBase(Of Schema.SwitchSpeedDialGroupMember)

				Public Sub New()
				End Sub

				Public Overrides ReadOnly Property DisplayKey As String
					Get
						Return InsertUpdate
					End Get
				End Property

				Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
					Me.Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
				End Sub

				Public Overrides ReadOnly Property OrderByFields As String()
					Get
						Dim SchemaRef As New Schema.SwitchSpeedDialGroupMember()
						Return New String() {SchemaRef.Fn(Schema.SwitchSpeedDialGroupMember.Fields.Position)}
					End Get
				End Property

				Public Overrides ReadOnly Property SkipFillSchema As Boolean
					Get
						Return False
					End Get
				End Property
			End Class

			Public Class DisplayList
				Inherits DisplayItemBase(Of Schema.SwitchSpeedDialGroupMember)

				Public Sub New()
				End Sub

				Public Overrides ReadOnly Property DisplayKey As String
					Get
						Return List
					End Get
				End Property

				Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
					Me.Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
				End Sub

				''' <summary>
				''' The parent is the speed dial group (SwitchSpeedDialGroupGUID), so a filtered
				''' grid shows one group's members in Position order.
				''' </summary>
				Public Overrides ReadOnly Property ParentGUIDFieldName As String
					Get
						Dim SchemaRef As New Schema.SwitchSpeedDialGroupMember()
						Return SchemaRef.Fn(Schema.SwitchSpeedDialGroupMember.Fields.SwitchSpeedDialGroupGUID)
					End Get
				End Property

				Public Overrides ReadOnly Property OrderByFields As String()
					Get
						Dim SchemaRef As New Schema.SwitchSpeedDialGroupMember()
						Return New String() {SchemaRef.Fn(Schema.SwitchSpeedDialGroupMember.Fields.Position)}
					End Get
				End Property

				Public Overrides ReadOnly Property SkipFillSchema As Boolean
					Get
						Return False
					End Get
				End Property
			End Class
		End Class

		''' <summary>
		''' Both items over the SwitchSpeedDialGroupView view sort by group GUID and then Position,
		''' and neither overrides ParentGUIDFieldName.
		''' </summary>
		Public Class SwitchSpeedDialGroupView

			Inherits DisplayClassBase

			Public Class DisplayInsertUpdate
				Inherits DisplayItemBase(Of Schema.View.SwitchSpeedDialGroupView)

				Public Sub New()
				End Sub

				Public Overrides ReadOnly Property DisplayKey As String
					Get
						Return InsertUpdate
					End Get
				End Property

				Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
					Me.Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
				End Sub

				''' <summary>
				''' When rows of several groups are loaded together, the GUID key keeps each group's
				''' members together and Position orders them within the group.
				''' </summary>
				Public Overrides ReadOnly Property OrderByFields As String()
					Get
						Dim SchemaRef As New Schema.View.SwitchSpeedDialGroupView()
						Return New String() {SchemaRef.Fn(Schema.View.SwitchSpeedDialGroupView.Fields.SwitchSpeedDialGroupGUID), SchemaRef.Fn(Schema.View.SwitchSpeedDialGroupView.Fields.Position)}
					End Get
				End Property

				Public Overrides ReadOnly Property SkipFillSchema As Boolean
					Get
						Return False
					End Get
				End Property
			End Class

			Public Class DisplayList
				Inherits DisplayItemBase(Of Schema.View.SwitchSpeedDialGroupView)

				Public Sub New()
				End Sub

				Public Overrides ReadOnly Property DisplayKey As String
					Get
						Return List
					End Get
				End Property

				Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
					Me.Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
				End Sub

				Public Overrides ReadOnly Property OrderByFields As String()
					Get
						Dim SchemaRef As New Schema.View.SwitchSpeedDialGroupView()
						Return New String() {SchemaRef.Fn(Schema.View.SwitchSpeedDialGroupView.Fields.SwitchSpeedDialGroupGUID), SchemaRef.Fn(Schema.View.SwitchSpeedDialGroupView.Fields.Position)}
					End Get
				End Property

				Public Overrides ReadOnly Property SkipFillSchema As Boolean
					Get
						Return False
					End Get
				End Property
			End Class
		End Class

		''' <summary>
		''' For ACD groups both items return an empty OrderByFields array, so no sort keys are
		''' supplied; the list has an empty parent field.
		''' </summary>
		Public Class AutomaticCallDistributionGroup

			Inherits DisplayClassBase

			Public Class DisplayInsertUpdate
				Inherits DisplayItemBase(Of Schema.AutomaticCallDistributionGroup)

				Public Sub New()
				End Sub

				Public Overrides ReadOnly Property DisplayKey As String
					Get
						Return InsertUpdate
					End Get
				End Property

				Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
					Me.Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
				End Sub

				Public Overrides ReadOnly Property OrderByFields As String()
					Get
						Return New String() {}
					End Get
				End Property

				Public Overrides ReadOnly Property SkipFillSchema As Boolean
					Get
						Return False
					End Get
				End Property
			End Class

			Public Class DisplayList
				Inherits DisplayItemBase(Of Schema.AutomaticCallDistributionGroup)

				Public Sub New()
				End Sub

				Public Overrides ReadOnly Property DisplayKey As String
					Get
						Return List
					End Get
				End Property

				Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
					' The list passes ForExistingRecords, while this class's edit item passes
					' Editable.
					Me.Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
				End Sub

				Public Overrides ReadOnly Property ParentGUIDFieldName As String
					Get
						Return String.Empty
					End Get
				End Property

				Public Overrides ReadOnly Property OrderByFields As String()
					Get
						Return New String() {}
					End Get
				End Property

				Public Overrides ReadOnly Property SkipFillSchema As Boolean
					Get
						Return False
					End Get
				End Property
			End Class
		End Class

		''' <summary>
		''' Three items share this key: two edit items on the AutomaticCallDistributionMember table,
		''' both with DisplayKey InsertUpdate, and a list bound to the AcdMemberListDetails view.
		''' </summary>
		Public Class AutomaticCallDistributionMember

			Inherits DisplayClassBase

			Public Class DisplayInsertUpdate
				Inherits DisplayItemBase(Of Schema.AutomaticCallDistributionMember)

				Public Sub New()
				End Sub

				Public Overrides ReadOnly Property DisplayKey As String
					Get
						Return InsertUpdate
					End Get
				End Property

				''' <summary>
				''' Calls the base Fill__SetRequiredValues before the per-field loop. Each DB field
				''' is then added with ForExistingRecords, and its visibility comes from whether
				''' PermName contains "GUID". String.Contains is case-sensitive, so AcdGroupGUID is
				''' hidden, while a name spelled with "Guid" would stay visible.
				''' </summary>
				Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
					MyBase.Fill__SetRequiredValues(displaySchema, displayKey)
					Dim SchemaRef As New Schema.AutomaticCallDistributionMember()

					For Each df In SchemaRef.DBFields
						Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, df, BaseDisplayCustomization.IsReadonly.ForExistingRecords, SchemaRef.TableName, Keys.FillVisibleBooleanToEnum(Not df.PermName.Contains("GUID")))
					Next

					' The table name is set only after every column has been added, using the
					' table, not a view, since this item edits the base table.
					displaySchema.DisplayTable.TableName = SchemaRef.TableName
				End Sub

				''' <summary>
				''' Members are linked to their ACD group through AcdGroupGUID.
				''' </summary>
				Public Overrides ReadOnly Property ParentGUIDFieldName As String
					Get
						Dim SchemaRef As New Schema.AutomaticCallDistributionMember()
						Return SchemaRef.Fn(Schema.AutomaticCallDistributionMember.Fields.AcdGroupGUID)
					End Get
				End Property

				Public Overrides ReadOnly Property OrderByFields As String()
					Get
						Return New String() {}
					End Get
				End Property

				Public Overrides ReadOnly Property SkipFillSchema As Boolean
					Get
						Return False
					End Get
				End Property
			End Class

			''' <summary>
			''' DisplayKey alone does not tell this item apart from DisplayInsertUpdate above, since
			''' both return InsertUpdate. This one uses the shared helper with Editable and has no
			''' parent field.
			''' </summary>
			Public Class DisplayInsertUpdateConfiguredSet
				Inherits DisplayItemBase(Of Schema.AutomaticCallDistributionMember)

				Public Sub New()
				End Sub

				Public Overrides ReadOnly Property DisplayKey As String
					Get
						Return InsertUpdate
					End Get
				End Property

				Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
					Me.Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
				End Sub

				Public Overrides ReadOnly Property ParentGUIDFieldName As String
					Get
						Return String.Empty
					End Get
				End Property

				Public Overrides ReadOnly Property OrderByFields As String()
					Get
						Return New String() {}
					End Get
				End Property

				Public Overrides ReadOnly Property SkipFillSchema As Boolean
					Get
						Return False
					End Get
				End Property
			End Class

			''' <summary>
			''' The member grid reads from the AcdMemberListDetails view rather than the member
			''' table the edit items use.
			''' </summary>
			Public Class DisplayList
				Inherits DisplayItemBase(Of Schema.View.AcdMemberListDetails)

				Public Sub New()
				End Sub

				Public Overrides ReadOnly Property DisplayKey As String
					Get
						Return List
					End Get
				End Property

				''' <summary>
				''' Same prepare-then-loop order as the member edit item, but over ViewFields.
				''' Position is the only column forced Editable and visible. Every other field is
				''' ForExistingRecords and hidden when its name contains "GUID": AcdGroupGUID is
				''' hidden, while any field without "GUID" in its name is shown.
				''' </summary>
				Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
					MyBase.Fill__SetRequiredValues(displaySchema, displayKey)
					Dim SchemaRef As New Schema.View.AcdMemberListDetails()

					For Each df In SchemaRef.ViewFields
						' The match is an exact string comparison between the field's PermName and
						' the name Fn returns for Position.
						If df.PermName = SchemaRef.Fn(Schema.View.AcdMemberListDetails.Fields.Position) Then
							'Set position field to always Editable
							Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, df, BaseDisplayCustomization.IsReadonly.Editable, SchemaRef.ViewName, BaseDisplayCustomization.Visibility.TrueValue)
						Else
							'Primary key and Guids should be not visible (if Visible anyway for some reason)
							Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, df, BaseDisplayCustomization.IsReadonly.ForExistingRecords, SchemaRef.ViewName, Keys.FillVisibleBooleanToEnum(Not df.PermName.Contains("GUID")))
						End If
					Next

					' Named after the view, since this item's columns come from
					' AcdMemberListDetails.
					displaySchema.DisplayTable.TableName = SchemaRef.ViewName
				End Sub

				Public Overrides ReadOnly Property ParentGUIDFieldName As String
					Get
						Dim SchemaRef As New Schema.View.AcdMemberListDetails()
						' Members in the grid are tied to their ACD group through the view's
						' AcdGroupGUID field.
						Return SchemaRef.Fn(Schema.View.AcdMemberListDetails.Fields.AcdGroupGUID)
					End Get
				End Property

				Public Overrides ReadOnly Property OrderByFields As String()
					Get
						Dim SchemaRef As New Schema.View.AcdMemberListDetails()
						' Members are listed by ascending Position, the same column that Fill
						' leaves editable in the grid.
						Return New String() {SchemaRef.Fn(Schema.View.AcdMemberListDetails.Fields.Position)}
					End Get
				End Property

				Public Overrides ReadOnly Property SkipFillSchema As Boolean
					Get
						Return False
					End Get
				End Property
			End Class
		End Class

		''' <summary>
		''' Switch actions: the edit item uses the shared helper with Editable and no sort keys; the
		''' list shows Action_Name and hides every other column.
		''' </summary>
		Public Class SwitchAction

			Inherits DisplayClassBase

			Public Class DisplayInsertUpdate
				Inherits DisplayItemBase(Of Schema.SwitchAction)

				Public Sub New()
				End Sub

				Public Overrides ReadOnly Property DisplayKey As String
					Get
						Return InsertUpdate
					End Get
				End Property

				Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
					Me.Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
				End Sub

				Public Overrides ReadOnly Property OrderByFields As String()
					Get
						Return New String() {}
					End Get
				End Property

				Public Overrides ReadOnly Property SkipFillSchema As Boolean
					Get
						Return False
					End Get
				End Property
			End Class

			Public Class DisplayList
				Inherits DisplayItemBase(Of Schema.SwitchAction)

				Public Sub New()
				End Sub

				Public Overrides ReadOnly Property DisplayKey As String
					Get
						Return List
					End Get
				End Property

				''' <summary>
				''' SourceSchema is assigned before the loop because each Fill__SingleField call
				''' below reads displaySchema.SourceSchema.TableOrViewName; if the assignment moved
				''' after the loop, that name would come from whatever schema was there before. This
				''' Fill does not call Fill__SetRequiredValues.
				''' </summary>
				Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
					displaySchema.SourceSchema = New Schema.SwitchAction
					Dim SchemaRef As New Schema.SwitchAction()

					For Each df In SchemaRef.DBFields
						' Every field other than Action_Name gets Visibility.FalseValue; all of
						' them, Action_Name included, use ForExistingRecords.
						If df.PermName <> SchemaRef.Fn(Schema.SwitchAction.Fields.Action_Name) Then
							Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, df, BaseDisplayCustomization.IsReadonly.ForExistingRecords, displaySchema.SourceSchema.TableOrViewName, BaseDisplayCustomization.Visibility.FalseValue)
						Else
							Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, df, BaseDisplayCustomization.IsReadonly.ForExistingRecords, displaySchema.SourceSchema.TableOrViewName, BaseDisplayCustomization.Visibility.TrueValue)
						End If
					Next

					' TableName comes from the local SchemaRef, a separate instance of the same
					' type as the SourceSchema set above.
					displaySchema.DisplayTable.TableName = SchemaRef.TableName
				End Sub

				''' <summary>
				''' No parent field, so the actions list is not tied to a parent record.
				''' </summary>
				Public Overrides ReadOnly Property ParentGUIDFieldName As String
					Get
						Return String.Empty
					End Get
				End Property

				''' <summary>
				''' No sort keys are supplied for the actions list.
				''' </summary>
				Public Overrides ReadOnly Property OrderByFields As String()
					Get
						Return New String() {}
					End Get
				End Property

				Public Overrides ReadOnly Property SkipFillSchema As Boolean
					Get
						Return False
					End Get
				End Property
			End Class
		End Class

		''' <summary>
		''' For SwitchScriptActionAssoc the edit item sets DisplayKey to InsertUpdate;
		''' DisplayInsertUpdate is declared Partial, so the language allows more of its members in
		''' another declaration of the same class.
		''' </summary>
		Public Class SwitchScriptActionAssoc

			Inherits DisplayClassBase

			Partial Public Class DisplayInsertUpdate
				Inherits DisplayItemBase(Of Schema.SwitchScriptActionAssoc)

				Public Sub New()
				End Sub

				Public Overrides ReadOnly Property DisplayKey As String
					Get
						Return InsertUpdate
					End Get
				End Property

			End Class

		End Class

	End Class

End Namespace
