' Defines the SQL views behind standard report listings, menu-to-report metadata links, metadata
' file history and per-work-order equipment and service costs, as nested parts of View. In most of
' these classes, GetFields maps columns from schema objects to the names in the class's Fields
' enum, and ViewFields builds that collection once and caches it in m_DbFields.
' CreateViewSelectQueryText writes the select clause from those cached fields, then the FROM part,
' either through DAOSqlJoin or through a numbered format template. Fn and ViewFieldItem use the
' enum names as column keys, so those names must match what GetFields registers.
Imports System.Text
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities


Namespace Schema

	Partial Public Class View

#Region "StandardReport"
		Partial Public Class StandardReportList
			Implements IClsDatabaseView, Utilities.IClsDataDefinition

			''' <summary>
			''' Each Add pairs a schema column with the Fields name it is exposed as. That name
			''' becomes both the collection key and the column alias, so File_Name_Prefix appears as
			''' File_Name and ReportFileType appears as File_Type.
			''' </summary>
			Private Function GetFields() As DBFieldCollection
				Dim dbf As New DBFieldCollection

				Dim schema As New ViewSchema
				dbf.Add(schema.Main(StandardReportMain.Fields.GUID), Fields.GUID.ToString)
				dbf.Add(schema.Main(StandardReportMain.Fields.Standard_Report_Name), Fields.Standard_Report_Name.ToString)
				dbf.Add(schema.Type(StandardReportType.Fields.Standard_Report_Type), Fields.Standard_Report_Type.ToString)
				dbf.Add(schema.Main(StandardReportMain.Fields.Standard_Report_Description), Fields.Standard_Report_Description.ToString)
				dbf.Add(schema.Main(StandardReportMain.Fields.File_Name_Prefix), Fields.File_Name.ToString)
				dbf.Add(schema.Main(StandardReportMain.Fields.ReportFileType), Fields.File_Type.ToString)

				' These columns come from the left-outer-joined schedule table, so they are null
				' for reports that have no schedule row.
				dbf.Add(schema.Schedule(StandardReportSchedule.Fields.Scheduled_Month), Fields.Scheduled_Month.ToString)
				dbf.Add(schema.Schedule(StandardReportSchedule.Fields.Scheduled_Day_of_Week), Fields.Scheduled_Day_of_Week.ToString)
				dbf.Add(schema.Schedule(StandardReportSchedule.Fields.Scheduled_Start_Time), Fields.Scheduled_Start_Time.ToString)

				Return dbf
			End Function

#Region "IClsDatabaseView Implementation"

			''' <summary>
			''' Tags the view with the "StandardReport" action class, which is its only entry.
			''' </summary>
			Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties

				Dim result As New Meta.DBSchema.MetaSchemaProperties

				result.ActionClass.Add("StandardReport")

				Return result
			End Function

			''' <summary>
			''' The select clause must be appended before the joins, because DAOSqlJoin writes into
			''' the same StringBuilder after the FROM keyword.
			''' </summary>
			ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
				Get
					Dim sb As New System.Text.StringBuilder(1024)

					sb.Append(View.CreateSelectClause(Me.ViewFields, databaseType))

					sb.Append([FROM])
					Dim schema As New ViewSchema

					Dim dao As New Unique.CoreBase.Root.DAOCore.DAOSqlJoin(sb)
					' Inner join on the report type GUID, so a report whose type GUID has no
					' matching type row is left out of the view.
					dao.AddInnerJoin(schema.Type.TableName, schema.Type.Fn(StandardReportType.Fields.GUID), schema.Main.TableName, schema.Main.Fn(StandardReportMain.Fields.StandardReportTypeGUID), True)
					' Left outer join, so reports without a schedule are kept. A report with two
					' schedule rows appears twice, once for each schedule.
					dao.AddLeftOuterJoin(schema.Main.TableName, schema.Main.Fn(StandardReportMain.Fields.GUID), schema.Schedule.TableName, schema.Schedule.Fn(StandardReportSchedule.Fields.StandardReportMainGUID))

					Return sb.ToString
				End Get
			End Property

			''' <summary>
			''' Returns the exact name of the view (ViewName), used in
			''' SQL queries.
			''' </summary>
			ReadOnly Property ViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
				Get
					Return Me.ViewNameShared
				End Get
			End Property

			''' <summary>
			''' Returns fields and their associated properties.
			''' </summary>
			ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
				Get
					' Lazy cache: the first call runs GetFields, and later calls return that same
					' collection object, so any change a caller makes to it is seen by every later
					' caller.
					If m_DbFields Is Nothing Then
						m_DbFields = GetFields()
					End If
					Return m_DbFields
				End Get
			End Property

			''' <summary>
			''' Returns a specific field and its properties.
			''' </summary>
			ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As Utilities.DBField
				Get
					' Going through ViewFields makes sure the cache is filled before the lookup.
					' The key is the enum name, which matches the names GetFields registered.
					If IsNothing(m_DbFields) Then
						m_DbFields = Me.ViewFields
					End If

					Return m_DbFields(whichField.ToString)
				End Get
			End Property

			''' <summary>
			''' Fn(Fields.File_Name, True) returns "StandardReportList.File_Name", and with False it
			''' returns just "File_Name". The enum name is used, not the underlying table column
			''' name.
			''' </summary>
			Public ReadOnly Property Fn(ByVal whichField As Fields, Optional includeViewName As Boolean = False) As String
				Get
					If includeViewName Then
						Return "StandardReportList" & "." & whichField.ToString
					Else
						Return whichField.ToString
					End If
				End Get
			End Property
#End Region
			''' <summary>
			''' These names are the keys and aliases used by GetFields, ViewFieldItem and Fn, so
			''' renaming one changes the column name the view exposes.
			''' </summary>
			Public Enum Fields
			    GUID
			    Standard_Report_Name
			    Standard_Report_Type
			    Standard_Report_Description
			    File_Name
			    File_Type
			    Scheduled_Month
			    Scheduled_Day_of_Week
			    Scheduled_Start_Time
			End Enum
		End Class

		Partial Public Class StandardDirectoryCALTETIXSetList
			Implements IClsDatabaseView, Utilities.IClsDataDefinition

#Region "IClsDatabaseView Implementation"

			ReadOnly Property ViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
				Get
					Return Me.ViewNameShared
				End Get
			End Property

			''' <summary>
			''' Same lazy cache as the other views: GetFields runs on first access only, and the
			''' result is shared by all later calls.
			''' </summary>
			ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
				Get
					If m_DbFields Is Nothing Then
						m_DbFields = GetFields()
					End If
					Return m_DbFields
				End Get
			End Property

			ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As Utilities.DBField
				Get
					' Fills the cache through ViewFields when it is empty, then looks the field up
					' by its enum name.
					If IsNothing(m_DbFields) Then
						m_DbFields = Me.ViewFields
					End If

					Return m_DbFields(whichField.ToString)
				End Get
			End Property

			''' <summary>
			''' Prefixes the enum name with "StandardDirectoryCALTETIXSetList." when includeViewName
			''' is True, and otherwise returns the bare enum name.
			''' </summary>
			Public ReadOnly Property Fn(ByVal whichField As Fields, Optional includeViewName As Boolean = False) As String
				Get
					If includeViewName Then
						Return "StandardDirectoryCALTETIXSetList" & "." & whichField.ToString
					Else
						Return whichField.ToString
					End If
				End Get
			End Property

#End Region
		End Class

		Partial Public Class SystemMetadataMenuReportConfiguration
			Implements IClsDatabaseView, Utilities.IClsDataDefinition

			''' <summary>
			''' The metadata main table supplies two captions: Menu_Title comes from the row joined
			''' as the parent, and Report_Title comes from the second copy of the table, aliased as
			''' MainChild.
			''' </summary>
			Private Function GetFields() As DBFieldCollection
				Dim Schema As New QuerySchema

				Dim dbf As New DBFieldCollection

				dbf.Add(Schema.SystemMetadataMain(SystemMetadataMain.Fields.Caption), Fields.Menu_Title.ToString)
				' This field is built by hand with Schema.MainChild as its table, so the select
				' clause qualifies the caption with the alias instead of the main table name.
				' Without that, the caption would read from the parent copy a second time.
				dbf.Add(New DBField(Schema.MainChild, Schema.SystemMetadataMain.Fn(SystemMetadataMain.Fields.Caption), Fields.Report_Title.ToString, GetType(String)))

				' The Parent columns hold the menu side of the association, and the Child columns
				' below hold the report side.
				dbf.Add(Schema.SystemMetadataAssociation(SystemMetadataAssociation.Fields.ParentKey), Fields.MenuMetaDataKey.ToString)
				dbf.Add(Schema.SystemMetadataAssociation(SystemMetadataAssociation.Fields.ParentCategory), Fields.MenuMetaDataCategory.ToString)

				dbf.Add(Schema.SystemMetadataAssociation(SystemMetadataAssociation.Fields.ChildKey), Fields.ReportMetaDataKey.ToString)
				dbf.Add(Schema.SystemMetadataAssociation(SystemMetadataAssociation.Fields.ChildCategory), Fields.ReportMetaDataCategory.ToString)

				Return dbf
			End Function

#Region "IClsDatabaseView Implementation"

			''' <summary>
			''' Reports "SystemMetadataMain" as the action class, the same one used by
			''' SystemMetadataFileHistory.
			''' </summary>
			Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties

				Dim result As New Meta.DBSchema.MetaSchemaProperties

				result.ActionClass.Add("SystemMetadataMain")

				Return result
			End Function

			''' <summary>
			''' A format template is used here because the second join needs a table alias and
			''' two-column join conditions.
			''' </summary>
			ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
				Get
					Dim schema As New QuerySchema

					' The numbered placeholders match the argument order below, so inserting an
					' argument means renumbering everything after it. The first join links main to
					' association on category and key as parent; the second links the MainChild
					' copy on category and key as child.
					Dim query As String =
												"
{0}
FROM  {1} 
	INNER JOIN {2} 
		ON {3} = {4} 
		AND {5} = {6} 
	INNER JOIN {7} AS {8} 
		ON {9} = {10}.{11} 
		AND {12} = {13}.{14}
WHERE {15} = {16}
	AND {17} = {18}"

					' {11} and {14} use unqualified column names because they are prefixed with
					' the MainChild alias in the template. The two WHERE values are written as
					' byte literals, so only menu-to-report associations are
					' listed.
					Return String.Format(query,
												  View.CreateSelectClause(Me.ViewFields, databaseType),
												  schema.SystemMetadataMain.TableName,
												  schema.SystemMetadataAssociation.TableName,
												  schema.SystemMetadataMain.Fn(SystemMetadataMain.Fields.MetadataCategory, True),
												  schema.SystemMetadataAssociation.Fn(SystemMetadataAssociation.Fields.ParentCategory, True),
												  schema.SystemMetadataMain.Fn(SystemMetadataMain.Fields.MetadataKey, True),
												  schema.SystemMetadataAssociation.Fn(SystemMetadataAssociation.Fields.ParentKey, True),
												  schema.SystemMetadataMain.TableName,
												  schema.MainChild,
												  schema.SystemMetadataAssociation.Fn(SystemMetadataAssociation.Fields.ChildCategory, True),
												  schema.MainChild,
												  schema.SystemMetadataMain.Fn(SystemMetadataMain.Fields.MetadataCategory),
												  schema.SystemMetadataAssociation.Fn(SystemMetadataAssociation.Fields.ChildKey, True),
												  schema.MainChild,
												  schema.SystemMetadataMain.Fn(SystemMetadataMain.Fields.MetadataKey),
												  schema.SystemMetadataAssociation.Fn(SystemMetadataAssociation.Fields.ParentCategory),
												  CByte(Unique.Meta.Def.SystemMetadataCategory.Menu).ToString(),
												  schema.SystemMetadataAssociation.Fn(SystemMetadataAssociation.Fields.ChildCategory),
												  CByte(Unique.Meta.Def.SystemMetadataCategory.Report).ToString())

				End Get

			End Property

			''' <summary>
			''' Returns the exact name of the view (ViewName), used in
			''' SQL queries.
			''' </summary>
			ReadOnly Property ViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
				Get
					Return Me.ViewNameShared
				End Get
			End Property

			''' <summary>
			''' Returns fields and their associated properties.
			''' </summary>
			ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
				Get
					' Built once from GetFields and then reused by CreateViewSelectQueryText and
					' by every later caller.
					If m_DbFields Is Nothing Then
						m_DbFields = GetFields()
					End If
					Return m_DbFields
				End Get
			End Property

			''' <summary>
			''' Returns a specific field and its properties.
			''' </summary>
			ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As Utilities.DBField
				Get
					' Fills the cache if needed, then looks the field up by its enum name.
					If IsNothing(m_DbFields) Then
						m_DbFields = Me.ViewFields
					End If

					Return m_DbFields(whichField.ToString)
				End Get
			End Property

			Public ReadOnly Property Fn(ByVal whichField As Fields, Optional includeViewName As Boolean = False) As String
				Get
					If includeViewName Then
						' With includeViewName True, Fields.Report_Title becomes
						' "SystemMetadataMenuReportConfiguration.Report_Title".
						Return "SystemMetadataMenuReportConfiguration" & "." & whichField.ToString
					Else
						Return whichField.ToString
					End If
				End Get
			End Property

#End Region

			''' <summary>
			''' Both title fields are captions from the same table, told apart only by which copy of
			''' the table they are read from.
			''' </summary>
			Public Enum Fields
			    Menu_Title
			    Report_Title
			    MenuMetaDataKey
			    MenuMetaDataCategory
			    ReportMetaDataKey
			    ReportMetaDataCategory
			End Enum
		End Class

		Partial Public Class SystemMetadataFileHistory
			Implements IClsDatabaseView, Utilities.IClsDataDefinition

			''' <summary>
			''' The view's GUID is the association's history GUID, not a key of the association row
			''' itself. Category and key come from the joined history row.
			''' </summary>
			Private Function GetFields() As DBFieldCollection
				Dim Schema As New QuerySchema

				Dim dbf As New DBFieldCollection
				dbf.Add(Schema.schFileHistoryAssoc(SystemMetadataFileHistoryAssoc.Fields.SystemMetadataHistoryGUID), Fields.GUID.ToString)
				dbf.Add(Schema.schFileHistoryAssoc(SystemMetadataFileHistoryAssoc.Fields.SystemMetadataImportFileGUID), Fields.SystemMetadataImportFileGuid.ToString)
				dbf.Add(Schema.schMetaHist(SystemMetadataHistory.Fields.MetadataCategory), Fields.MetadataCategory.ToString)
				dbf.Add(Schema.schMetaHist(SystemMetadataHistory.Fields.MetadataKey), Fields.MetadataKey.ToString)

				Return dbf
			End Function

#Region "IClsDatabaseView Implementation"

			''' <summary>
			''' Shares the "SystemMetadataMain" action class with the menu-report view.
			''' </summary>
			Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties

				Dim result As New Meta.DBSchema.MetaSchemaProperties

				result.ActionClass.Add("SystemMetadataMain")

				Return result
			End Function

			''' <summary>
			''' Only one join is added: the file-history association inner-joined to history on the
			''' history GUID. Association rows without a matching history row are dropped. A history
			''' row linked to several import files appears once for each file, repeating the same
			''' GUID.
			''' </summary>
			ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
				Get
					Dim schema As New QuerySchema

					Dim sb As New System.Text.StringBuilder(1024)

					sb.Append(View.CreateSelectClause(Me.ViewFields, databaseType))

					sb.Append([FROM])

					Dim dao As New Unique.CoreBase.Root.DAOCore.DAOSqlJoin(sb)

					dao.AddInnerJoin(schema.schFileHistoryAssoc.TableName, schema.schFileHistoryAssoc.Fn(SystemMetadataFileHistoryAssoc.Fields.SystemMetadataHistoryGUID), schema.schMetaHist.TableName, schema.schMetaHist.Fn(SystemMetadataHistory.Fields.GUID), True)

					Return sb.ToString

				End Get
			End Property

			''' <summary>
			''' Returns the exact name of the view (ViewName), used in
			''' SQL queries.
			''' </summary>
			ReadOnly Property ViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
				Get
					Return Me.ViewNameShared
				End Get
			End Property

			''' <summary>
			''' Returns fields and their associated properties.
			''' </summary>
			ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
				Get
					' Lazy cache: GetFields runs on first access only.
					If m_DbFields Is Nothing Then
						m_DbFields = GetFields()
					End If
					Return m_DbFields
				End Get
			End Property

			''' <summary>
			''' Returns a specific field and its properties.
			''' </summary>
			ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As Utilities.DBField
				Get
					' Makes sure the collection exists, then returns the field stored under the
					' enum's name.
					If IsNothing(m_DbFields) Then
						m_DbFields = Me.ViewFields
					End If

					Return m_DbFields(whichField.ToString)
				End Get
			End Property

			Public ReadOnly Property Fn(ByVal whichField As Fields, Optional includeViewName As Boolean = False) As String
				Get
					If includeViewName Then
						' For example, Fields.MetadataKey with includeViewName True gives
						' "SystemMetadataFileHistory.MetadataKey".
						Return "SystemMetadataFileHistory" & "." & whichField.ToString

					Else
						Return whichField.ToString
					End If
				End Get
			End Property

#End Region


			''' <summary>
			''' GUID here holds the history GUID, as mapped in GetFields.
			''' </summary>
			Public Enum Fields
			    GUID
			    SystemMetadataImportFileGuid
			    MetadataCategory
			    MetadataKey
			End Enum
		End Class
#End Region


		Partial Public Class OrderEquipmentServiceView

			Implements IClsDatabaseView, Utilities.IClsDataDefinition

			''' <summary>
			''' Tags the view with the "WorkOrder" action class.
			''' </summary>
			Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
				Dim result As New Meta.DBSchema.MetaSchemaProperties

				result.ActionClass.Add("WorkOrder")

				Return result
			End Function

			''' <summary>
			''' Each field carries an aggregate type. CreateSelectClause and CreateGroupByClause
			''' both read this one collection, so the select list and the grouping stay in step.
			''' </summary>
			Private Function GetFields() As DBFieldCollection

				Dim schema As New ViewSchema
				Dim dbf As New DBFieldCollection

				' The query is grouped per work order (its GUID and the IsTroubleTicket bit, which
				' MIN cannot take). The other work-order columns are wrapped in MIN; rows joined
				' from the same work order carry the same values, so MIN returns them unchanged.
				dbf.Add(schema.WorkOrder(WorkOrderMain.Fields.GUID), Fields.GUID.ToString, DBField.SqlAggregateType.GroupBy)
				dbf.Add(schema.WorkOrder(WorkOrderMain.Fields.Order_Number), Fields.Order_Number.ToString, DBField.SqlAggregateType.Min)

				' Total_One_Time_Cost has no table and is the CASE expression from CreateCase,
				' summed across all item rows of one work order. Example: item A has a null
				' adjusted cost, a base cost of 10 and quantity 3, giving 30; item B has an
				' adjusted cost of 5 and quantity 2, giving 10. The order's total is 40.
				dbf.Add(New DBField(String.Empty, CreateCase(schema), Fields.Total_One_Time_Cost.ToString, GetType(Decimal), Nothing, DBField.SqlAggregateType.Sum))

				dbf.Add(schema.WorkOrder(WorkOrderMain.Fields.Open_Date), Fields.Open_Date.ToString, DBField.SqlAggregateType.Min)
				dbf.Add(schema.WorkOrder(WorkOrderMain.Fields.Close_Date), Fields.Close_Date.ToString, DBField.SqlAggregateType.Min)

				dbf.Add(schema.WorkOrder(WorkOrderMain.Fields.Order_Trouble_Misc_1), Fields.Order_Trouble_Misc_1.ToString, DBField.SqlAggregateType.Min)
				dbf.Add(schema.WorkOrder(WorkOrderMain.Fields.Order_Trouble_Misc_2), Fields.Order_Trouble_Misc_2.ToString, DBField.SqlAggregateType.Min)
				dbf.Add(schema.WorkOrder(WorkOrderMain.Fields.Order_Trouble_Misc_3), Fields.Order_Trouble_Misc_3.ToString, DBField.SqlAggregateType.Min)
				dbf.Add(schema.WorkOrder(WorkOrderMain.Fields.Order_Trouble_Misc_4), Fields.Order_Trouble_Misc_4.ToString, DBField.SqlAggregateType.Min)
				dbf.Add(schema.WorkOrder(WorkOrderMain.Fields.Order_Trouble_Misc_5), Fields.Order_Trouble_Misc_5.ToString, DBField.SqlAggregateType.Min)
				dbf.Add(schema.WorkOrder(WorkOrderMain.Fields.Order_Trouble_Misc_6), Fields.Order_Trouble_Misc_6.ToString, DBField.SqlAggregateType.Min)
				dbf.Add(schema.WorkOrder(WorkOrderMain.Fields.Order_Trouble_Misc_7), Fields.Order_Trouble_Misc_7.ToString, DBField.SqlAggregateType.Min)
				dbf.Add(schema.WorkOrder(WorkOrderMain.Fields.Order_Trouble_Misc_8), Fields.Order_Trouble_Misc_8.ToString, DBField.SqlAggregateType.Min)
				dbf.Add(schema.WorkOrder(WorkOrderMain.Fields.Order_Trouble_Misc_9), Fields.Order_Trouble_Misc_9.ToString, DBField.SqlAggregateType.Min)
				dbf.Add(schema.WorkOrder(WorkOrderMain.Fields.Order_Trouble_Misc_10), Fields.Order_Trouble_Misc_10.ToString, DBField.SqlAggregateType.Min)
				dbf.Add(schema.WorkOrder(WorkOrderMain.Fields.Order_Trouble_Misc_11), Fields.Order_Trouble_Misc_11.ToString, DBField.SqlAggregateType.Min)
				dbf.Add(schema.WorkOrder(WorkOrderMain.Fields.Order_Trouble_Misc_12), Fields.Order_Trouble_Misc_12.ToString, DBField.SqlAggregateType.Min)
				dbf.Add(schema.WorkOrder(WorkOrderMain.Fields.Order_Trouble_Misc_13), Fields.Order_Trouble_Misc_13.ToString, DBField.SqlAggregateType.Min)
				dbf.Add(schema.WorkOrder(WorkOrderMain.Fields.Order_Trouble_Misc_14), Fields.Order_Trouble_Misc_14.ToString, DBField.SqlAggregateType.Min)
				dbf.Add(schema.WorkOrder(WorkOrderMain.Fields.Order_Trouble_Misc_15), Fields.Order_Trouble_Misc_15.ToString, DBField.SqlAggregateType.Min)
				dbf.Add(schema.WorkOrder(WorkOrderMain.Fields.Order_Trouble_Misc_16), Fields.Order_Trouble_Misc_16.ToString, DBField.SqlAggregateType.Min)
				dbf.Add(schema.WorkOrder(WorkOrderMain.Fields.Order_Trouble_Misc_17), Fields.Order_Trouble_Misc_17.ToString, DBField.SqlAggregateType.Min)
				dbf.Add(schema.WorkOrder(WorkOrderMain.Fields.Order_Trouble_Misc_18), Fields.Order_Trouble_Misc_18.ToString, DBField.SqlAggregateType.Min)
				dbf.Add(schema.WorkOrder(WorkOrderMain.Fields.Order_Trouble_Misc_19), Fields.Order_Trouble_Misc_19.ToString, DBField.SqlAggregateType.Min)
				dbf.Add(schema.WorkOrder(WorkOrderMain.Fields.Order_Trouble_Misc_20), Fields.Order_Trouble_Misc_20.ToString, DBField.SqlAggregateType.Min)
				dbf.Add(schema.WorkOrder(WorkOrderMain.Fields.Order_Trouble_Misc_21), Fields.Order_Trouble_Misc_21.ToString, DBField.SqlAggregateType.Min)
				dbf.Add(schema.WorkOrder(WorkOrderMain.Fields.Order_Trouble_Misc_22), Fields.Order_Trouble_Misc_22.ToString, DBField.SqlAggregateType.Min)
				dbf.Add(schema.WorkOrder(WorkOrderMain.Fields.Order_Trouble_Misc_23), Fields.Order_Trouble_Misc_23.ToString, DBField.SqlAggregateType.Min)
				dbf.Add(schema.WorkOrder(WorkOrderMain.Fields.Order_Trouble_Misc_24), Fields.Order_Trouble_Misc_24.ToString, DBField.SqlAggregateType.Min)
				dbf.Add(schema.WorkOrder(WorkOrderMain.Fields.Order_Trouble_Misc_25), Fields.Order_Trouble_Misc_25.ToString, DBField.SqlAggregateType.Min)
				dbf.Add(schema.WorkOrder(WorkOrderMain.Fields.Order_Trouble_Misc_26), Fields.Order_Trouble_Misc_26.ToString, DBField.SqlAggregateType.Min)
				dbf.Add(schema.WorkOrder(WorkOrderMain.Fields.Order_Trouble_Misc_27), Fields.Order_Trouble_Misc_27.ToString, DBField.SqlAggregateType.Min)
				dbf.Add(schema.WorkOrder(WorkOrderMain.Fields.Order_Trouble_Misc_28), Fields.Order_Trouble_Misc_28.ToString, DBField.SqlAggregateType.Min)
				dbf.Add(schema.WorkOrder(WorkOrderMain.Fields.Order_Trouble_Misc_29), Fields.Order_Trouble_Misc_29.ToString, DBField.SqlAggregateType.Min)
				dbf.Add(schema.WorkOrder(WorkOrderMain.Fields.Order_Trouble_Misc_30), Fields.Order_Trouble_Misc_30.ToString, DBField.SqlAggregateType.Min)
				' IsTroubleTicket is grouped rather than wrapped in MIN, as the comment above
				' explains. It therefore becomes the second grouping column alongside GUID.
				dbf.Add(schema.WorkOrder(WorkOrderMain.Fields.IsTroubleTicket), Fields.IsTroubleTicket.ToString, DBField.SqlAggregateType.GroupBy)

				' Current_Status is built with the full constructor as a Byte column whose own
				' aggregate is None. When it is added to the collection, the Min aggregate is
				' passed in, so it is selected as MIN like the other work-order columns.
				Dim fld = New DBField(schema.WorkOrder.TableName, schema.WorkOrder.Fn(WorkOrderMain.Fields.Current_Status), True, GetType(System.Byte), 0, DbFieldDefault.SortOrder, Nothing, Nothing, DBField.SqlAggregateType.None, "")
				' Uses the same status dropdown manager that WorkOrderListView builds for current
				' status.
				fld.DropdownManager = WorkOrderListView.DropdownManagerForCurrentStatus()
				dbf.Add(fld, Fields.Current_Status.ToString, DBField.SqlAggregateType.Min)

				Return dbf

			End Function

			''' <summary>
			''' Returns the raw SQL text for one item's cost. It takes the adjusted one-time cost
			''' when that is not null, otherwise the base one-time cost, and multiplies it by the
			''' item quantity. If the quantity is null the product is null, and SUM skips null rows.
			''' </summary>
			Private Function CreateCase(schema As ViewSchema) As String
				Return "Case when " &
				schema.BilledAssignmentItem.Fn(EquipmentServiceAssignedItem.Fields.Adjusted_One_Time_Cost, True) &
				" is null then " & schema.BillableCost.Fn(EquipmentServiceMain.Fields.One_Time_Cost, True) &
				" else " & schema.BilledAssignmentItem.Fn(EquipmentServiceAssignedItem.Fields.Adjusted_One_Time_Cost, True) &
				" end * " & schema.BilledAssignmentItem.Fn(EquipmentServiceAssignedItem.Fields.Quantity, True)
			End Function

#Region "IClsDatabaseView Implementation"

			''' <summary>
			''' Steps must run in this order: select clause, FROM, the joins, then GROUP BY. The
			''' group-by text is appended after DAOSqlJoin has finished writing the joins into the
			''' same builder.
			''' </summary>
			ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
				Get
					Dim sb As New System.Text.StringBuilder(1024)

					sb.Append(View.CreateSelectClause(Me.ViewFields, databaseType))

					sb.Append([FROM])
					Dim schema As New ViewSchema
					Dim dao As New Unique.CoreBase.Root.DAOCore.DAOSqlJoin(sb)

					' The join chain runs from the work order to its billed-assignment link, then
					' to the assigned items, then to the item, then to the cost record whose
					' one-time cost CreateCase reads. Every table that CreateCase names must be
					' joined here.
					dao.AddInnerJoin(schema.WorkOrder.TableName, schema.WorkOrder.Fn(WorkOrderMain.Fields.GUID), schema.BilledAssignmentOrderAssoc.TableName, schema.BilledAssignmentOrderAssoc.Fn(BilledAssignmentOrderAssoc.Fields.WorkOrderGUID), True)
					dao.AddLeftOuterJoin(schema.BilledAssignmentOrderAssoc.TableName, schema.BilledAssignmentOrderAssoc.Fn(BilledAssignmentOrderAssoc.Fields.BilledAssignmentGUID), schema.BilledAssignmentItem.TableName, schema.BilledAssignmentItem.Fn(EquipmentServiceAssignedItem.Fields.BilledAssignmentGUID))
					dao.AddInnerJoin(schema.BilledAssignmentItem.TableName, schema.BilledAssignmentItem.Fn(EquipmentServiceAssignedItem.Fields.EquipmentServiceItemGUID), schema.BillableItem.TableName, schema.BillableItem.Fn(EquipmentServiceItem.Fields.GUID))
					dao.AddInnerJoin(schema.BillableItem.TableName, schema.BillableItem.Fn(EquipmentServiceItem.Fields.EquipmentServiceMainGUID), schema.BillableCost.TableName, schema.BillableCost.Fn(EquipmentServiceMain.Fields.GUID))

					' Grouping columns come from the fields marked GroupBy in ViewFields, which
					' yields one row per work order GUID and trouble-ticket flag.
					sb.Append(View.CreateGroupByClause(Me.ViewFields, databaseType))
					Return sb.ToString
				End Get
			End Property

			Public ReadOnly Property Fn(ByVal whichField As Fields, Optional includeViewName As Boolean = False) As String
				Get
					If includeViewName Then
						' For example, Fields.Total_One_Time_Cost with includeViewName True gives
						' "OrderEquipmentServiceView.Total_One_Time_Cost".
						Return "OrderEquipmentServiceView" & "." & whichField.ToString
					Else
						Return whichField.ToString
					End If
				End Get
			End Property


#End Region

			''' <summary>
			''' Every name here is registered in GetFields, and the same name is used as the alias
			''' in both the select clause and the group-by text.
			''' </summary>
			Public Enum Fields
			    GUID
			    Order_Number
			    Total_One_Time_Cost
			    Open_Date
			    Close_Date
			    Order_Trouble_Misc_1
			    Order_Trouble_Misc_2
			    Order_Trouble_Misc_3
			    Order_Trouble_Misc_4
			    Order_Trouble_Misc_5
			    Order_Trouble_Misc_6
			    Order_Trouble_Misc_7
			    Order_Trouble_Misc_8
			    Order_Trouble_Misc_9
			    Order_Trouble_Misc_10
			    Order_Trouble_Misc_11
			    Order_Trouble_Misc_12
			    Order_Trouble_Misc_13
			    Order_Trouble_Misc_14
			    Order_Trouble_Misc_15
			    Order_Trouble_Misc_16
			    Order_Trouble_Misc_17
			    Order_Trouble_Misc_18
			    Order_Trouble_Misc_19
			    Order_Trouble_Misc_20
			    Order_Trouble_Misc_21
			    Order_Trouble_Misc_22
			    Order_Trouble_Misc_23
			    Order_Trouble_Misc_24
			    Order_Trouble_Misc_25
			    Order_Trouble_Misc_26
			    Order_Trouble_Misc_27
			    Order_Trouble_Misc_28
			    Order_Trouble_Misc_29
			    Order_Trouble_Misc_30
			    IsTroubleTicket
			    Current_Status
			End Enum
		End Class

	End Class

End Namespace
