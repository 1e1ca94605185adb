' Defines the schema of a table that stores the SQL statements produced for a metadata file
' import, one row per statement, with its status, kind, rerun instance, execution order and
' runtime message. The column list is built lazily through DBFields and cached in m_DbFields. Fn
' turns each Fields member into its column name, and the constraint methods use those names
' against tables already present in the passed DataSet. Status and Query_Type get dropdowns driven
' by the SyntaxStatus and QueryType enums.
Imports Unique.CAFE
Imports Unique.CAFE.DBTool
Imports Unique.CUtil
Imports Unique.Meta.CutilCompare
Imports Unique.SQLCommon.SQLSelect
Imports Unique.Utilities
Imports Unique.Meta.DBSchema
Imports Unique.Meta.DBTool


Namespace Schema

	''' <summary>Schema Data for DB Changes</summary>
	Partial Public Class DbToolSQLSyntax
		Implements IClsDatabaseSchema
		Implements IClsDataDefinition


#Region "Metadata Properties"
		''' <summary>
		''' IsSystemTable is not set here, unlike the sibling schema classes, so the table keeps
		''' whatever default MetaSchemaProperties gives it.
		''' </summary>
		Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			Dim oRet As New MetaSchemaProperties
			oRet.ActionClass.Add("SystemMetadataMain")
			Return oRet
		End Function

		Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
			Get
				Return TblName
			End Get
		End Property

#End Region
#Region "Field Properties"
		Private Function GetFields() As DBFieldCollection
			m_DbFields = New DBFieldCollection
			m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), 0, 0))
			' Not required, so a row can exist without a parent import; when it is set, the
			' foreign key created in CreateForeignKeyConstraints applies.
			m_DbFields.Add(New DBField(TableName, Fields.MetaFileImportGUID.ToString, False, GetType(Guid), 0, DbFieldDefault.AppHardCoded, Nothing, Nothing, 0, "This is the SystemMetadataFileImport.Guid value to link to the parent import"))
			' Status and Query_Type are stored as Byte. Every value in SyntaxStatus and QueryType
			' must fit in 0 to 255 to be saved and shown in the dropdown.
			m_DbFields.Add(New DBField(TableName, Fields.Status.ToString, True, gettype(Byte), 0, DbFieldDefault.AppHardCoded, Nothing, Nothing, 0, "Query status.", False, New DBField.DropdownManagerClass(GetType(SyntaxStatus))))
			m_DbFields.Add(New DBField(TableName, Fields.Query_Type.ToString, True, gettype(Byte), 0, DbFieldDefault.AppHardCoded, Nothing, Nothing, 0, "Type of query syntax.", False, New DBField.DropdownManagerClass(GetType(QueryType))))
			' Byte column, so the run instance number cannot exceed 255.
			m_DbFields.Add(New DBField(TableName, Fields.Instance.ToString, True, gettype(Byte), 0, DbFieldDefault.AppHardCoded, Nothing, Nothing, 0, "Since the dbtool sometimes requires a rerun, this indicates the run instance."))
			' Short column, so statements can be ordered from -32768 to 32767; ties in RunOrder
			' are not prevented by any constraint here.
			m_DbFields.Add(New DBField(TableName, Fields.RunOrder.ToString, True, gettype(Short), 0, DbFieldDefault.AppHardCoded, Nothing, Nothing, 0, "SQL change syntax"))
			m_DbFields.Add(New DBField(TableName, Fields.Syntax.ToString, True, gettype(String), 0, DbFieldDefault.AppHardCoded, Nothing, Nothing, 0, "SQL change syntax"))
			' The only optional text column, left empty until a run produces a message.
			m_DbFields.Add(New DBField(TableName, Fields.Message.ToString, False, gettype(String), 0, DbFieldDefault.AppHardCoded, Nothing, Nothing, 0, "Runtime Message"))

			Return m_DbFields
		End Function

		Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
			Get
				If m_DbFields Is Nothing Then
					m_DbFields = GetFields()
				End If
				Return m_DbFields
			End Get
		End Property
#End Region

#Region "Foreign Key Relationships, Unique Constraints, and Indexes"
		Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
			' GUID is the only unique key; nothing stops two rows with the same import, instance
			' and RunOrder.
			ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
		End Sub
		Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
			' Links MetaFileImportGUID to the GUID column of SystemMetadataImportFile, with no
			' cascade on delete or update.
			SystemMetadataImportFile.RelateToGUID(dsNew, TableName, Fn(Fields.MetaFileImportGUID), Rule.None, Rule.None)
		End Sub
		''' <summary>
		''' No extra indexes are created for this table.
		''' </summary>
		Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
		End Sub
#End Region

#Region "Column Helper Properties"
		Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
			Get
				Return DBFields.Item(WhichField.ToString)
			End Get
		End Property
		Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
			Get
				Dim fldnm As String = WhichField.ToString
				If IncludeTableInName Then
					Return TableName & "." & fldnm
				End If
				Return fldnm
			End Get
		End Property
		Public ReadOnly Property Description As String
			Get
				Return "Table holding DB SQL changes related to meta schema file import"
			End Get
		End Property
		Public ReadOnly Property VisibleToUser As Boolean
			Get
				' Returns False, unlike the other schema classes here, so the table is flagged as
				' not user-visible.
				Return False
			End Get
		End Property
#End Region

		''' <summary>
		''' Columns are looked up by member name through ToString, so these names must match the
		''' column names exactly.
		''' </summary>
		Public Enum Fields
		    GUID
		    MetaFileImportGUID
		    Status
		    Query_Type
		    Instance
		    RunOrder
		    Syntax
		    Message
		End Enum
	End Class

End Namespace
