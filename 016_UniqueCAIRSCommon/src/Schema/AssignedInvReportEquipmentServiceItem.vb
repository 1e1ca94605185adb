' Defines the item-level view behind the assigned inventory report: one row per assigned equipment
' or service item, joined to its equipment item, site, catalog entry, type and billed assignment.
' GetFields supplies the plain columns, which ViewFields caches. CreateViewSelectQueryText then
' adds three computed columns after them, an item type name decoded from a number and two resolved
' costs, before building the joins. The report view selects these columns by alias, so aliases
' here must match the names that view uses.
Imports Unique.Utilities
Imports Unique.Meta.DBSchema
Imports Unique.CAIRS.Common.Schema
Imports Unique.DTO

Namespace Schema
Partial Public Class View
	Partial Public Class AssignedInvReportEquipmentServiceItem
			Implements IClsDatabaseView, IClsDataDefinition

		Public Sub New()
		End Sub

		''' <summary>
		''' Tags the view with the same two billing action class names as the billed view.
		''' </summary>
		Public Overloads Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			Dim props As New MetaSchemaProperties
			props.ActionClass.Add("BillingAccount")
			props.ActionClass.Add("BillingReportTemplate")
			Return props
		End Function

		Private Function GetFields() As DBFieldCollection
			Dim dbFields As New DBFieldCollection

			Dim schEquipmentServiceAssignedItem As New EquipmentServiceAssignedItem
			Dim schEquipmentServiceItem As New EquipmentServiceItem
			Dim schSite As New Site
			Dim schEquipmentServiceMain As New EquipmentServiceMain
			Dim schEquipmentServiceType As New EquipmentServiceType
			Dim schBilledAssignment As New BilledAssignment

			' This view's GUID column is the site's GUID. The assigned item's own GUID is exposed
			' as EquipmentServiceAssignedItemGUID, the key the report view joins on.
			dbFields.Add(schSite(Schema.Site.Fields.GUID), View.AssignedInvReportEquipmentServiceItem.Fields.GUID.ToString)
			dbFields.Add(schEquipmentServiceItem(EquipmentServiceItem.Fields.SiteGUID), View.AssignedInvReportEquipmentServiceItem.Fields.SiteGUID.ToString)
			dbFields.Add(schSite(Schema.Site.Fields.Site), View.AssignedInvReportEquipmentServiceItem.Fields.Site.ToString)

			dbFields.Add(schEquipmentServiceAssignedItem(EquipmentServiceAssignedItem.Fields.GUID), View.AssignedInvReportEquipmentServiceItem.Fields.EquipmentServiceAssignedItemGUID.ToString)
			' BilledAssignmentGUID becomes the report view's GUID column.
			dbFields.Add(schBilledAssignment(BilledAssignment.Fields.GUID), View.AssignedInvReportEquipmentServiceItem.Fields.BilledAssignmentGUID.ToString)

			dbFields.Add(schEquipmentServiceMain(EquipmentServiceMain.Fields.Equipment_or_Service_Name), View.AssignedInvReportEquipmentServiceItem.Fields.Equipment_Name.ToString)
			dbFields.Add(schEquipmentServiceItem(EquipmentServiceItem.Fields.Serial_Number), View.AssignedInvReportEquipmentServiceItem.Fields.Serial_Number.ToString)
			dbFields.Add(schBilledAssignment(BilledAssignment.Fields.Item_Number_or_Name), View.AssignedInvReportEquipmentServiceItem.Fields.Item_Number_or_Name.ToString)
			' Item_Delete_Date comes from the billed assignment, while Delete_Date further down
			' comes from the assigned item.
			dbFields.Add(schBilledAssignment(BilledAssignment.Fields.Delete_Date), View.AssignedInvReportEquipmentServiceItem.Fields.Item_Delete_Date.ToString)

			dbFields.Add(schEquipmentServiceAssignedItem(EquipmentServiceAssignedItem.Fields.Quantity), View.AssignedInvReportEquipmentServiceItem.Fields.Quantity.ToString)

			dbFields.Add(schEquipmentServiceMain(EquipmentServiceMain.Fields.Category), View.AssignedInvReportEquipmentServiceItem.Fields.Category.ToString)
      dbFields.Add(schEquipmentServiceType(EquipmentServiceType.Fields.Equipment_Or_Service_Type), View.AssignedInvReportEquipmentServiceItem.Fields.Billable_Cost_Type_Name.ToString)
      dbFields.Add(schEquipmentServiceMain(EquipmentServiceMain.Fields.TypeOfServiceGUID), View.AssignedInvReportEquipmentServiceItem.Fields.TypeOfServiceGUID.ToString)
			dbFields.Add(schEquipmentServiceAssignedItem(EquipmentServiceAssignedItem.Fields.Install_Date), View.AssignedInvReportEquipmentServiceItem.Fields.Install_Date.ToString)
			dbFields.Add(schEquipmentServiceAssignedItem(EquipmentServiceAssignedItem.Fields.Delete_Date), View.AssignedInvReportEquipmentServiceItem.Fields.Delete_Date.ToString)
			' TechnicianGUID is exposed so that the report view can join the technician table on
			' it.
			dbFields.Add(schEquipmentServiceAssignedItem(EquipmentServiceAssignedItem.Fields.TechnicianGUID), View.AssignedInvReportEquipmentServiceItem.Fields.TechnicianGUID.ToString)
			dbFields.Add(schEquipmentServiceAssignedItem(EquipmentServiceAssignedItem.Fields.End_User_Individual_Name), View.AssignedInvReportEquipmentServiceItem.Fields.End_User_Individual_Name.ToString)
			Return dbFields
		End Function

		Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
			Get
				Dim schEquipmentServiceAssignedItem As New EquipmentServiceAssignedItem
				Dim schEquipmentServiceItem As New EquipmentServiceItem
				Dim schEquipmentServiceMain As New EquipmentServiceMain
				Dim schEquipmentServiceType As New EquipmentServiceType
				Dim schBilledAssignment As New BilledAssignment
				Dim schSite As New Site

				Dim query As New System.Text.StringBuilder(1024)
				query.Append(View.CreateSelectClause(Me.ViewFields, databaseType))
				' The comma separates the generated column list from the computed columns that
				' follow it.
				query.Append(",")
				query.Append(Me.CreateAssignmentTypeEnumValueCaseQuery(schBilledAssignment))
				query.Append(",")
				' One_Time_Cost is an expression over the catalog cost and the assigned item's
				' adjusted cost, both qualified with their table names. The alias lets the report
				' view select the result by name. Recurring_Cost below does the same with the
				' recurring columns.
				query.Append(View.EquipmentServiceUtil.ResolvedCostExpression(schEquipmentServiceMain.Fn(EquipmentServiceMain.Fields.One_Time_Cost, True), schEquipmentServiceAssignedItem.Fn(EquipmentServiceAssignedItem.Fields.Adjusted_One_Time_Cost, True)))
				query.Append([AS])
				query.Append(View.AssignedInvReportEquipmentServiceItem.Fields.One_Time_Cost.ToString)
				query.Append(",")
				query.Append(View.EquipmentServiceUtil.ResolvedCostExpression(schEquipmentServiceMain.Fn(EquipmentServiceMain.Fields.Recurring_Cost, True), schEquipmentServiceAssignedItem.Fn(EquipmentServiceAssignedItem.Fields.Adjusted_Recurring_Cost, True)))
				query.Append([AS])
				query.Append(View.AssignedInvReportEquipmentServiceItem.Fields.Recurring_Cost.ToString)

				' The assigned item table and INNERJOIN come first. Next come the item-to-site
				' left join and the inner joins to the catalog and type tables. Only then does the
				' ON condition link the assigned item to the item, so that whole chain is the
				' right side of the first inner join. The ON must stay after the type join.
				query.Append([FROM])
				query.Append(schEquipmentServiceAssignedItem.TableName & INNERJOIN)
				' The left outer join keeps equipment items that have no site, leaving their site
				' columns null.
				query.Append(SQLLeftOuterJoin(schEquipmentServiceItem.TableName, schEquipmentServiceItem.Fn(EquipmentServiceItem.Fields.SiteGUID), schSite.TableName, schSite.Fn(Schema.Site.Fields.GUID), True))
				' The site table is passed as the left name, but the condition uses the item's
				' EquipmentServiceMainGUID qualified with the item table. The catalog entry is
				' therefore matched through the item, not the site.
				query.Append(SQLInnerJoin(schSite.TableName, schEquipmentServiceItem.Fn(EquipmentServiceItem.Fields.EquipmentServiceMainGUID, True), schEquipmentServiceMain.TableName, schEquipmentServiceMain.Fn(EquipmentServiceMain.Fields.GUID)))
				query.Append(SQLInnerJoin(schEquipmentServiceMain.TableName, schEquipmentServiceMain.Fn(EquipmentServiceMain.Fields.EquipmentServiceTypeGUID), schEquipmentServiceType.TableName, schEquipmentServiceType.Fn(EquipmentServiceType.Fields.GUID)))
				query.Append([ON])
				query.Append(schEquipmentServiceAssignedItem.Fn(EquipmentServiceAssignedItem.Fields.EquipmentServiceItemGUID, True))
				query.Append(EQUAL)
				query.Append(schEquipmentServiceItem.Fn(Schema.EquipmentServiceItem.Fields.GUID, True))
				' This inner join drops assigned items that have no billed assignment.
				query.Append(SQLInnerJoin(schEquipmentServiceAssignedItem.TableName, schEquipmentServiceAssignedItem.Fn(EquipmentServiceAssignedItem.Fields.BilledAssignmentGUID), schBilledAssignment.TableName, schBilledAssignment.Fn(BilledAssignment.Fields.GUID)))

				Return query.ToString
			End Get
		End Property

		''' <summary>
		''' Builds a CASE expression that turns the stored numeric item type into the name of the
		''' matching ItemType member, aliased as Item_Type. With a two-member enum it yields (CASE
		''' WHEN &lt;billed table&gt;.Item_Type = 0 THEN '&lt;first name&gt;' WHEN &lt;billed
		''' table&gt;.Item_Type = 1 THEN '&lt;second name&gt;' END). With no ELSE branch, a stored
		''' number that matches no member gives NULL.
		''' </summary>
		Private Function CreateAssignmentTypeEnumValueCaseQuery(schBilledAssignment As BilledAssignment) As String
			Dim query As New System.Text.StringBuilder(1024)
			Dim currEnumMem As Unique.DTO.Table.BilledAssignment.ItemType
			Dim count As Integer = 0

			query.Append("(CASE ")
			For Each currEnumKey In System.Enum.GetValues(GetType(Unique.DTO.Table.BilledAssignment.ItemType))
				currEnumMem = currEnumKey
				query.Append("WHEN ")
				query.Append(schBilledAssignment.Fn(BilledAssignment.Fields.Item_Type, True))
				query.Append(EQUAL)
				' The number compared is the member's position in Enum.GetValues order (ascending
				' by value), starting at 0, not its underlying value. The mapping therefore holds
				' only while the members are numbered 0, 1, 2 and so on.
				query.Append(count.ToString)
				query.Append(" THEN '")
				query.Append(currEnumMem.ToString)
				query.Append("' ")
				count += 1
			Next
			query.Append("END)")
			query.Append([AS])
			' Fn is called without the view name, so the alias is the bare member name.
			query.Append(Me.Fn(View.AssignedInvReportEquipmentServiceItem.Fields.Item_Type))
			Return query.ToString
		End Function

		''' <summary>
		''' Returns the Fields member name, prefixed with the shared view name and a dot when
		''' includeViewName is True.
		''' </summary>
		Public ReadOnly Property Fn(ByVal whichField As Schema.View.AssignedInvReportEquipmentServiceItem.Fields, Optional ByVal includeViewName As Boolean = False) As String
			Get
				If includeViewName Then
					Return ViewNameShared & "." & whichField.ToString
				Else
					Return whichField.ToString
				End If
			End Get
		End Property

		''' <summary>
		''' Holds the column list built by GetFields, filled on first access and reused afterwards.
		''' </summary>
		Private m_DbFields As DBFieldCollection
		Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
			Get
				If m_DbFields Is Nothing Then
					m_DbFields = GetFields()
				End If
				Return m_DbFields
			End Get
		End Property

		Public ReadOnly Property ViewFieldItem(ByVal whichField As Schema.View.AssignedInvReportEquipmentServiceItem.Fields) As DBField
			Get
				' Fills the cache through ViewFields first, so a lookup by member name still works
				' when nothing else has been accessed yet.
				If IsNothing(m_DbFields) Then m_DbFields = Me.ViewFields
				Return m_DbFields(whichField.ToString)
			End Get
		End Property

		''' <summary>
		''' Always returns the shared name, the one the report view joins against.
		''' </summary>
		Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
			Get
				Return ViewNameShared
			End Get
		End Property


	End Class
End Class
End Namespace
