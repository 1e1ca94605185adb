' Describes three tables to the shared schema layer: the table that links work orders to the
' records they touch, a per-record model-state table, and the configuration table for external
' work order and trouble ticket sync systems. Each class builds its column list on first use of
' DBFields. In the first two classes, Fn, SQLJoin and the constraint and index methods read column
' names through that list, so the first name lookup also builds the cache. The IClsDatabaseSchema
' methods index dsNew.Tables by TableName, so the DataSet passed in must already hold each class's
' table. The model-state table ties back to the related-records table through RelateToRecordGUID,
' which uses cascading rules.
Imports System.Drawing
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.CAIRS.Common.WorkOrders.CircuitRecords.ChangeConfigurationWoTn
Imports Unique.CAIRS.Common.WorkOrders
Imports System.Data.SqlTypes
Namespace Schema

	Partial Public Class WorkOrderRelatedRecords
		Implements IClsDatabaseSchema
		Implements Unique.Utilities.IClsDataDefinition
		Implements IClsChangedSchema

#Region " Public Definition"

		''' <summary>
		''' Adds the WorkOrder action class, then declares the single RecordGUID column as a GUID
		''' link to each of thirteen tables, so one column can point at a row in any of them.
		''' Calling Fn here builds the field cache if DBFields has not been read yet.
		''' </summary>
		Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
			Dim props As New Unique.Meta.DBSchema.MetaSchemaProperties
			props.ActionClass.Add("WorkOrder")

			'Custom relationship for each billing component
			props.CustomRelationshipList.Add(Meta.DBSchema.ForeignKeyDefinition.NewToGUID(TableName, Fn(Fields.RecordGUID), "Circuit"))
			props.CustomRelationshipList.Add(Meta.DBSchema.ForeignKeyDefinition.NewToGUID(TableName, Fn(Fields.RecordGUID), "SetMain"))
			props.CustomRelationshipList.Add(Meta.DBSchema.ForeignKeyDefinition.NewToGUID(TableName, Fn(Fields.RecordGUID), GeneralTaskMain.TblName))
			props.CustomRelationshipList.Add(Meta.DBSchema.ForeignKeyDefinition.NewToGUID(TableName, Fn(Fields.RecordGUID), BillingAccount.TblName))
			props.CustomRelationshipList.Add(Meta.DBSchema.ForeignKeyDefinition.NewToGUID(TableName, Fn(Fields.RecordGUID), "CellPhoneMain"))
			props.CustomRelationshipList.Add(Meta.DBSchema.ForeignKeyDefinition.NewToGUID(TableName, Fn(Fields.RecordGUID), "SubscriberMain"))
			props.CustomRelationshipList.Add(Meta.DBSchema.ForeignKeyDefinition.NewToGUID(TableName, Fn(Fields.RecordGUID), AuthorizationCode.TblName))
			props.CustomRelationshipList.Add(Meta.DBSchema.ForeignKeyDefinition.NewToGUID(TableName, Fn(Fields.RecordGUID), "LandRadio")) 'I'd rather not access the schema directly, but LandRadio has a model as well model types include links to all workorders regardless of table so it's ok for this guy.
			props.CustomRelationshipList.Add(Meta.DBSchema.ForeignKeyDefinition.NewToGUID(TableName, Fn(Fields.RecordGUID), "AS5300Phone"))
			props.CustomRelationshipList.Add(Meta.DBSchema.ForeignKeyDefinition.NewToGUID(TableName, Fn(Fields.RecordGUID), "CiscoPhone"))
			props.CustomRelationshipList.Add(Meta.DBSchema.ForeignKeyDefinition.NewToGUID(TableName, Fn(Fields.RecordGUID), "Hardware"))
			props.CustomRelationshipList.Add(Meta.DBSchema.ForeignKeyDefinition.NewToGUID(TableName, Fn(Fields.RecordGUID), "StandardSetDevice"))
			props.CustomRelationshipList.Add(Meta.DBSchema.ForeignKeyDefinition.NewToGUID(TableName, Fn(Fields.RecordGUID), "BulkImportProject"))
			Return props
		End Function

		ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
			Get
				Return TblName
			End Get
		End Property

		'To read from form designer properties
		Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
			Get
				' Looks up by the enum member's text, so each Fields member needs a DBField of the
				' same name in GetFields; all nine members have one.
				Return DBFields.Item(WhichField.ToString)
			End Get
		End Property

		Public ReadOnly Property DBFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
			Get
				' Built once and cached in m_DbFields; later calls return the same collection
				' instance.
				If m_DbFields Is Nothing Then m_DbFields = GetFields()
				Return m_DbFields
			End Get
		End Property

		''' <summary>
		''' Returns the field's PermName from the cached DBField rather than the enum text. With
		''' IncludeTableInName it puts TableName and a dot in front, giving the table.column form
		''' used in joins.
		''' </summary>
		Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
			Get
				Dim rtn As String
				rtn = Me.DBFieldItem(WhichField).PermName
				If IncludeTableInName Then
					rtn = TableName & "." & rtn
				End If
				Return rtn
			End Get
		End Property

		Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
			Return Fn(WhichField, True) & [Operator] & Value
		End Function

#End Region

		''' <summary>
		''' Assigns m_DbFields directly as well as returning it, so DBFields ends up holding this
		''' same collection. Column order follows the Add calls, not the order of the Fields enum.
		''' GUID gets a NewID default; the other GUIDs, the date and the Byte component type get
		''' DbFieldDefault.None.
		''' </summary>
		Private Function GetFields() As DBFieldCollection
			m_DbFields = New DBFieldCollection
			m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.NewID))
			m_DbFields.Add(New DBField(TableName, Fields.OrderGUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.None, Nothing, Nothing, Nothing, ""))
			m_DbFields.Add(New DBField(TableName, Fields.RecordGUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.None, Nothing, Nothing, Nothing, ""))
			m_DbFields.Add(New DBField(TableName, Fields.ActionKeyGUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.None, Nothing, Nothing, Nothing, ""))
			m_DbFields.Add(New DBField(TableName, Fields.ActivityDate.ToString, True, GetType(System.DateTime), 0, DbFieldDefault.None, Nothing, Nothing, Nothing, ""))
			m_DbFields.Add(New DBField(TableName, Fields.ComponentType.ToString, True, GetType(System.Byte), 0, DbFieldDefault.None, Nothing, Nothing, Nothing, ""))
			m_DbFields.Add(New DBField(TableName, Fields.BilledAssignmentGUID.ToString, False, GetType(System.Guid), 0, DbFieldDefault.None, Nothing, Nothing, Nothing, "Relates to the billed assignment that relates to the RelatedRecordGUID."))
			m_DbFields.Add(New DBField(TableName, Fields.AltGUID.ToString, False, GetType(System.Guid), 0, DbFieldDefault.None, Nothing, Nothing, Nothing, "Alternate record for related information dependant on Component Type."))
			' The size and default arguments are omitted here, so the DBField constructor's own
			' defaults apply to them.
			m_DbFields.Add(New DBField(TableName, Fields.Component_Number_or_Name.ToString, False, GetType(System.String), , , , , , "Number or Name for components, used for quick searching"))
			Return m_DbFields
		End Function

		''' <summary>
		''' Records the history of this table: the old Phone_Number column is renamed to the current
		''' Component_Number_or_Name, and Circuit_Name is deleted. The rename target is read from
		''' the enum, so renaming that member also changes the target.
		''' </summary>
		Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
			Dim changes As New List(Of Utility.ChangeSchemaItem)

			changes.Add(Utility.ChangeSchemaItem.RenamedField("Phone_Number", Fields.Component_Number_or_Name.ToString, New DateTime(2017, 4, 26)))
			changes.Add(Utility.ChangeSchemaItem.DeletedField("Circuit_Name", New DateTime(2017, 4, 26)))

			Return changes
		End Function

		''' <summary>
		''' Passes Rule.None for both rule arguments on the order and billed-assignment links, in
		''' contrast to the cascading rules that RelateToRecordGUID uses.
		''' </summary>
		Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
			WorkOrderMain.RelateToOrderGUID(dsNew, TableName, Fn(Fields.OrderGUID), Rule.None, Rule.None)
			BilledAssignment.RelateToBilledAssignmentGUID(dsNew, TableName, Fn(Fields.BilledAssignmentGUID), Rule.None, Rule.None)
		End Sub

		''' <summary>
		''' GUID is the row key for this table; RelateToRecordGUID and GUIDRelationship both point
		''' at it, so it has to stay unique.
		''' </summary>
		Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
			CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
		End Sub

		''' <summary>
		''' Non-unique indexes on the two foreign-key columns, since several related rows can share
		''' one order or billed assignment.
		''' </summary>
		Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
			CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.OrderGUID))
			CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.BilledAssignmentGUID))
		End Sub

		''' <summary>
		''' Creates an instance only to read the table name and GUID column name, then creates a
		''' foreign key from the caller's table and column to this table's GUID, passing
		''' Rule.Cascade for both rules. WorkOrderRelatedModelStates uses it for its
		''' RelatedRecordGUID column.
		''' </summary>
		Friend Shared Sub RelateToRecordGUID(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_FieldToRelate As String)
			Dim wordNew As New WorkOrderRelatedRecords
			'deleting WorkOrderMain record with cascade relationship will cascade delete related records
			CreateForeignKey(p_dsNew, p_TableToRelate, wordNew.TableName, p_FieldToRelate, wordNew.Fn(Fields.GUID), Rule.Cascade, "", Rule.Cascade)
		End Sub

		''' <summary>
		''' Describes a relationship keyed on GUID whose field list holds only GUID itself.
		''' </summary>
		Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
			Dim wordNew As New WorkOrderRelatedRecords

			Return New DBField.SchemaRelationship(wordNew, WorkOrderRelatedRecords.Fields.GUID.ToString, New String() {WorkOrderRelatedRecords.Fields.GUID.ToString})
		End Function

		ReadOnly Property VisibleToUser() As Boolean
			Get
				Return True
			End Get
		End Property

		ReadOnly Property Description() As String
			Get
				Return ""
			End Get
		End Property

		''' <summary>
		''' Maps component names, mostly plural, to componentType. For example, "Subscribers" gives
		''' Subscriber and "SetDevices" gives Set_Device, while "StandardSetDevice" and
		''' "BulkImportProject" are singular. A string that matches no case throws when
		''' throwErrorIfInvalid is True. Otherwise the function falls off the end and returns the
		''' default value of componentType. A Nothing string matches no case and is handled like any
		''' other unmatched string.
		''' </summary>
		Public Shared Function ComponentStringToEnum(componentString As String, throwErrorIfInvalid As Boolean) As woDataComponents.componentType
			Select Case componentString
				Case "Subscribers"
					Return woDataComponents.componentType.Subscriber
				Case "Hardware"
					Return woDataComponents.componentType.Hardware
				Case "StandardSetDevice"
					Return woDataComponents.componentType.Standard_Set_Device
				Case "BulkImportProject"
					Return woDataComponents.componentType.Bulk_Import_Project
				Case "Circuits"
					Return woDataComponents.componentType.Circuit
				Case "BillingAccounts"
					Return woDataComponents.componentType.Account
				Case "SetDevices"
					Return woDataComponents.componentType.Set_Device
				Case "CellPhones"
					Return woDataComponents.componentType.Cell_Phone
				Case "AuthCodes"
					Return woDataComponents.componentType.Auth_Code
				Case "General"
					Return woDataComponents.componentType.General
				Case "CiscoSets"
					Return woDataComponents.componentType.CiscoSet
				Case "AS5300Sets"
					Return woDataComponents.componentType.AS5300Set
				Case "LandRadios"
					Return woDataComponents.componentType.Land_Radio
				Case Else
					If throwErrorIfInvalid Then Throw New ApplicationException("Invalid component string: " & componentString)
			End Select
		End Function

		''' <summary>
		''' Member names double as DBField names, so renaming a member changes the column name that
		''' GetFields and GetChanges use. The order declared here differs from the column order in
		''' GetFields.
		''' </summary>
		Public Enum Fields
		    RecordGUID
		    GUID
		    OrderGUID
		    ActionKeyGUID
		    ActivityDate
		    ComponentType
		    BilledAssignmentGUID
		    AltGUID
		    Component_Number_or_Name
		End Enum
	End Class

	Partial Public Class WorkOrderRelatedModelStates
		Implements IClsDatabaseSchema
		Implements Unique.Utilities.IClsDataDefinition

		''' <summary>
		''' Only registers the WorkOrder action class; this table declares no custom relationships.
		''' </summary>
		Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
			Dim props As New Unique.Meta.DBSchema.MetaSchemaProperties
			props.ActionClass.Add("WorkOrder")
			Return props
		End Function

		ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
			Get
				Return TblName
			End Get
		End Property

		'To read from form designer properties
		Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
			Get
				' The lookup succeeds for all three members, since GetFields adds each of them.
				Return DBFields.Item(WhichField.ToString)
			End Get
		End Property

		Public ReadOnly Property DBFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
			Get
				If m_DbFields Is Nothing Then m_DbFields = GetFields()
				Return m_DbFields
			End Get
		End Property

		Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
			Get
				Dim rtn As String
				rtn = Me.DBFieldItem(WhichField).PermName
				If IncludeTableInName Then
					rtn = TableName & "." & rtn
				End If
				Return rtn
			End Get
		End Property

		Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
			Return Fn(WhichField, True) & [Operator] & Value
		End Function

		Private Function GetFields() As DBFieldCollection
			m_DbFields = New DBFieldCollection
			' RelatedRecordGUID is this table's key. It links to WorkOrderRelatedRecords.GUID and
			' carries a unique constraint, so each related record has at most one model-state row.
			' This line uses the short DBField constructor, which takes its own defaults for the
			' remaining arguments.
			m_DbFields.Add(New DBField(TableName, Fields.RelatedRecordGUID.ToString, True, GetType(System.Guid)))
			m_DbFields.Add(New DBField(TableName, Fields.ModelStateHash.ToString, True, GetType(SqlBinary), 0, DbFieldDefault.None, Nothing, Nothing, Nothing, ""))
			m_DbFields.Add(New DBField(TableName, Fields.ModelStateSize.ToString, True, GetType(Integer), 0, DbFieldDefault.None, Nothing, Nothing, Nothing, ""))
			Return m_DbFields
		End Function

		Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
			' Goes through RelateToRecordGUID, which passes Rule.Cascade for both rules, so this
			' table follows its parent related-record row rather than the work order directly.
			WorkOrderRelatedRecords.RelateToRecordGUID(dsNew, TableName, Fn(Fields.RelatedRecordGUID))
		End Sub

		Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
			CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.RelatedRecordGUID))
		End Sub

		''' <summary>
		''' No indexes are added; RelatedRecordGUID already carries the unique constraint from
		''' CreateTableConstraints.
		''' </summary>
		Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
		End Sub

		ReadOnly Property VisibleToUser() As Boolean
			Get
				Return True
			End Get
		End Property

		ReadOnly Property Description() As String
			Get
				Return ""
			End Get
		End Property

		Public Enum Fields
		    RelatedRecordGUID
		    ModelStateHash
		    ModelStateSize
		End Enum
	End Class

	Partial Public Class WorkOrderExternalSystemSyncMain : Implements IClsDatabaseSchema, Unique.Utilities.IClsDataDefinition

#Region " Public Definition"

		ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
			Get
				Return TblName
			End Get
		End Property

		Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
			Dim props As New Unique.Meta.DBSchema.MetaSchemaProperties

			props.ActionClass.Add("WorkOrder")

			Return props
		End Function

		''' <summary>
		''' Several columns pass a size of 100 or 1000 as the fifth argument. System_Type gets a
		''' DropdownManager built from WorkOrderExternalSystemType, which ties its Byte values to
		''' that enum. Only the first seven Fields members are added here.
		''' </summary>
		Private Function GetFields() As DBFieldCollection
			m_DbFields = New DBFieldCollection

			m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.NewID))
			m_DbFields.Add(New DBField(TableName, Fields.System_Name.ToString, True, GetType(System.String), 100))
			Dim temp As New DBField(TableName, Fields.System_Type.ToString, True, GetType(System.Byte), , , , , , "External Work Order/Trouble Ticket system type")
			temp.DropdownManager = New DBField.DropdownManagerClass(GetType(WorkOrderExternalSystemType))
			m_DbFields.Add(temp)

			m_DbFields.Add(New DBField(TableName, Fields.URL.ToString, True, GetType(System.String), 1000))
			m_DbFields.Add(New DBField(TableName, Fields.User_Name.ToString, True, GetType(System.String), 100))
			m_DbFields.Add(New DBField(TableName, Fields.Password.ToString, True, GetType(System.String), 100))
			m_DbFields.Add(New DBField(TableName, Fields.Description.ToString, True, GetType(System.String)))

			Return m_DbFields
		End Function

		ReadOnly Property DBFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
			Get
				If m_DbFields Is Nothing Then m_DbFields = GetFields()
				Return m_DbFields
			End Get
		End Property


#End Region

		''' <summary>
		''' Unique constraint on GUID, the key that GUIDRelationship points at.
		''' </summary>
		Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
			CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
		End Sub

		''' <summary>
		''' This table declares no foreign keys to other tables.
		''' </summary>
		Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
		End Sub

		Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
		End Sub

		'To read from form designer properties
		Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
			Get
				' Only members added in GetFields have a DBField. WorkOrderExternalSystemTypeGUID
				' and the AddressLine members have none in this collection.
				Return DBFields.Item(WhichField.ToString)
			End Get
		End Property

		''' <summary>
		''' Unlike the other two classes, this builds the name straight from the enum text without
		''' reading DBFields. So it does not trigger the field cache, and it returns a name for
		''' every member, including those that GetFields leaves out.
		''' </summary>
		Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
			Get
				Dim rtn As String
				rtn = WhichField.ToString
				If IncludeTableInName Then rtn = TableName & "." & rtn
				Return rtn
			End Get
		End Property

		ReadOnly Property Description() As String
			Get
				Return "This table is used for storing configuration information for Work Order and Trouble Ticket external system sync."
			End Get
		End Property

		ReadOnly Property VisibleToUser() As Boolean
			Get
				Return True
			End Get
		End Property

		''' <summary>
		''' Builds a relationship keyed on GUID that shows System_Name for each row. In Visual
		''' Basic, comparing to String.Empty treats Nothing as empty, so both Nothing and "" leave
		''' CustomTranslatedFieldName unset; any other text sets it.
		''' </summary>
		Public Shared Function GUIDRelationship(Optional p_customFieldName As String = Nothing) As DBField.SchemaRelationship
			Dim wordNew As New WorkOrderExternalSystemSyncMain

			Dim rel As DBField.SchemaRelationship = New DBField.SchemaRelationship(wordNew, Fields.GUID.ToString, New String() {Fields.System_Name.ToString})
			If p_customFieldName <> String.Empty Then
				rel.CustomTranslatedFieldName = p_customFieldName
			End If
			Return rel
		End Function

		Public Enum Fields
		    GUID
		    System_Name
		    System_Type
		    URL
		    User_Name
		    Password
		    Description
		    WorkOrderExternalSystemTypeGUID
		    AddressLine1
		    AddressLine2
		    AddressLine3
		End Enum
		''' <summary>
		''' The kinds of external work order / trouble ticket system, stored as a Byte in System_Type.
		''' </summary>
		Public Enum WorkOrderExternalSystemType As Byte
			Remedy = 0
		End Enum
	End Class

End Namespace
