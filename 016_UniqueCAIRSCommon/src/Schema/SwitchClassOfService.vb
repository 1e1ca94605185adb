' Defines the schema for class-of-service codes kept per switch. Each row belongs to one switch
' and holds a code of up to 50 characters that is unique within that switch, plus an optional
' description and an optional link to a common name in ClassOfServiceName. As in that class,
' DBFields builds the field list once and caches it, and Fn, DBFieldItem and SQLJoin resolve
' Fields members through that cache. The schema methods add unique constraints, foreign keys to
' the switch and name tables, and indexes on those two links. Shared helpers let other schemas
' reference this table by GUID alone or by GUID and switch together, and the nested dropdown class
' lists one switch's codes.
Imports Unique.Utilities

Namespace Schema
	Partial Public Class SwitchClassOfService
		Implements IClsDatabaseSchema, Utilities.IClsDataDefinition

		Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
			Dim metaProps As New Unique.Meta.DBSchema.MetaSchemaProperties
			metaProps.ActionClass.Add("Switch")
			Return metaProps
		End Function

		Public ReadOnly Property TableName As String Implements Utilities.IClsDataDefinition.TableOrViewName
			Get
				Return TblName
			End Get
		End Property

		''' <summary>
		''' SwitchGUID carries a relationship to the switch table and NameGuid one to
		''' ClassOfServiceName; Description allows 127 characters.
		''' </summary>
		Private Function GetFields() As DBFieldCollection
			m_DbFields = New DBFieldCollection
			m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), 0, DbFieldDefault.NewGuid, Nothing, Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, False, Nothing, Nothing))
			m_DbFields.Add(New DBField(TableName, Fields.SwitchGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.None, Switch.GUIDRelationship(Nothing), Nothing, DBField.SqlAggregateType.None, "Identifies the Switch.", False, Nothing, False, Nothing, Nothing))
			m_DbFields.Add(New DBField(TableName, Fields.Class_Of_Service.ToString, True, GetType(String), 50, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.None, "", False, Nothing, False, Nothing, Nothing))
			m_DbFields.Add(New DBField(TableName, Fields.Description.ToString, False, GetType(String), 127, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.None, "", False, Nothing, False, Nothing, Nothing))
			m_DbFields.Add(New DBField(TableName, Fields.NameGuid.ToString, False, GetType(Guid), 0, DbFieldDefault.None, ClassOfServiceName.GUIDRelationship(), Nothing, DBField.SqlAggregateType.None, "A reference to the common name for this class of service.", False, Nothing, False, Nothing, Nothing))
			Return m_DbFields
		End Function

		Public ReadOnly Property DBFields As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
			Get
				If m_DbFields Is Nothing Then m_DbFields = GetFields()
				Return m_DbFields
			End Get
		End Property

		Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
			' The three unique constraints cover the GUID alone, the GUID with SwitchGUID, and
			' SwitchGUID with Class_Of_Service. The second gives the two-column key that the
			' multi-key RelateToCOSGuid points at. The third lets a code appear once per switch
			' but repeat across switches.
			Call ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
			Call ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID), Fn(Fields.SwitchGUID)})
			Call ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.SwitchGUID), Fn(Fields.Class_Of_Service)})
		End Sub

		Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
			' Cascade on both rules carries deletes and key changes of a switch to its rows here;
			' the name link passes None, so changes to a common name are not pushed to rows that
			' reference it.
			Call Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID), Rule.Cascade, Rule.Cascade)
			Call ClassOfServiceName.RelateToNameGuid(dsNew, TableName, Fn(Fields.NameGuid), Rule.None, Rule.None)
		End Sub

		Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
			' Non-unique indexes on both link columns, since many rows may share one switch or one
			' common name.
			Call ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.SwitchGUID)})
			Call ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.NameGuid)})
		End Sub

		Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
			Get
				Return DBFields(WhichField.ToString)
			End Get
		End Property

		Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
			Get
				Dim fieldName As String = DBFieldItem(WhichField).PermName
				If IncludeTableInName Then fieldName = TableName & "." & fieldName
				Return fieldName
			End Get
		End Property

		Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
			Return Fn(WhichField, True) & [Operator] & Value
		End Function

		''' <summary>
		''' Links two columns of the caller's table to GUID and SwitchGUID here, so a reference must
		''' match both the class of service and its switch; the two arrays pair up by position.
		''' </summary>
		Friend Shared Sub RelateToCOSGuid(p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_COSGuidFieldToRelate As String, ByVal p_switchGUIDFieldToRelate As String, Optional ByVal deleteRule As Rule = Rule.None,
		 Optional ByVal updateRule As Rule = Rule.None)
			Dim coschema As New SwitchClassOfService
			Call ADOMod.CreateForeignKeyMultipleKeys(p_dsNew,
				p_TableToRelate, coschema.TableName,
				{
					p_COSGuidFieldToRelate,
					p_switchGUIDFieldToRelate
				},
			 {
				 coschema.Fn(Fields.GUID),
				 coschema.Fn(Fields.SwitchGUID)
			 },
				deleteRule, "", updateRule)
		End Sub

		''' <summary>
		''' Single-column form that references only the GUID, without tying the reference to a
		''' switch.
		''' </summary>
		Friend Shared Sub RelateToCOSGuid(p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_COSGuidFieldToRelate As String, Optional ByVal deleteRule As Rule = Rule.None,
	Optional ByVal updateRule As Rule = Rule.None)
			Dim coschema As New SwitchClassOfService

			Call ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, coschema.TableName, p_COSGuidFieldToRelate, coschema.Fn(Fields.GUID), deleteRule, "", updateRule)
		End Sub

		''' <summary>
		''' An empty customFieldName leaves CustomTranslatedFieldName untouched; any other text is
		''' stored on the relationship, which lists Class_Of_Service and NameGuid as related fields.
		''' </summary>
		Friend Shared Function GUIDRelationship(Optional ByVal customFieldName As String = "") As DBField.SchemaRelationship
			Dim m_clsSwitchCOS As New SwitchClassOfService
			Dim schema As DBField.SchemaRelationship
			schema = New DBField.SchemaRelationship(m_clsSwitchCOS, SwitchClassOfService.Fields.GUID.ToString, {SwitchClassOfService.Fields.Class_Of_Service.ToString, SwitchClassOfService.Fields.NameGuid.ToString})
			If customFieldName <> "" Then
				schema.CustomTranslatedFieldName = customFieldName
			End If
			Return schema
		End Function

		Public ReadOnly Property VisibleToUser As Boolean
			Get
				Return True
			End Get
		End Property

		Public ReadOnly Property Description As String
			Get
				Return ""
			End Get
		End Property

		''' <summary>
		''' Supplies dropdown rows for AuthorizationCode's SwitchCOSGuid column, limited to the
		''' classes of service of one switch.
		''' </summary>
		Friend Class DropdownCOS
			Inherits DBField.DropdownManagerClass
			Public Sub New(p_sch As IClsDatabaseSchema)
				m_hasCustomDropdown = True
			End Sub
			''' <summary>
			''' Returns Nothing for any other column, or when a DataTable or DataSet in the model
			''' state lacks a SwitchGUID column; otherwise the table has ValueKEY and DataVALUE
			''' columns.
			''' </summary>
			Public Overrides Function CustomDropdown(dropArgs As DBField.CustomDropdownArgs) As DataTable
				Dim failure, dataToGrab As String
				Select Case dropArgs.DataColumnForDropdown.ColumnName
					Case AuthorizationCode.Fields.SwitchCOSGuid.ToString
						failure = SwitchClassOfService.TblName
						dataToGrab = SwitchClassOfService.Fields.Class_Of_Service.ToString
					Case Else
						Return Nothing
				End Select
				Dim switchGuid, cosGuid As Guid
				' The switch comes from the first source that gives a non-empty GUID, in this
				' order: Ambiguous_GUID, SwitchGUID, row 0 of DataTable, then row 0 of the first
				' table in DataSet.
				If dropArgs.ModelState.HashTable.Contains("Ambiguous_GUID") Then
					switchGuid = CType(dropArgs.ModelState.HashTable.Item("Ambiguous_GUID"), Guid)
				End If
				If dropArgs.ModelState.HashTable.Contains("SwitchGUID") Then
					If switchGuid = Guid.Empty Then
						switchGuid = CType(dropArgs.ModelState.HashTable.Item("SwitchGUID"), Guid)
					End If
				End If
				If dropArgs.ModelState.HashTable.Contains("DataTable") Then
					If switchGuid = Guid.Empty Then
						Dim hashTable As DataTable = dropArgs.ModelState.HashTable.Item("DataTable")
						If hashTable.Columns.Contains("SwitchGUID") = True Then
							' An empty table or a DBNull in row 0 leaves switchGuid empty, so the
							' DataSet source is still tried.
							If hashTable.Rows.Count > 0 Then
								If hashTable.Rows(0).Item(SetMain.Fields.SwitchGUID.ToString) IsNot System.DBNull.Value Then
									switchGuid = CType(hashTable.Rows(0).Item("SwitchGUID"), Guid)
								End If
							End If
						Else
							Return Nothing
						End If
					End If
				End If
				If dropArgs.ModelState.HashTable.Contains("DataSet") Then
					If switchGuid = Guid.Empty Then
						Dim hashDataset As DataSet = dropArgs.ModelState.HashTable.Item("DataSet")

						If hashDataset.Tables.Count > 0 Then
							'I cannot tell which Level, they are all Original values, so just pick a column that is the same and key off that.
							Dim hashTable As DataTable = hashDataset.Tables.Item(0)
							If hashTable.Columns.Contains("SwitchGUID") = True Then
								If hashTable.Rows.Count > 0 Then
									If hashTable.Rows.Item(0).Item("SwitchGUID") IsNot System.DBNull.Value Then
										' Only this path also reads a class-of-service value, from
										' the row's AuthorizationCode ClassOfServiceGUID column;
										' that value later narrows the search by NameGuid.
										switchGuid = GuidHelper.ObjectToGuid(hashTable.Rows.Item(0).Item("SwitchGUID"))
										Dim auth As New AuthorizationCode
										cosGuid = GuidHelper.ObjectToGuid(hashTable.Rows.Item(0).Item(auth.Fn(AuthorizationCode.Fields.ClassOfServiceGUID)))
									End If
								End If
							Else
								Return Nothing
							End If
						End If
					End If
				End If

				Dim cos As New SwitchClassOfService
				Dim searchGroup As Unique.Utilities.Search.Group = New Unique.Utilities.Search.Group(Search.SearchOperator.[AND])
				' If no source gave a switch, this filter compares SwitchGUID with Guid.Empty.
				searchGroup.AddItemToSearch(New Search.Item(cos.Fn(SwitchClassOfService.Fields.SwitchGUID), "=", CObj(switchGuid), DbType.Guid, "", Search.SimpleSqlFunctionType.None))
				If cosGuid <> System.Guid.Empty Then
					searchGroup.AddItemToSearch(New Search.Item(cos.Fn(SwitchClassOfService.Fields.NameGuid), "=", CObj(cosGuid), DbType.Guid, "", Search.SimpleSqlFunctionType.None))
				End If
				' Selects GUID and the Class_Of_Service column from the table name held in
				' failure; the filter is supplied separately through the search group.
				Dim selectString As String = String.Format("SELECT [{0}], [{1}] FROM {2}", "GUID", dataToGrab, failure)

				Dim fillTableArgs As New DBField.DropdownManagerClass.FillTableArgs
				With fillTableArgs
					.SearchGroup = searchGroup
					.SelectFromClause = selectString
				End With
				Dim returnDS As DataTable = dropArgs.FillTablePointer(fillTableArgs)
				' Renamed so the caller gets the key as ValueKEY and the display text as
				' DataVALUE.
				returnDS.Columns("GUID").ColumnName = "ValueKEY"
				returnDS.Columns(dataToGrab).ColumnName = "DataVALUE"
				Return returnDS
			End Function
		End Class


		Public Enum Fields
		    GUID
		    SwitchGUID
		    Class_Of_Service
		    Description
		    NameGuid
		    ValueKey
		    Name
		    ClassOfServiceLevel
		End Enum
	End Class
End Namespace
