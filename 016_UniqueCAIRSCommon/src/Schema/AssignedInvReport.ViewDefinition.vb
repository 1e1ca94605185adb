' Defines the assigned inventory report view: one row per assigned equipment or service item,
' taken from the item report view and extended with work order, billing and technician data.
' GetFields lists every output column with its source and alias. ViewFields builds that list once
' and caches it, and CreateViewSelectQueryText turns it into the select clause before appending
' the joins. Those joins must bring in every view and table that GetFields names, because the
' select clause refers to them by name. Fn and ViewFieldItem address columns through the Fields
' enum, whose member names are also the column aliases.
Imports Unique.CAIRS.Common.Schema

Imports Unique.Utilities
Imports Unique.DTO

Namespace Schema
Partial Public Class View
	Partial Public Class AssignedInvReport
			Implements IClsDatabaseView, IClsDataDefinition

		''' <summary>
		''' Each DBField pairs a source view and column with its alias in this view and its .NET
		''' type. The alias is always the Fields member name, which is what ViewFieldItem looks
		''' columns up by. The five schema objects are created only to read their view or table
		''' names and column names.
		''' </summary>
		Private Function GetFields() As DBFieldCollection
			Dim dbFields As New DBFieldCollection

			Dim schViewInvReportEquipmentServiceItem As New AssignedInvReportEquipmentServiceItem
			Dim schViewInvReportWorkOrders As New AssignedInvReportWorkOrders
			Dim schViewInvReportEquipmentServiceBilled As New AssignedInvReportEquipmentServiceBilled
			Dim schTechnician As New Technician
			Dim schWorkOrderMain As New WorkOrderMain
			
			' The report's GUID column is the item view's billed assignment GUID, not the assigned
			' item GUID, so each row's key follows its billing assignment.
			dbFields.Add(New DBField(schViewInvReportEquipmentServiceItem.ViewName, schViewInvReportEquipmentServiceItem.Fn(Schema.View.AssignedInvReportEquipmentServiceItem.Fields.BilledAssignmentGUID), View.AssignedInvReport.Fields.GUID.ToString, GetType(Guid)))
			' SiteGUID and TypeOfServiceGUID are the only columns given a relationship argument,
			' tying them to the Site and TypeOfService GUID relationships.
			dbFields.Add(New DBField(schViewInvReportEquipmentServiceItem.ViewName, schViewInvReportEquipmentServiceItem.Fn(Schema.View.AssignedInvReportEquipmentServiceItem.Fields.SiteGUID), View.AssignedInvReport.Fields.SiteGUID.ToString, GetType(Guid), Site.GUIDRelationship))
			dbFields.Add(New DBField(schViewInvReportEquipmentServiceItem.ViewName, schViewInvReportEquipmentServiceItem.Fn(Schema.View.AssignedInvReportEquipmentServiceItem.Fields.Site), View.AssignedInvReport.Fields.Site.ToString, GetType(String)))
			dbFields.Add(New DBField(schViewInvReportEquipmentServiceItem.ViewName, schViewInvReportEquipmentServiceItem.Fn(Schema.View.AssignedInvReportEquipmentServiceItem.Fields.Equipment_Name), View.AssignedInvReport.Fields.Equipment_Name.ToString, GetType(String)))
			dbFields.Add(New DBField(schViewInvReportEquipmentServiceItem.ViewName, schViewInvReportEquipmentServiceItem.Fn(Schema.View.AssignedInvReportEquipmentServiceItem.Fields.Serial_Number), View.AssignedInvReport.Fields.Serial_Number.ToString, GetType(String)))
			dbFields.Add(New DBField(schViewInvReportEquipmentServiceItem.ViewName, schViewInvReportEquipmentServiceItem.Fn(Schema.View.AssignedInvReportEquipmentServiceItem.Fields.Item_Number_or_Name), View.AssignedInvReport.Fields.Item_Number_or_Name.ToString, GetType(String)))
			' Item_Delete_Date and the later Delete_Date read different item view columns: the
			' first comes from the billed assignment, the second from the assigned item.
			dbFields.Add(New DBField(schViewInvReportEquipmentServiceItem.ViewName, schViewInvReportEquipmentServiceItem.Fn(Schema.View.AssignedInvReportEquipmentServiceItem.Fields.Item_Delete_Date), View.AssignedInvReport.Fields.Item_Delete_Date.ToString, GetType(Date)))
			' Item_Type, One_Time_Cost and Recurring_Cost are not in the item view's own field
			' list. That view computes them as extra select expressions under these aliases, so
			' renaming them there breaks these three columns.
			dbFields.Add(New DBField(schViewInvReportEquipmentServiceItem.ViewName, schViewInvReportEquipmentServiceItem.Fn(Schema.View.AssignedInvReportEquipmentServiceItem.Fields.Item_Type), View.AssignedInvReport.Fields.Item_Type.ToString, GetType(String)))
			dbFields.Add(New DBField(schViewInvReportEquipmentServiceItem.ViewName, schViewInvReportEquipmentServiceItem.Fn(Schema.View.AssignedInvReportEquipmentServiceItem.Fields.Quantity), View.AssignedInvReport.Fields.Quantity.ToString, GetType(Decimal)))
			dbFields.Add(New DBField(schViewInvReportEquipmentServiceItem.ViewName, schViewInvReportEquipmentServiceItem.Fn(Schema.View.AssignedInvReportEquipmentServiceItem.Fields.One_Time_Cost), View.AssignedInvReport.Fields.One_Time_Cost.ToString, GetType(Decimal)))
			dbFields.Add(New DBField(schViewInvReportEquipmentServiceItem.ViewName, schViewInvReportEquipmentServiceItem.Fn(Schema.View.AssignedInvReportEquipmentServiceItem.Fields.Recurring_Cost), View.AssignedInvReport.Fields.Recurring_Cost.ToString, GetType(Decimal)))

			' These two columns reuse fields from the work order and technician table schemas
			' under new aliases. They resolve only because the query joins WorkOrderMain through
			' the work orders view and joins Technician on the item's TechnicianGUID.
			dbFields.Add(schWorkOrderMain(WorkOrderMain.Fields.Order_Number), View.AssignedInvReport.Fields.Order_or_Ticket_Number.ToString)
			dbFields.Add(schTechnician(Technician.Fields.Technician), View.AssignedInvReport.Fields.Technician.ToString)
			dbFields.Add(New DBField(schViewInvReportEquipmentServiceItem.ViewName, schViewInvReportEquipmentServiceItem.Fn(Schema.View.AssignedInvReportEquipmentServiceItem.Fields.Category), View.AssignedInvReport.Fields.Category.ToString, GetType(String)))
			dbFields.Add(New DBField(schViewInvReportEquipmentServiceItem.ViewName, schViewInvReportEquipmentServiceItem.Fn(Schema.View.AssignedInvReportEquipmentServiceItem.Fields.Billable_Cost_Type_Name), View.AssignedInvReport.Fields.Billable_Cost_Type_Name.ToString, GetType(String)))
			dbFields.Add(New DBField(schViewInvReportEquipmentServiceItem.ViewName, schViewInvReportEquipmentServiceItem.Fn(Schema.View.AssignedInvReportEquipmentServiceItem.Fields.TypeOfServiceGUID), View.AssignedInvReport.Fields.TypeOfServiceGUID.ToString, GetType(Guid), TypeOfService.GUIDRelationship))
			dbFields.Add(New DBField(schViewInvReportEquipmentServiceItem.ViewName, schViewInvReportEquipmentServiceItem.Fn(Schema.View.AssignedInvReportEquipmentServiceItem.Fields.Install_Date), View.AssignedInvReport.Fields.Install_Date.ToString, GetType(Date)))
			dbFields.Add(New DBField(schViewInvReportEquipmentServiceItem.ViewName, schViewInvReportEquipmentServiceItem.Fn(Schema.View.AssignedInvReportEquipmentServiceItem.Fields.Delete_Date), View.AssignedInvReport.Fields.Delete_Date.ToString, GetType(Date)))

			' The billing columns come from the billed view, joined on the assigned item GUID.
			' Items without a billing row still appear, with these columns null.
			dbFields.Add(New DBField(schViewInvReportEquipmentServiceBilled.ViewName, schViewInvReportEquipmentServiceBilled.Fn(Schema.View.AssignedInvReportEquipmentServiceBilled.Fields.Account_Number), View.AssignedInvReport.Fields.Account_Number.ToString, GetType(String)))
			dbFields.Add(New DBField(schViewInvReportEquipmentServiceBilled.ViewName, schViewInvReportEquipmentServiceBilled.Fn(Schema.View.AssignedInvReportEquipmentServiceBilled.Fields.Bill_From_Date), View.AssignedInvReport.Fields.Bill_From_Date.ToString, GetType(Date)))
			dbFields.Add(New DBField(schViewInvReportEquipmentServiceBilled.ViewName, schViewInvReportEquipmentServiceBilled.Fn(Schema.View.AssignedInvReportEquipmentServiceBilled.Fields.Bill_To_Date), View.AssignedInvReport.Fields.Bill_To_Date.ToString, GetType(Date)))
			dbFields.Add(New DBField(schViewInvReportEquipmentServiceBilled.ViewName, schViewInvReportEquipmentServiceBilled.Fn(Schema.View.AssignedInvReportEquipmentServiceBilled.Fields.Billed_One_Time_Charge), View.AssignedInvReport.Fields.Billed_One_Time_Charge.ToString, GetType(Decimal)))
			dbFields.Add(New DBField(schViewInvReportEquipmentServiceBilled.ViewName, schViewInvReportEquipmentServiceBilled.Fn(Schema.View.AssignedInvReportEquipmentServiceBilled.Fields.Billed_Recurring_Charge), View.AssignedInvReport.Fields.Billed_Recurring_Charge.ToString, GetType(Decimal)))
			dbFields.Add(New DBField(schViewInvReportEquipmentServiceBilled.ViewName, schViewInvReportEquipmentServiceBilled.Fn(Schema.View.AssignedInvReportEquipmentServiceBilled.Fields.Fiscal_Year), View.AssignedInvReport.Fields.Fiscal_Year.ToString, GetType(String)))

			' WorkOrderGUID is null for items with no matching row in the work orders view.
			dbFields.Add(New DBField(schViewInvReportWorkOrders.ViewName, schViewInvReportWorkOrders.Fn(Schema.View.AssignedInvReportWorkOrders.Fields.WorkOrderGUID), View.AssignedInvReport.Fields.WorkOrderGUID.ToString, GetType(Guid)))
			dbFields.Add(New DBField(schViewInvReportEquipmentServiceItem.ViewName, schViewInvReportEquipmentServiceItem.Fn(Schema.View.AssignedInvReportEquipmentServiceItem.Fields.End_User_Individual_Name), View.AssignedInvReport.Fields.End_User_Individual_Name.ToString, GetType(String)))

			Return dbFields
		End Function

		''' <summary>
		''' Returns the view's select statement: the select clause generated from ViewFields for the
		''' given database type, then FROM and four left outer joins. Every join keeps the item view
		''' side, so each item row survives even without a work order, billing row or technician. An
		''' item matching several work order or billing rows appears once per match.
		''' </summary>
		Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
			Get
				Dim schViewInvReportEquipmentServiceItem As New AssignedInvReportEquipmentServiceItem
				Dim schViewInvReportWorkOrders As New AssignedInvReportWorkOrders
				Dim schViewInvReportEquipmentServiceBilled As New AssignedInvReportEquipmentServiceBilled
				Dim schTechnician As New Technician
				Dim schWorkOrderMain As New WorkOrderMain

				Dim query As New System.Text.StringBuilder(1024)
				query.Append(View.CreateSelectClause(Me.ViewFields, databaseType))

				query.Append([FROM])
				' The join helper is handed the same builder, and only query.ToString is returned,
				' so each AddLeftOuterJoin call writes its text straight after FROM.
				Dim join As New Unique.CoreBase.Root.DAOCore.DAOSqlJoin(query)
				' Only this first join passes the extra True argument; it is the join that
				' introduces the item view as the base of the chain.
				join.AddLeftOuterJoin(schViewInvReportEquipmentServiceItem.ViewName, schViewInvReportEquipmentServiceItem.Fn(Schema.View.AssignedInvReportEquipmentServiceItem.Fields.EquipmentServiceAssignedItemGUID), schViewInvReportWorkOrders.ViewName, schViewInvReportWorkOrders.Fn(Schema.View.AssignedInvReportWorkOrders.Fields.EquipmentServiceAssignedItemGUID), True)
				join.AddLeftOuterJoin(schViewInvReportEquipmentServiceItem.ViewName, schViewInvReportEquipmentServiceItem.Fn(Schema.View.AssignedInvReportEquipmentServiceItem.Fields.EquipmentServiceAssignedItemGUID), schViewInvReportEquipmentServiceBilled.ViewName, schViewInvReportEquipmentServiceBilled.Fn(Schema.View.AssignedInvReportEquipmentServiceBilled.Fields.EquipmentServiceAssignedItemGUID))
				join.AddLeftOuterJoin(schViewInvReportEquipmentServiceItem.ViewName, schViewInvReportEquipmentServiceItem.Fn(Schema.View.AssignedInvReportEquipmentServiceItem.Fields.TechnicianGUID), schTechnician.TableName, schTechnician.Fn(Schema.Technician.Fields.GUID))
				' The work order table is joined off the work orders view, not the item view, so
				' this join has to come after the one that brings that view in.
				join.AddLeftOuterJoin(schViewInvReportWorkOrders.ViewName, schViewInvReportWorkOrders.Fn(Schema.View.AssignedInvReportWorkOrders.Fields.WorkOrderGUID), schWorkOrderMain.TableName, schWorkOrderMain.Fn(Schema.WorkOrderMain.Fields.GUID))

				Return query.ToString
			End Get
		End Property

		''' <summary>
		''' Returns a column's name as its Fields enum member name, optionally prefixed with the
		''' shared view name and a dot. For example, Fn(Fields.Site, True) gives the shared view
		''' name followed by ".Site".
		''' </summary>
		Public ReadOnly Property Fn(ByVal whichField As Schema.View.AssignedInvReport.Fields, Optional ByVal includeViewName As Boolean = False) As String
			Get
				If includeViewName Then
					Return ViewNameShared & "." & whichField.ToString
				Else
					Return whichField.ToString
				End If
			End Get
		End Property

		''' <summary>
		''' Holds the column list built by GetFields, filled on first access and reused afterwards
		''' by the same instance.
		''' </summary>
		Private m_DbFields As DBFieldCollection
		''' <summary>
		''' Serves both interfaces' field lists from one cache, so GetFields runs only on a call
		''' that finds the cache empty.
		''' </summary>
		Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
			Get
				If m_DbFields Is Nothing Then
					m_DbFields = GetFields()
				End If
				Return m_DbFields
			End Get
		End Property

		''' <summary>
		''' Finds one column by its Fields member name, which works because GetFields aliased every
		''' column with that same name.
		''' </summary>
		Public ReadOnly Property ViewFieldItem(ByVal whichField As Schema.View.AssignedInvReport.Fields) As DBField
			Get
				' Fills the cache through ViewFields first, so a lookup made before any other
				' access still finds the columns.
				If IsNothing(m_DbFields) Then m_DbFields = Me.ViewFields
				Return m_DbFields(whichField.ToString)
			End Get
		End Property

		''' <summary>
		''' Always returns the shared name, so every instance reports the same view name.
		''' </summary>
		Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
			Get
				Return ViewNameShared
			End Get
		End Property

	End Class

End Class
End Namespace
