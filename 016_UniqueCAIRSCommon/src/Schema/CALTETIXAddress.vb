' Defines the CALTETIXAddress table for the schema framework: its columns, its metadata for switch
' sync and display, and the unique constraint, foreign keys and indexes it adds to a DataSet. The
' column list is built on the first read of DBFields and then kept in m_DbFields. Fn and the
' default indexer turn Fields members into column names, and every other member uses them.
' CreateTableConstraints and CreateIndexes read dsNew.Tables(TableName), so that table must
' already be in the DataSet when they run. The shared RelateToGUID and GUIDRelationship let
' another table's column point at this table's GUID.
Option Explicit On

Imports Unique.Meta
Imports Unique.Utilities.ADOMod
Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema
	''' <summary>
	''' Schema for the CALTETIXAddress table, which holds address records synced from a phone switch.
	''' Each row belongs to one switch through SwitchGUID.
	''' </summary>
	Public Class CALTETIXAddress
		Implements IClsDatabaseSchema, IClsDataDefinition


		''' <summary>
		''' Each member's ToString is used as the column name, so renaming a member renames the
		''' column everywhere Fn, the indexer or GetFields uses it.
		''' </summary>
		Public Enum Fields
			GUID
			SwitchGUID
			CALTETIX_Address_Type
			CALTETIX_Address_Number
			CALTETIX_Address_First_Name
			CALTETIX_Address_Last_Name
			CALTETIX_Address_Category
			CALTETIX_Address_Behavior
			CALTETIX_Address_Show_In_Phonebook
			CALTETIX_Address_Mailbox_Name
			CALTETIX_Address_Aware_In_IVR
			CALTETIX_Address_AA_Permissions
			CALTETIX_Address_Recording_Type
			CALTETIX_Address_Assigned
			CALTETIX_Address_Primary
			CALTETIXAddressPreferredUserGUID
			CALTETIXAddressActiveProfileGUID
		End Enum

		Public Const TblName As String = "CALTETIXAddress"

		Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			Dim props As New MetaSchemaProperties

			props.ActionClass.Add(TblName)
			' Relates address numbers to BilledAssignment rows by matching text in
			' Item_Number_or_Name, not by GUID. This link lives only in the metadata, and
			' CreateForeignKeyConstraints builds no DataSet key for it.
			props.CustomRelationshipList.Add(ForeignKeyDefinition.NewSingle(Me.TableName, Me.Fn(CALTETIXAddress.Fields.CALTETIX_Address_Number), "BilledAssignment", BilledAssignment.Fields.Item_Number_or_Name.ToString))
			' Pairs each address with SwitchSyncRequest rows whose SyncRecordGUID equals the
			' address's own GUID.
			props.CustomRelationshipList.Add(ForeignKeyDefinition.NewSingle(Me.TableName, Me.Fn(CALTETIXAddress.Fields.GUID), "SwitchSyncRequest", SwitchSyncRequest.Fields.SyncRecordGUID.ToString))
			props.PrimaryDisplayFieldList.Add(Me.Fn(CALTETIXAddress.Fields.CALTETIX_Address_Number))

			' Addresses take part in switch sync together with their child and association
			' records. The number and SwitchGUID are the fields sync needs, and SwitchGUID ties
			' the row to one switch.
			props.SwitchSyncProps.Included = True
			props.SwitchSyncProps.ChildIncluded = True
			props.SwitchSyncProps.AssociationIncluded = True
			props.SwitchSyncProps.FieldsNeededBySync.Add(Me.Fn(Fields.CALTETIX_Address_Number))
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
		''' Each call builds a new collection and also stores it in m_DbFields. DBFields calls this
		''' only while m_DbFields is Nothing, so normal reads build the list once. String columns
		''' carry lengths of 255 or 128. The integer type, category, behavior and recording-type
		''' columns get dropdowns built from the matching switch API enums.
		''' </summary>
		Private Function GetFields() As DBFieldCollection
			m_DbFields = New DBFieldCollection

			m_DbFields.Add(New DBField(Me.TableName, Fields.GUID.ToString, True, GetType(Guid)))
			m_DbFields.Add(New DBField(Me.TableName, Fields.SwitchGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.Parms, Switch.GUIDRelationship(Nothing), p_fieldDescription:="Relates to the cairs.net switch record that this data was synced under."))
			m_DbFields.Add(New DBField(Me.TableName, Fields.CALTETIX_Address_Type.ToString, True, GetType(Integer), 0, DbFieldDefault.Parms, p_dropdownClass:=New DBField.EnumDropdownManagerClass(Of Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.AddressType)))
			m_DbFields.Add(New DBField(Me.TableName, Fields.CALTETIX_Address_Number.ToString, True, GetType(String), 255, DbFieldDefault.Parms))
			m_DbFields.Add(New DBField(Me.TableName, Fields.CALTETIX_Address_First_Name.ToString, False, GetType(String), 128, DbFieldDefault.Parms))
			m_DbFields.Add(New DBField(Me.TableName, Fields.CALTETIX_Address_Last_Name.ToString, False, GetType(String), 128, DbFieldDefault.Parms))
			m_DbFields.Add(New DBField(Me.TableName, Fields.CALTETIX_Address_Category.ToString, True, GetType(Integer), 0, DbFieldDefault.Parms, p_dropdownClass:=New DBField.EnumDropdownManagerClass(Of Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.AddressCategory)))
			m_DbFields.Add(New DBField(Me.TableName, Fields.CALTETIX_Address_Behavior.ToString, True, GetType(Integer), 0, DbFieldDefault.Parms, p_dropdownClass:=New DBField.EnumDropdownManagerClass(Of Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.AddressBehavior)))
			m_DbFields.Add(New DBField(Me.TableName, Fields.CALTETIX_Address_Show_In_Phonebook.ToString, True, GetType(Boolean), 0, DbFieldDefault.Parms))
			m_DbFields.Add(New DBField(Me.TableName, Fields.CALTETIX_Address_Mailbox_Name.ToString, False, GetType(String), 255, DbFieldDefault.Parms))
			m_DbFields.Add(New DBField(Me.TableName, Fields.CALTETIX_Address_Aware_In_IVR.ToString, True, GetType(Boolean), 0, DbFieldDefault.Parms))
			' AA_Permissions is the only column here given DbFieldDefault.Zero instead of Parms,
			' and it has no dropdown.
			m_DbFields.Add(New DBField(Me.TableName, Fields.CALTETIX_Address_AA_Permissions.ToString, True, GetType(Integer), 0, DbFieldDefault.Zero))
			m_DbFields.Add(New DBField(Me.TableName, Fields.CALTETIX_Address_Recording_Type.ToString, True, GetType(Integer), 0, DbFieldDefault.Parms, p_dropdownClass:=New DBField.EnumDropdownManagerClass(Of Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.RecordingType)))
			m_DbFields.Add(New DBField(Me.TableName, Fields.CALTETIX_Address_Assigned.ToString, True, GetType(Boolean), 0, DbFieldDefault.Parms))
			m_DbFields.Add(New DBField(Me.TableName, Fields.CALTETIX_Address_Primary.ToString, True, GetType(Boolean), 0, DbFieldDefault.Parms))

			' One filter object is shared by both link columns below. It is keyed on SwitchGUID
			' with AllFieldsRequired, so lookups of the preferred user and the active profile are
			' filtered by this row's SwitchGUID.
			Dim pFilter As New DBField.SchemaRelationshipFilter(DBField.SchemaRelationshipFilter.FilterType.AllFieldsRequired, New String() {Me.Fn(Fields.SwitchGUID)})

			m_DbFields.Add(New DBField(Me.TableName, Fields.CALTETIXAddressPreferredUserGUID.ToString, False, GetType(Guid), 0, DbFieldDefault.Parms, p_schemaRelationship:=CALTETIXUser.GUIDRelationship, p_schemaRelationshipFilter:=pFilter))
			m_DbFields.Add(New DBField(Me.TableName, Fields.CALTETIXAddressActiveProfileGUID.ToString, False, GetType(Guid), 0, DbFieldDefault.Parms, p_schemaRelationship:=CALTETIXProfile.GUIDRelationship, p_schemaRelationshipFilter:=pFilter))

			Return m_DbFields
		End Function

		''' <summary>
		''' Lazy cache: the first read builds the list, and later reads return that same collection.
		''' </summary>
		ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
			Get
				If m_DbFields Is Nothing Then
					m_DbFields = GetFields()
				End If

				Return m_DbFields
			End Get
		End Property

		Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
			' Only GUID is made unique, so the same address number may appear on several rows,
			' whether under the same switch or different ones.
			CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Me.Fn(Fields.GUID)})
		End Sub

		Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
			' Every link passes Data.Rule.None for both delete and update. In ADO.NET this means
			' changes to a switch, profile or user row are not carried on to address rows.
			Switch.RelateToGroupGUID(dsNew, TableName, Me.Fn(Fields.SwitchGUID), Data.Rule.None, Data.Rule.None)
			CALTETIXProfile.RelateToGUID(dsNew, TableName, Me.Fn(Fields.CALTETIXAddressActiveProfileGUID), Data.Rule.None, Data.Rule.None)
			CALTETIXUser.RelateToGUID(dsNew, TableName, Me.Fn(Fields.CALTETIXAddressPreferredUserGUID), Data.Rule.None, Data.Rule.None)
		End Sub

		Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
			' These are non-unique because many addresses can share one profile or one preferred
			' user. They cover the two foreign-key columns from CreateForeignKeyConstraints that
			' have no constraint of their own.
			CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Me.Fn(Fields.CALTETIXAddressActiveProfileGUID)})
			CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Me.Fn(Fields.CALTETIXAddressPreferredUserGUID)})
		End Sub

		''' <summary>
		''' Default property: schema(Fields.GUID) returns the DBField named "GUID", and the lookup
		''' builds the field list first if it is not built yet.
		''' </summary>
		Default Overloads ReadOnly Property DBFieldItem(WhichField As CALTETIXAddress.Fields) As DBField
			Get
				Return DBFields(WhichField.ToString)
			End Get
		End Property

		''' <summary>
		''' For example, Fn(Fields.GUID, True) gives "CALTETIXAddress.GUID", and without True it gives
		''' "GUID".
		''' </summary>
		Overloads ReadOnly Property Fn(WhichField As CALTETIXAddress.Fields, Optional IncludeTableInName As Boolean = False) As String
			Get
				Dim pFieldName As String = WhichField.ToString
				If IncludeTableInName Then pFieldName = Me.TableName & "." & pFieldName
				Return pFieldName
			End Get
		End Property

		Public ReadOnly Property Description() As String
			Get
				Return "Sync with CALTETIX Address.  CALTETIX related table: Address"
			End Get
		End Property

		Public ReadOnly Property VisibleToUser() As Boolean
			Get
				Return True
			End Get
		End Property

		''' <summary>
		''' Links the named column of another table to CALTETIXAddress.GUID, using the caller's delete
		''' and update rules.
		''' </summary>
		Friend Shared Sub RelateToGUID(p_dsNew As DataSet, p_TableToRelate As String, p_GUIDFieldToRelate As String, ByVal DeleteRule As Data.Rule, ByVal UpdateRule As Data.Rule)
			' A throwaway instance is created only to read TableName and Fn, because a Shared
			' method has no Me.
			Dim p As New CALTETIXAddress
			CreateForeignKey(p_dsNew, p_TableToRelate, p.TableName, p_GUIDFieldToRelate, p.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
		End Sub

		Friend Shared Function GUIDRelationship() As Utilities.DBField.SchemaRelationship
			Dim p As New CALTETIXAddress
			' GUID is the key column. The number, first name, last name and mailbox name are the
			' extra columns given with the relationship.
			Return New Utilities.DBField.SchemaRelationship(p, CALTETIXAddress.Fields.GUID.ToString, New String() {CALTETIXAddress.Fields.CALTETIX_Address_Number.ToString, CALTETIXAddress.Fields.CALTETIX_Address_First_Name.ToString, CALTETIXAddress.Fields.CALTETIX_Address_Last_Name.ToString, CALTETIXAddress.Fields.CALTETIX_Address_Mailbox_Name.ToString})
		End Function
	End Class
End Namespace
