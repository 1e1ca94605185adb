Option Explicit On
Option Strict On

Imports Unique.Utilities

#Disable Warning BC42353
#Disable Warning BC42105
#Disable Warning BC42104


Namespace Schema
	
	''' <summary>
	''' Keeps track of all records created related to preventive maintenance jobs.
	''' </summary>
	''' <remarks></remarks>
	Public Class PreventiveMaintenanceJobProcessRecordLog
		Implements IClsDatabaseSchema, Unique.Utilities.IClsDataDefinition
		

        ''' <summary>
        ''' Returns a collection of meta data properties for this database schema object.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            ' A new meta object is built on each call, so these lists are not shared between
            ' callers.
            Dim Ret As New Unique.Meta.DBSchema.MetaSchemaProperties
            Ret.ActionClass.Add("WorkOrder")
            ' The created record and the process run are related here only as meta data.
            ' CreateForeignKeyConstraints declares no database foreign key for either column.
            Ret.CustomRelationshipList.Add(Unique.Meta.DBSchema.ForeignKeyDefinition.NewSingle(TableName, Fn(Fields.CreatedRecordGUID), New WorkOrderMain().TableName, WorkOrderMain.Fields.GUID.ToString))
            Ret.CustomRelationshipList.Add(Unique.Meta.DBSchema.ForeignKeyDefinition.NewSingle(TableName, Fn(Fields.PreventiveMaintenanceJobProcessMainGUID), New PreventiveMaintenanceJobProcessMain().TableName, PreventiveMaintenanceJobProcessMain.Fields.GUID.ToString))
            ' The stored name or number is the display field, so a row still shows something
            ' readable once the created record is archived or deleted.
            Ret.PrimaryDisplayFieldList.Add(Fn(Fields.Created_Record_Name_or_Number))
            Return Ret
        End Function

		''' <summary>
		''' Returns the table name.
		''' </summary>
		''' <remarks></remarks>
		Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
			Get
				Return TblName
			End Get
		End Property

		''' <summary>
		''' The name of the table, as stored in the Meta_Table table.
		''' </summary>
		''' <remarks></remarks>
		Public Const TblName As String = "PreventiveMaintenanceJobProcessRecordLog"

		''' <summary>
		''' The name of each field in the table PreventiveMaintenanceJobProcessRecordLog.
		''' </summary>
		''' <remarks></remarks>
		Public Enum Fields
			'''<summary>
			''' The primary key.
			'''</summary>
			[GUID]

			'''<summary>
			''' The preventive maintenance job that this order was created for.
			'''</summary>
			PreventiveMaintenanceJobMainGUID

			'''<summary>
			''' The process history record related to this order.
			'''</summary>
			PreventiveMaintenanceJobProcessMainGUID

			'''<summary>
			''' Relates to the record that was created.
			'''</summary>
			CreatedRecordGUID

			'''<summary>
			''' The type of record created (order or trouble)
			'''</summary>
			<DbTypeEnum(GetType(RecordType))> Record_Type

			'''<summary>
			''' The record that was created.  This is needed in case the record is later archived or deleted.
			'''</summary>
			Created_Record_Name_or_Number

			'''<summary>
			''' The date and time that this record was created.
			'''</summary>
			Creation_Date_and_Time

		End Enum

#Disable Warning IDE1006 ' Naming Styles
        ''' <summary>
        ''' Provides all possibile choices for the values stored in the (Record_Type)
        ''' field of the PreventiveMaintenanceJobProcessRecordLog table.
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum RecordType
            '''<summary>
            ''' The system created a Work Order as part of this process execution.
            '''</summary>
            BuildWorkOrder

            '''<summary>
            ''' The system created a Trouble Ticket as part of this process execution.
            '''</summary>
            BuildTroubleTicket

        End Enum
#Enable Warning IDE1006 ' Naming Styles

        ''' <summary>
        ''' Creates a collection of all fields for this table.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function GetFields() As Unique.Utilities.DBFieldCollection
            ' This assigns the backing field as well as returning it, so calling GetFields again
            ' replaces the cached collection.
            m_DbFields = New Unique.Utilities.DBFieldCollection

				' Column names come from the Fields enum's ToString and must stay in step with Fn
				' and DBFieldItem.
				m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), 0, Unique.Utilities.DbFieldDefault.GUID))
				m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.PreventiveMaintenanceJobMainGUID.ToString, True, GetType(System.Guid), 0, Utilities.DbFieldDefault.None, , , , "The preventive maintenance job that this order was created for."))
				m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.PreventiveMaintenanceJobProcessMainGUID.ToString, True, GetType(System.Guid), 0, Utilities.DbFieldDefault.None, , , , "The process history record related to this order."))
				m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.CreatedRecordGUID.ToString, True, GetType(System.Guid), 0, Utilities.DbFieldDefault.None, , , , "Relates to the record that was created."))
				' Record_Type holds a RecordType value as a Byte. BuildWorkOrder is 0 and
				' BuildTroubleTicket is 1 by declaration order, so reordering or inserting members
				' changes what existing rows mean. The dropdown offers the RecordType members as
				' choices.
				m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Record_Type.ToString, True, GetType(System.Byte), 0, Utilities.DbFieldDefault.None, , , , "The type of record created (order or trouble)", , New Unique.Utilities.DBField.EnumDropdownManagerClass(Of RecordType)()))
				' The name or number is kept as text up to 255 characters, so the log can still
				' name the record after it is gone.
				m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Created_Record_Name_or_Number.ToString, True, GetType(System.String), 255, Utilities.DbFieldDefault.None, , , , "The record that was created.  This is needed in case the record is later archived or deleted."))
				m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Creation_Date_and_Time.ToString, True, GetType(System.DateTime), 0, Utilities.DbFieldDefault.None, , , , "The date and time that this record was created."))

            Return m_DbFields
        End Function

        Private m_DbFields As Unique.Utilities.DBFieldCollection
        ''' <summary>
        ''' Returns the collection of fields for this table.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property DBFields() As Unique.Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
            Get
                ' The collection is built on first use and reused for the life of this instance.
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Creates an SQL create table constraints for PreventiveMaintenanceJobProcessRecordLog.
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

            Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
            ' Each created record is logged at most once. Logging the same CreatedRecordGUID
            ' again, even under another process run, breaks this constraint.
            Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.CreatedRecordGUID)})
        End Sub

        ''' <summary>
        ''' Creates foreign key contraints for PreventiveMaintenanceJobProcessRecordLog.
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

				' Only the job GUID is tied by a foreign key. Both rules are Cascade, so deleting
				' the job, or changing its key, carries through to these log rows.
				PreventiveMaintenanceJobMain.RelateToGUID(dsNew, TableName, Fn(Fields.PreventiveMaintenanceJobMainGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)

        End Sub

        ''' <summary>
        ''' Creates indexes for this table.
        ''' </summary>
        ''' <param name="dsNew"></param>
        ''' <remarks></remarks>
        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

			' These indexes are non-unique because one job and one process run can each have many
			' created records.
			Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.PreventiveMaintenanceJobMainGUID)})
			Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.PreventiveMaintenanceJobProcessMainGUID)})

		End Sub

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Unique.Utilities.DBField
            Get
                ' The lookup is by the enum name, which is the name GetFields gives each DBField.
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Returns the field name for the passed field of PreventiveMaintenanceJobProcessRecordLog.
        ''' </summary>
        ''' <param name="WhichField"></param>
        ''' <param name="IncludeTableInName"></param>
        ''' <value></value>
        ''' <remarks></remarks>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim ss As String
                ss = WhichField.ToString
                ' For example, Fn(Fields.Record_Type, True) gives
                ' "PreventiveMaintenanceJobProcessRecordLog.Record_Type". Without the flag it
                ' gives "Record_Type".
                If IncludeTableInName Then
                    ss = TableName & "." & ss
                End If
                Return ss
            End Get
        End Property

        ''' <summary>
		''' Contains a brief description of this table.
		''' </summary>
		''' <remarks></remarks>
		Public ReadOnly Property Description() As String
			Get
				Return "Keeps track of all records created related to preventive maintenance jobs."
			End Get
		End Property

		''' <summary>
		''' If true, then this table make appear in advanced export tasks within CAIRS.  Set to false to hide.
		''' </summary>
		''' <remarks></remarks>
		Public ReadOnly Property VisibleToUser() As Boolean
			Get
				Return True
			End Get
		End Property
 	End Class

End Namespace
#Enable Warning BC42353
#Enable Warning BC42105
#Enable Warning BC42104
