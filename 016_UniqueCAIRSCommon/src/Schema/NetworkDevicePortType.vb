' Describes the lookup table of port types: a GUID key plus a name, each kept unique, so one name
' maps to one row. It refers to no other table and adds no indexes, so its foreign-key and index
' steps do nothing. Other tables use the shared RelateToGUID to key into it and GUIDRelationship
' to show the type name in place of the GUID, as the port table does for PortTypeGUID.
Option Strict On
Imports Unique.Utilities


Namespace Schema

	Public Class NetworkDevicePortType
		Implements IClsDatabaseSchema, Unique.Utilities.IClsDataDefinition

		Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
			Dim m As New Unique.Meta.DBSchema.MetaSchemaProperties
			' Registers only its own table name as an action class, not NetworkDevice.
			m.ActionClass.Add(Me.TblName)

			Return m
		End Function

		Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
			Get
				Return Me.TblName
			End Get
		End Property

		Private Function GetFields() As Utilities.DBFieldCollection
			Me.m_DbFields = New DBFieldCollection()
			Me.m_DbFields.Add(New DBField(Me.TableName, Fields.GUID.ToString, True, GetType(System.Guid), , DbFieldDefault.NONE))
			' The type name takes the template value as its default; the second unique constraint
			' below covers this column.
			Me.m_DbFields.Add(New DBField(Me.TableName, Fields.Network_Device_Port_Type.ToString, True, GetType(System.String), 255, DbFieldDefault.USE_VALUE_FROM_TEMPLATE_AS_DEFAULT,, ,, "The type of port.  Only ports of the same type may connect."))
			Return Me.m_DbFields
		End Function

		Public ReadOnly Property DBFields() As Unique.Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
			Get
				' Built once through GetFields on first read, then the cached instance is
				' returned.
				If Me.m_DbFields Is Nothing Then
					Me.m_DbFields = Me.GetFields
				End If
				Return Me.m_DbFields
			End Get
		End Property

		''' <summary>
		''' Creates unique constraints in the specified dataset.
		''' </summary>
		Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
			'Make GUID has no duplicate values
			ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName),
																			{Me.Fn(Fields.GUID)})

			'Make port type has no duplicates
			ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName),
																			 {Me.Fn(Fields.Network_Device_Port_Type)})

		End Sub

		''' <summary>
		''' Nothing to add, since this table holds no references to other tables.
		''' </summary>
		Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

		End Sub

		Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.createindexes

		End Sub

		Public Enum Fields
			GUID
			Network_Device_Port_Type
		End Enum
		Default Public Shadows ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
			Get
				Return Me.DBFields(WhichField.ToString)
			End Get
		End Property

		Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
			Get
				Dim s As String = WhichField.ToString()
				If IncludeTableInName Then
					s = Me.TableName & "." & s
				End If
				Return s
			End Get
		End Property
		Public ReadOnly Property Description As String
			Get
				Return "Tracks types of network device ports, such as fiber, ethernet, or coax, for example."
			End Get
		End Property

		Public ReadOnly Property VisibleToUser As Boolean
			Get
				Return True
			End Get
		End Property
		Private m_DbFields As Utilities.DBFieldCollection
		Private Const TblName As String = cSchemaTableNames.NetworkDevicePortType

		''' <summary>
		''' Unlike the other tables' RelateToGUID, this one passes an optional customKeyName through
		''' to CreateForeignKey instead of a fixed literal.
		''' </summary>
		Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String,
					 ByVal p_GUIDFieldToRelate As String,
					ByVal DeleteRule As Data.Rule,
					ByVal UpdateRule As Data.Rule,
					 Optional ByVal customKeyName As String = "")

			Dim schem As New NetworkDevicePortType
			ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, schem.TableName, p_GUIDFieldToRelate, schem.Fn(Fields.GUID), DeleteRule, customKeyName, UpdateRule)

		End Sub

		''' <summary>
		''' Field relationship to the port type table in which the port type is displayed as a lookup field, or drop-down.
		''' </summary>
		Friend Shared Function GUIDRelationship(Optional ByVal customName As String = "") As DBField.SchemaRelationship
			Dim tempCollection As New NetworkDevicePortType
			' Keys on GUID and displays Network_Device_Port_Type; customName sets the label shown
			' for the lookup.
			Dim r As New DBField.SchemaRelationship(tempCollection, Fields.GUID.ToString, New String() {Fields.Network_Device_Port_Type.ToString})
			r.CustomTranslatedFieldName = customName
			Return r
		End Function

	End Class

End Namespace
