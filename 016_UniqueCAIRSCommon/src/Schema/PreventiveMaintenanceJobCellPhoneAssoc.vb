Option Explicit On
Option Strict On

Imports Unique.Utilities

#Disable Warning BC42353
#Disable Warning BC42105
#Disable Warning BC42104


Namespace Schema
	
	''' <summary>
	''' Association between a Preventive Maintenance Job and a Cell Phone component.
	''' </summary>
	''' <remarks></remarks>
	Public Class PreventiveMaintenanceJobCellPhoneAssoc
		Implements IClsDatabaseSchema, Unique.Utilities.IClsDataDefinition
		

		''' <summary>
		''' Returns a collection of meta data properties for this database schema object.
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
			' A new meta object is built on each call. This table adds only the WorkOrder action
			' class.
			Dim Ret As New Unique.Meta.DBSchema.MetaSchemaProperties
			Ret.ActionClass.Add("WorkOrder")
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
		Public Const TblName As String = "PreventiveMaintenanceJobCellPhoneAssoc"

		''' <summary>
		''' The name of each field in the table PreventiveMaintenanceJobCellPhoneAssoc.
		''' </summary>
		''' <remarks></remarks>
		Public Enum Fields
			'''<summary>
			''' The primary key.
			'''</summary>
			[GUID]

			'''<summary>
			''' Relates to the PreventiveMaintenanceJob table.
			'''</summary>
			PreventiveMaintenanceJobGUID

			'''<summary>
			''' Relates to the CellPhoneMain table.
			'''</summary>
			CellPhoneGuid

		End Enum


		''' <summary>
		''' Creates a collection of all fields for this table.
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Private Function GetFields() As Unique.Utilities.DBFieldCollection
			' This assigns the backing field as well as returning it, so calling GetFields again
			' replaces the cached collection.
			m_DbFields = New Unique.Utilities.DBFieldCollection

				' Column names come from the Fields enum's ToString, so a renamed member renames
				' its column.
				m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), 0, Unique.Utilities.DbFieldDefault.GUID))
				m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.PreventiveMaintenanceJobGUID.ToString, True, GetType(System.Guid), 0, Utilities.DbFieldDefault.None, , , , "Relates to the PreventiveMaintenanceJob table."))
				m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.CellPhoneGuid.ToString, True, GetType(System.Guid), 0, Utilities.DbFieldDefault.None, , , , "Relates to the CellPhoneMain table."))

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
		''' Creates an SQL create table constraints for PreventiveMaintenanceJobCellPhoneAssoc.
		''' </summary>
		''' <remarks></remarks>
		Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

			Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
			' A cell phone can be linked to a given job only once. Adding the same job and phone
			' pair again breaks this constraint.
			Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.PreventiveMaintenanceJobGUID), Fn(Fields.CellPhoneGuid)})
		End Sub

		''' <summary>
		''' Creates foreign key contraints for PreventiveMaintenanceJobCellPhoneAssoc.
		''' </summary>
		''' <remarks></remarks>
		Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

			' Both relations cascade, so deleting either the job or the cell phone removes its
			' link rows. A change to either key carries through too.
			PreventiveMaintenanceJobMain.RelateToGUID(dsNew, TableName, Fn(Fields.PreventiveMaintenanceJobGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
			CellPhoneMain.RelateToGUID(dsNew, TableName, Fn(Fields.CellPhoneGuid), System.Data.Rule.Cascade, System.Data.Rule.Cascade)

		End Sub

		''' <summary>
		''' Creates indexes for this table.
		''' </summary>
		''' <param name="dsNew"></param>
		''' <remarks></remarks>
		Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

			' The unique pair starts with the job GUID. This index serves lookups by cell phone
			' alone.
			Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.CellPhoneGuid)})

		End Sub

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Unique.Utilities.DBField
            Get
                ' The lookup is by the enum name, which is the name GetFields gives each DBField.
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Returns the field name for the passed field of PreventiveMaintenanceJobCellPhoneAssoc.
        ''' </summary>
        ''' <param name="WhichField"></param>
        ''' <param name="IncludeTableInName"></param>
        ''' <value></value>
        ''' <remarks></remarks>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim ss As String
                ss = WhichField.ToString
                ' For example, Fn(Fields.CellPhoneGuid, True) gives
                ' "PreventiveMaintenanceJobCellPhoneAssoc.CellPhoneGuid". Without the flag it
                ' gives "CellPhoneGuid".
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
				Return "Association between a Preventive Maintenance Job and a Cell Phone component."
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
