' Defines the database table that maps a billing account and an equipment/service type to the type
' of service to bill, and supplies the schema framework with its field list, constraints, foreign
' keys and indexes. DBFields builds the field collection through GetFields on first access and
' caches it. DBFieldItem reads through that cache, Fn reads DBFieldItem, and SQLJoin reads Fn, so
' every column name these helpers return comes from a field's PermName. The constraint,
' foreign-key and index routines each look up this table by TableName in the DataSet they are
' given, so that table must already be in it.
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.Meta.DBSchema

Namespace Schema
	Partial Public Class BillingAccountEquipmentServiceReimbursableAssociation : Implements IClsDatabaseSchema, IClsDataDefinition

		''' <summary>
		''' Tags the table with the BillingAccount action class; a new property object is built on
		''' each call.
		''' </summary>
		Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			Dim props As New MetaSchemaProperties
			props.ActionClass.Add("BillingAccount")
			Return props
		End Function

		Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
			Get
				Return TblName
			End Get
		End Property

		''' <summary>
		''' Replaces m_DbFields with a new collection and adds the columns in order. The three
		''' foreign-key columns take a null default and a description, and two of them also get a
		''' relationship from the related schema class.
		''' </summary>
		Private Function GetFields() As DBFieldCollection
			m_DbFields = New DBFieldCollection


			m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))

			m_DbFields.Add(New DBField(TableName, Fields.BillingAccountGUID.ToString, True, GetType(Guid),,DbFieldDefault.NullDefault,, p_fieldDescription:="The account that is associated to a call type and a reimbursable type."))

			m_DbFields.Add(New DBField(TableName, Fields.EquipmentServiceTypeGUID.ToString, True, GetType(Guid),,DbFieldDefault.NullDefault,EquipmentServiceType.GUIDRelationship(""), p_fieldDescription:="The call type that has a different type of service for the related account."))

			m_DbFields.Add(New DBField(TableName, Fields.TypeOfServiceGUID.ToString, True, GetType(Guid),,DbFieldDefault.NullDefault,TypeOfService.GUIDRelationship(), p_fieldDescription:="The type of service to use for this call type when this account gets billed."))

			Return m_DbFields
		End Function
	
		''' <summary>
		''' Builds the field list only while the cached collection is Nothing, so later calls return
		''' the same instance.
		''' </summary>
		Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
			Get
				If m_DbFields Is Nothing Then m_DbFields = GetFields()
				Return m_DbFields
			End Get
		End Property
		Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

			Dim args As New ADOMod.BuildConstraintArgs() ' Build arguments from dataset and table
			args.Table = dsNew.Tables(TableName)
			args.SetFieldsToIndex(New String() {Fn(Fields.GUID)})
			' Set unique constraints here. if a constraint is created outside of this one, then the Index must be included in the first Overridden constraint.
			args.FileGroup = "Billing"
			' Create the constraint
			ADOMod.CreateUNIQUEConstraint(args)
			' Makes the pair of account and equipment/service type unique, so an account holds at
			' most one override per type. A second row with the same account and type is rejected,
			' but the same type under a different account is allowed.
			ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.BillingAccountGUID),Fn(Fields.EquipmentServiceTypeGUID)})

		End Sub

		''' <summary>
		''' Deleting or updating a billing account cascades to its override rows. The
		''' type-of-service and equipment/service type links use Rule.None, so their changes are not
		''' carried over.
		''' </summary>
		Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

			BillingAccount.RelateToBillingAccount(dsNew, TableName, Fn(Fields.BillingAccountGUID), Data.Rule.Cascade, Data.Rule.Cascade)
			TypeOfService.RelateToGUID(dsNew, TableName, Fn(Fields.TypeOfServiceGUID), Data.Rule.None, Data.Rule.None)
			EquipmentServiceType.RelateToEquipmentServiceType(dsNew, TableName, Fn(Fields.EquipmentServiceTypeGUID), Data.Rule.None, Data.Rule.None)


		End Sub

		''' <summary>
		''' Adds a separate non-unique index on each of the three foreign-key columns.
		''' </summary>
		Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
			ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.BillingAccountGUID)})
			ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.EquipmentServiceTypeGUID)})
			ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.TypeOfServiceGUID)})

		End Sub

		''' <summary>
		''' Default property, so an instance can be indexed by a Fields value. It finds the field by
		''' the enum member's name.
		''' </summary>
		Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
			Get
				Return DBFields.Item(WhichField.ToString)
			End Get
		End Property


		''' <summary>
		''' Returns the stored column name. With IncludeTableInName set, the name is prefixed with
		''' the table name and a dot.
		''' </summary>
		Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
			Get
				Dim WorkingName As String = DBFieldItem(WhichField).PermName
				If IncludeTableInName Then WorkingName = TableName & "." & WorkingName
				Return WorkingName
			End Get
		End Property
		''' <summary>
		''' Joins the qualified column, the operator and the value with no added spaces or quoting,
		''' so the caller supplies both, for example " = " and a quoted literal.
		''' </summary>
		Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
			Dim sqlWhere As String = ""
			sqlWhere &= Fn(WhichField, True) & [Operator] & Value
			Return sqlWhere
		End Function

#Region "Table Description"
		Public ReadOnly Property Description() As String
			Get
				Return "Used to override the type of service for various equipment and service types for a specific account."
			End Get
		End Property
		Public ReadOnly Property VisibleToUser() As Boolean
			Get
				Return True
			End Get
		End Property
#End Region
		''' <summary>
		''' Member names double as the keys the fields were added under, so renaming one changes
		''' which field a lookup finds.
		''' </summary>
		Public Enum Fields
		    GUID
		    BillingAccountGUID
		    EquipmentServiceTypeGUID
		    TypeOfServiceGUID
		    BillingAccountTypeGuid
		End Enum
	End Class

End Namespace
