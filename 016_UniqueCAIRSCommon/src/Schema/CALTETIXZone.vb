' Defines the CALTETIXZone table in the same pattern as CALTETIXAddress: an enum of column names,
' sync metadata, a lazily cached column list, and the constraints and foreign key added to a
' DataSet. The list is built on the first read of DBFields and kept in m_DbFields, and Fn and the
' indexer map Fields members to column names. CreateTableConstraints expects dsNew to already hold
' a table named CALTETIXZone. A zone links only to its switch, and other tables can reference a
' zone by GUID through RelateToGUID and GUIDRelationship.
Option Explicit On

Imports Unique.Meta
Imports Unique.Utilities.ADOMod
Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema
	''' <summary>
	''' Schema for the CALTETIXZone table, which holds zones synced from a phone switch and scoped by
	''' SwitchGUID.
	''' </summary>
	Public Class CALTETIXZone
		Implements IClsDatabaseSchema, IClsDataDefinition


		''' <summary>
		''' Member names double as column names through ToString.
		''' </summary>
		Public Enum Fields
			GUID
			SwitchGUID
			CALTETIX_Zone_Name
			CALTETIX_Zone_Enable_Music_On_Hold
			CALTETIX_Zone_MCast_Address
			CALTETIX_Zone_MCast_Port
			CALTETIX_Zone_Music_On_Hold_File
			CALTETIX_Zone_System_Default
		End Enum

		Public Const TblName As String = "CALTETIXZone"

		Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			Dim props As New MetaSchemaProperties

			props.ActionClass.Add(TblName)
			' Besides its own table, the action list names CALTETIXDevice and CALTETIXStation.
			props.ActionClass.Add("CALTETIXDevice")
			props.ActionClass.Add("CALTETIXStation")

			' Only Included is set. Unlike CALTETIXAddress, the child and association sync flags stay
			' at their defaults.
			props.SwitchSyncProps.Included = True

			' Name and SwitchGUID are the same pair that CreateTableConstraints makes unique
			' together.
			props.SwitchSyncProps.FieldsNeededBySync.Add(Me.Fn(Fields.CALTETIX_Zone_Name))
			props.SwitchSyncProps.FieldsNeededBySync.Add(Me.Fn(Fields.SwitchGUID))

			Return props
		End Function


		ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
			Get
				Return TblName
			End Get
		End Property

		Private m_DbFields As DBFieldCollection = Nothing
		''' <summary>
		''' This rebuilds the collection on every call and keeps it in m_DbFields, and DBFields
		''' calls it only while that field is Nothing. The zone name is capped at 200 characters and
		''' the other strings at 255.
		''' </summary>
		Private Function GetFields() As DBFieldCollection
			m_DbFields = New DBFieldCollection

			m_DbFields.Add(New DBField(Me.TableName, Fields.GUID.ToString, True, GetType(Guid)))
			m_DbFields.Add(New DBField(Me.TableName, Fields.SwitchGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.Parms, Switch.GUIDRelationship(Nothing), p_fieldDescription:="Relates to the cairs.net switch record that this data was synced under."))
			m_DbFields.Add(New DBField(Me.TableName, Fields.CALTETIX_Zone_Name.ToString, True, GetType(String), 200, DbFieldDefault.Parms, p_fieldDescription:="The name of the zone."))
			m_DbFields.Add(New DBField(Me.TableName, Fields.CALTETIX_Zone_Enable_Music_On_Hold.ToString, True, GetType(Boolean), 0, DbFieldDefault.Parms))
			m_DbFields.Add(New DBField(Me.TableName, Fields.CALTETIX_Zone_MCast_Address.ToString, False, GetType(String), 255, DbFieldDefault.Parms))
			m_DbFields.Add(New DBField(Me.TableName, Fields.CALTETIX_Zone_MCast_Port.ToString, False, GetType(Integer), 0, DbFieldDefault.Parms))
			m_DbFields.Add(New DBField(Me.TableName, Fields.CALTETIX_Zone_Music_On_Hold_File.ToString, False, GetType(String), 255, DbFieldDefault.Parms))
			m_DbFields.Add(New DBField(Me.TableName, Fields.CALTETIX_Zone_System_Default.ToString, False, GetType(Boolean), 0, DbFieldDefault.Parms))

			Return m_DbFields
		End Function

		ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
			Get
				If m_DbFields Is Nothing Then
					m_DbFields = GetFields()
				End If

				Return m_DbFields
			End Get
		End Property

		Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
			CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Me.Fn(Fields.GUID)})
			' This is a composite key. For example, two zones named "Main" under one SwitchGUID
			' break it, while "Main" under two different SwitchGUIDs is allowed.
			CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Me.Fn(Fields.SwitchGUID), Me.Fn(Fields.CALTETIX_Zone_Name)})
		End Sub

		Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
			' This is the only foreign key a zone has. It uses Data.Rule.None for delete and
			' update, so, as in ADO.NET, switch changes are not carried on to zone rows.
			Switch.RelateToGroupGUID(dsNew, TableName, Me.Fn(Fields.SwitchGUID), Data.Rule.None, Data.Rule.None)
		End Sub

		Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
		End Sub

		''' <summary>
		''' Default property: schema(Fields.CALTETIX_Zone_Name) returns that column's DBField,
		''' building the list on first use.
		''' </summary>
		Default Overloads ReadOnly Property DBFieldItem(WhichField As CALTETIXZone.Fields) As DBField
			Get
				Return DBFields(WhichField.ToString)
			End Get
		End Property

		''' <summary>
		''' For example, Fn(Fields.CALTETIX_Zone_Name, True) gives
		''' "CALTETIXZone.CALTETIX_Zone_Name", and without True it gives "CALTETIX_Zone_Name".
		''' </summary>
		Overloads ReadOnly Property Fn(WhichField As CALTETIXZone.Fields, Optional IncludeTableInName As Boolean = False) As String
			Get
				Dim pFieldName As String = WhichField.ToString
				If IncludeTableInName Then pFieldName = Me.TableName & "." & pFieldName
				Return pFieldName
			End Get
		End Property

		Public ReadOnly Property Description() As String
			Get
				Return "Sync from CALTETIX Zone"
			End Get
		End Property

		Public ReadOnly Property VisibleToUser() As Boolean
			Get
				Return True
			End Get
		End Property

		Friend Shared Sub RelateToGUID(p_dsNew As DataSet, p_TableToRelate As String, p_GUIDFieldToRelate As String, ByVal DeleteRule As Data.Rule, ByVal UpdateRule As Data.Rule)
			' The instance exists only to supply TableName and Fn inside a Shared method. The
			' caller's delete and update rules are passed through unchanged.
			Dim p As New CALTETIXZone
			CreateForeignKey(p_dsNew, p_TableToRelate, p.TableName, p_GUIDFieldToRelate, p.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
		End Sub

		Friend Shared Function GUIDRelationship() As Utilities.DBField.SchemaRelationship
			Dim p As New CALTETIXZone
			' Only the zone name goes with the GUID key, whereas CALTETIXAddress lists four
			' columns.
			Return New Utilities.DBField.SchemaRelationship(p, CALTETIXZone.Fields.GUID.ToString, New String() {CALTETIXZone.Fields.CALTETIX_Zone_Name.ToString})
		End Function
	End Class
End Namespace
