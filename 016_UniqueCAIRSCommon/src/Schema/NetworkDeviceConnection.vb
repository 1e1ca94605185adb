' Describes the table that links a trunk port to an access port, both rows of the port table, each
' side optionally fitted with an adapter type and serial number. Its column list is built on the
' first DBFields read and kept per instance; Fn and DBFieldItem turn the Fields enum into column
' names and field lookups. CreateTableConstraints, CreateForeignKeyConstraints and CreateIndexes
' each look the table up by name in dsNew, so it must already be there. Unique constraints on
' TrunkPortGUID and AccessPortGUID let each port appear at most once per side across all
' connections.
Option Strict On
Imports Unique.Utilities

Namespace Schema

	Public Class NetworkDeviceConnection
		Implements IClsDatabaseSchema, IClsDataDefinition

		''' <summary>
		''' Registers only the NetworkDevice action class, unlike the port table, which also adds
		''' its own name.
		''' </summary>
		Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			Dim m As New Unique.Meta.DBSchema.MetaSchemaProperties
			m.ActionClass.Add("NetworkDevice")

			Return m
		End Function

		Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
			Get
				Return Me.TblName
			End Get
		End Property

		''' <summary>
		''' Always stores a fresh collection in m_DbFields before adding, so a second call drops the
		''' earlier one.
		''' </summary>
		Private Function GetFields() As Utilities.DBFieldCollection
			Me.m_DbFields = New DBFieldCollection()
			'*** Key field
			Me.m_DbFields.Add(New DBField(Me.TableName, Fields.GUID.ToString, True, GetType(System.Guid), , DbFieldDefault.NONE))
			'*** General Fields
			Me.m_DbFields.Add(New DBField(Me.TableName, Fields.TrunkPortGUID.ToString, True, GetType(System.Guid),,, NetworkDevicePort.GUIDRelationship("Trunk Port"),,,
																		"Reference to the Trunk (incoming) port."))
			' The custom names given to GUIDRelationship here and on the access side tell the two
			' adapter lookups apart, as "Trunk Port" and "Access Port" do for the ports.
			Me.m_DbFields.Add(New DBField(Me.TableName, Fields.TrunkAdapterTypeGUID.ToString, False, GetType(System.Guid),,, NetworkDeviceAdapterType.GUIDRelationship("Trunk_Adapter"),,,
																		"Optional adapter to allow ports of different types to connect."))
			Me.m_DbFields.Add(New DBField(Me.TableName, Fields.Trunk_Adapter_Serial_Number.ToString, False, GetType(System.String), 255,,,,,
																		"Serial number for the trunk port adapter."))

			Me.m_DbFields.Add(New DBField(Me.TableName, Fields.AccessPortGUID.ToString, True, GetType(System.Guid),,, NetworkDevicePort.GUIDRelationship("Access Port"),,,
																		"Reference to the Access (outgoing) port."))

			Me.m_DbFields.Add(New DBField(Me.TableName, Fields.AccessAdapterTypeGUID.ToString, False, GetType(System.Guid),,, NetworkDeviceAdapterType.GUIDRelationship("Access_Adapter"),,,
																		"Optional adapter to allow ports of different types to connect."))
			Me.m_DbFields.Add(New DBField(Me.TableName, Fields.Access_Adapter_Serial_Number.ToString, False, GetType(System.String), 255,,,,,
																		"Serial number for the access port adapter."))
			Me.m_DbFields.Add(New DBField(Me.TableName, Fields.Network_Device_Connection_Note.ToString, False, GetType(System.String),,,,,,
																		"Notes related to the connection between these ports."))

			Return Me.m_DbFields
		End Function

		''' <summary>
		''' The first read builds the collection through GetFields; later reads return that same
		''' instance, so changes to it last as long as this object.
		''' </summary>
		Public ReadOnly Property DBFields() As Unique.Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
			Get
				If Me.m_DbFields Is Nothing Then
					Me.m_DbFields = Me.GetFields
				End If
				Return Me.m_DbFields
			End Get
		End Property

		''' <summary>
		''' Creates unique constraints in the specified dataset.
		''' </summary>
		Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
			'Make GUID has no duplicate values
			CreateUNIQUEConstraint(dsNew.Tables(Me.TableName),
																			{Me.Fn(Fields.GUID)})

			'Make TrunkPort has no duplicates
			CreateUNIQUEConstraint(dsNew.Tables(Me.TableName),
																			 {Me.Fn(Fields.TrunkPortGUID)})

			'Make Access Port has no duplicates
			CreateUNIQUEConstraint(dsNew.Tables(Me.TableName),
																			 {Me.Fn(Fields.AccessPortGUID)})
		End Sub

		''' <summary>
		''' Both port columns point at the port table's GUID and both adapter columns at the adapter
		''' type table, all with Rule.None for delete and update.
		''' </summary>
		Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

			NetworkDevicePort.RelateToGUID(dsNew, Me.TableName, Me.Fn(Fields.TrunkPortGUID), Data.Rule.None, Data.Rule.None)
			NetworkDevicePort.RelateToGUID(dsNew, Me.TableName, Me.Fn(Fields.AccessPortGUID), Data.Rule.None, Data.Rule.None)
			NetworkDeviceAdapterType.RelateToGUID(dsNew, Me.TableName, Me.Fn(Fields.AccessAdapterTypeGUID), Data.Rule.None, Data.Rule.None)
			NetworkDeviceAdapterType.RelateToGUID(dsNew, Me.TableName, Me.Fn(Fields.TrunkAdapterTypeGUID), Data.Rule.None, Data.Rule.None)

		End Sub

		''' <summary>
		''' Only the adapter columns get plain indexes; the two port columns already carry unique
		''' constraints.
		''' </summary>
		Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
			CreateIndexNonUnique(dsNew.Tables(Me.TableName),
																 {Me.Fn(Fields.AccessAdapterTypeGUID)})
			CreateIndexNonUnique(dsNew.Tables(Me.TableName),
									 {Me.Fn(Fields.TrunkAdapterTypeGUID)})
		End Sub

		''' <summary>
		''' Each member name is used verbatim as its column name through ToString, so renaming a
		''' member renames the column.
		''' </summary>
		Public Enum Fields
			GUID
			AccessPortGUID
			TrunkPortGUID
			AccessAdapterTypeGUID
			TrunkAdapterTypeGUID
			Access_Adapter_Serial_Number
			Trunk_Adapter_Serial_Number
			Network_Device_Connection_Note
		End Enum
		Default Public Shadows ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
			Get
				Return Me.DBFields(WhichField.ToString)
			End Get
		End Property

		''' <summary>
		''' For example, Fn(Fields.GUID) gives "GUID", while Fn(Fields.GUID, True) gives the table
		''' name, a dot, then "GUID".
		''' </summary>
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
				Return "Connects ports between network devices."
			End Get
		End Property
		Public ReadOnly Property VisibleToUser As Boolean
			Get
				Return True
			End Get
		End Property
		Private m_DbFields As Utilities.DBFieldCollection
		Private Const TblName As String = cSchemaTableNames.NetworkDeviceConnection

		''' <summary>
		''' Lets another table add a foreign key from its p_GUIDFieldToRelate column to this table's
		''' GUID; a throwaway instance supplies the table and key column names.
		''' </summary>
		Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String,
							ByVal DeleteRule As Data.Rule,
							 ByVal UpdateRule As Data.Rule)
			Dim thisTable As New NetworkDeviceConnection
			ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, thisTable.TableName, p_GUIDFieldToRelate, thisTable.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
		End Sub

	End Class


End Namespace
