' Defines the schema for a table that holds funding documents, each linked to one billing account
' funding row. DBFields builds the two-column field list lazily through GetFields and caches it,
' and Fn and SQLJoin derive column names from it through DBFieldItem. Unique constraints on both
' columns mean each funding row can have at most one document. CreateIndexes adds nothing, and the
' table is flagged as not visible to users.
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Namespace Schema
	Partial Public Class FundingDocument : Implements IClsDatabaseSchema
		Implements IClsDataDefinition

		' This represents just a database RefTable with no particular form or function, besides:
		' connection to other tables upon which it is dependent
		' relationship to other tables which depend upon it

		' In an entity-relationship sense, it could be both an entity and a relationship, but within this scheme, it will always be an entity.

		Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			' Registers the table under both the BillingAccount and BillingAccountFunding action
			' classes.
			Dim props As New MetaSchemaProperties
			props.ActionClass.Add("BillingAccount")
			props.ActionClass.Add("BillingAccountFunding")
			Return props
		End Function

		Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
			Get
				Return TblName
			End Get
		End Property

		''' <summary>
		''' Rebuilds m_DbFields with the GUID column and the funding link column; the link column
		''' takes a null default.
		''' </summary>
		Private Function GetFields() As DBFieldCollection
			m_DbFields = New DBFieldCollection

			Dim db_NewField As DBField
			db_NewField = New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid))
			m_DbFields.Add(db_NewField)
			db_NewField = New DBField(TableName, Fields.BillingAccountFundingGUID.ToString, True, GetType(Guid),,DbFieldDefault.NullDefault, p_fieldDescription:="")
			m_DbFields.Add(db_NewField)

			Return m_DbFields
		End Function
		Public ReadOnly Property DBFields() As Unique.Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
			Get
				' Builds the field list only on first access and reuses it afterwards.
				If m_DbFields Is Nothing Then m_DbFields = GetFields()
				Return m_DbFields
			End Get
		End Property
		''' <summary>
		''' Making BillingAccountFundingGUID unique as well as GUID keeps the link one-to-one, so a
		''' second document for the same funding row is rejected.
		''' </summary>
		Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

			ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})

			ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.BillingAccountFundingGUID)})

		End Sub

		Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
			' Rule.None for both update and delete, so changes to the funding row do not propagate
			' here.
			BillingAccountFunding.RelateToAccountFunding(dsNew, TableName, Fn(Fields.BillingAccountFundingGUID), Data.Rule.None, Data.Rule.None)

		End Sub

		Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
		End Sub
		''' <summary>
		''' Default property that finds a field by the Fields member's name.
		''' </summary>
		Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
			Get
				Return DBFields.Item(WhichField.ToString)
			End Get
		End Property


		''' <summary>
		''' Returns the stored column name, prefixed with the table name and a dot when
		''' IncludeTableInName is set.
		''' </summary>
		Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
			Get
				Dim WorkingName As String = DBFieldItem(WhichField).PermName
				If IncludeTableInName Then WorkingName = TableName & "." & WorkingName
				Return WorkingName
			End Get
		End Property
		''' <summary>
		''' Concatenates the qualified column, operator and value as given, so spacing and quoting
		''' come from the caller.
		''' </summary>
		Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
			Dim sqlWhere As String = ""
			sqlWhere &= Fn(WhichField, True) & [Operator] & Value
			Return sqlWhere
		End Function
#Region "Table Description"
		Public ReadOnly Property VisibleToUser() As Boolean
			Get
				Return False
			End Get
		End Property
		Public ReadOnly Property Description() As String
			Get
				Return ""
			End Get
		End Property
#End Region
		Public Enum Fields
		    GUID
		    BillingAccountFundingGUID
		End Enum
	End Class
End Namespace
