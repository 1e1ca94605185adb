' Describes seven database tables as schema classes: a currency exchange rate type table tied to
' billing, a table of custom field names, and five tables recording which display fields are
' hidden or read-only at system, profile or user level. Each class builds its column list once, on
' the first read of DBFields, and names every column after a member of its Fields enum. Fn turns
' those enum members into the column names used for the unique constraints, foreign keys and
' indexes each class adds to a DataSet. The Create methods look up their own table in the DataSet
' by TableName, so that table must already be present when they run. Only CurrencyExchangeRateType
' links to another schema, through CurrencyExchangeRateMain's shared RelateToGUID and
' GUIDRelationship helpers, and it exposes the same pair of shared helpers so that other schemas
' can point at its GUID column.
Option Strict On
Option Explicit On

Imports Unique.Utilities
Imports Unique.CAIRS.APIBase.Schema
Imports Unique.Meta

Namespace Schema

	Partial Public Class CurrencyExchangeRateType
		Implements IClsDatabaseSchema, IClsDataDefinition


		''' <summary>
		''' Builds a new MetaSchemaProperties on each call and puts two action class names,
		''' BillingAccount and BillingReportConfiguration, in its ActionClass list.
		''' </summary>
		Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			Dim Ret As New Unique.Meta.DBSchema.MetaSchemaProperties()
			Ret.ActionClass.Add("BillingAccount")
			Ret.ActionClass.Add("BillingReportConfiguration")
			Return Ret
		End Function

		Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
			Get
				Return TblName
			End Get
		End Property

		''' <summary>
		''' Rebuilds the column list from scratch each time it runs, storing it in m_DbFields as
		''' well as returning it. Only the DBFields getter calls it, and only while that cache is
		''' Nothing, so the list is built once per instance.
		''' </summary>
		Private Function GetFields() As DBFieldCollection
			m_DbFields = New DBFieldCollection()

			' Column names come from ToString on the Fields enum, so renaming an enum member
			' renames the database column too. GUID uses DbFieldDefault.None, while the other two
			' columns use Required.
			m_DbFields.Add(New DBField([TableName], Fields.GUID.ToString(), True, GetType(Guid), , DbFieldDefault.None))
			m_DbFields.Add(New DBField([TableName], Fields.Exchange_Rate_Type.ToString(), True, GetType(String), 50, DbFieldDefault.Required, , , , "Identifies the type of exchange rate."))
			' The relationship from CurrencyExchangeRateMain.GUIDRelationship ties this column to
			' the main rate table's GUID. Its third argument is False, unlike every other column
			' in this file.
			m_DbFields.Add(New DBField([TableName], Fields.DefaultCurrencyExchangeRateMainGUID.ToString(), False, GetType(Guid), , DbFieldDefault.Required, CurrencyExchangeRateMain.GUIDRelationship(), , , "The default currency exchange rate to apply to new records when a record is associated with this exchange rate type."))


			Return m_DbFields
		End Function


		Public ReadOnly Property DBFields() As Unique.Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
			Get
				' Lazy cache: the first read builds the list, and later reads return the same
				' collection instance, so anything a caller adds to or changes in it stays with
				' this schema object.
				If m_DbFields Is Nothing Then m_DbFields = GetFields()
				Return m_DbFields
			End Get
		End Property

		''' <summary>
		''' Finds this table in dsNew by TableName, so dsNew must already contain it. GUID and
		''' Exchange_Rate_Type go to two separate calls, so each column is constrained on its own
		''' rather than as a pair.
		''' </summary>
		Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
			CreateUNIQUEConstraint(dsNew.Tables([TableName]), Fn(Fields.GUID))
			CreateUNIQUEConstraint(dsNew.Tables([TableName]), Fn(Fields.Exchange_Rate_Type))

		End Sub

		Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
			' The main rate schema supplies its own table name and GUID column, and this table is
			' the referencing side through DefaultCurrencyExchangeRateMainGUID. Rule.None is given
			' for both the delete and the update rule, so changes to parent rows are not cascaded
			' to rows here.
			CurrencyExchangeRateMain.RelateToGUID(dsNew, [TableName], Fn(Fields.DefaultCurrencyExchangeRateMainGUID), Rule.None, Rule.None)
		End Sub

		Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
			' A non-unique index on the foreign key column, since many rate types may point at the
			' same default main rate.
			CreateIndexNonUnique(dsNew.Tables([TableName]), Fn(Fields.DefaultCurrencyExchangeRateMainGUID))
		End Sub

		''' <summary>
		''' Default indexer: schema(Fields.GUID) looks the column up in DBFields by its enum name.
		''' Reading DBFields builds the list first if needed.
		''' </summary>
		Default Public ReadOnly Property DBFieldItem([WhichField] As Fields) As DBField
			Get
				Return DBFields([WhichField].ToString())
			End Get
		End Property

		''' <summary>
		''' Example: Fn(Fields.Exchange_Rate_Type) returns "Exchange_Rate_Type". With
		''' IncludeTableInName True, it returns TableName followed by ".Exchange_Rate_Type".
		''' </summary>
		Public ReadOnly Property Fn(WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As [String]
			Get
				Dim Ret As [String] = WhichField.[ToString]()
				If IncludeTableInName Then
					Ret = TableName & "." & Ret
				End If
				Return Ret
			End Get
		End Property

		Public ReadOnly Property Description() As String
			Get
				Return "Defines the type of exchange rate to use as a default for a record that is related to the billing process."
			End Get
		End Property
		''' <summary>
		''' True here, while every other schema in this file returns False.
		''' </summary>
		Public ReadOnly Property VisibleToUser() As Boolean
			Get
				Return True
			End Get
		End Property

		''' <summary>
		''' Shared helper for schemas that reference this table. A throwaway instance supplies
		''' TableName and the GUID column name, and the caller's table and column become the child
		''' side of the key. The empty string is passed straight through to CreateForeignKey.
		''' </summary>
		Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
			Dim MySchema As New CurrencyExchangeRateType()
			CreateForeignKey(p_dsNew, p_TableToRelate, MySchema.TableName, p_GUIDFieldToRelate, MySchema.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
		End Sub
		''' <summary>
		''' Pairs the GUID key column with Exchange_Rate_Type in a SchemaRelationship, ready to pass
		''' as the relationship argument of a DBField in a referencing schema. This class's own
		''' DefaultCurrencyExchangeRateMainGUID column uses
		''' CurrencyExchangeRateMain.GUIDRelationship the same way.
		''' </summary>
		Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
			Dim MySchema As New CurrencyExchangeRateType()
			Return New DBField.SchemaRelationship(MySchema, Fields.GUID.ToString(), Fields.Exchange_Rate_Type.ToString())
		End Function

		''' <summary>
		''' The spelling of each member fixes the column name returned by Fn and looked up by
		''' DBFieldItem, so changes here must match the database.
		''' </summary>
		Public Enum Fields
		    GUID
		    Exchange_Rate_Type
		    DefaultCurrencyExchangeRateMainGUID
		End Enum
	End Class

	Partial Public Class FrameworkFieldCustomName
		Implements IClsDatabaseSchema, IClsDataDefinition

		''' <summary>
		''' Copies the shared name-length constant into the instance's StandardNameLength; GetFields
		''' uses the same constant as the length of both name columns.
		''' </summary>
		Public Sub New()
			StandardNameLength = StandardNameLengthConst
		End Sub

		''' <summary>
		''' Lists this table under the SystemSettings action class, as all five display tables below
		''' do.
		''' </summary>
		Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			Dim Ret As New Unique.Meta.DBSchema.MetaSchemaProperties()
			Ret.ActionClass.Add("SystemSettings")
			Return Ret
		End Function

		Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
			Get
				Return TblName
			End Get
		End Property

		Private Function GetFields() As DBFieldCollection
			m_DbFields = New DBFieldCollection()
			' StandardFieldName and CustomFieldName are declared with the same length,
			' StandardNameLengthConst, and both use the Required default.
			m_DbFields.Add(New DBField([TableName], Fields.StandardFieldName.ToString(), True, GetType(String), StandardNameLengthConst, DbFieldDefault.Required, , , , "The standard name of the field."))
			m_DbFields.Add(New DBField([TableName], Fields.CustomFieldName.ToString(), True, GetType(String), StandardNameLengthConst, DbFieldDefault.Required, , , , "The custom name of the field."))
			Return m_DbFields
		End Function


		Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
			Get
				If m_DbFields Is Nothing Then m_DbFields = GetFields()
				Return m_DbFields
			End Get
		End Property

		Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
			' Only StandardFieldName is passed, so CustomFieldName values are not constrained
			' here.
			CreateUNIQUEConstraint(dsNew.Tables([TableName]), Fn(Fields.StandardFieldName))
		End Sub

		''' <summary>
		''' Left empty on purpose: this table has no foreign keys and no extra indexes.
		''' </summary>
		Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
		End Sub

		Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
		End Sub

		Default Public ReadOnly Property DBFieldItem([WhichField] As Fields) As DBField
			Get
				Return DBFields([WhichField].ToString())
			End Get
		End Property

		Public ReadOnly Property Fn(WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As [String]
			Get
				Dim Ret As [String] = WhichField.[ToString]()
				If IncludeTableInName Then
					Ret = TableName & "." & Ret
				End If
				Return Ret
			End Get
		End Property

		Public ReadOnly Property Description() As String
			Get
				Return "Keeps track of custom field names.  Applies only to framework business objects."
			End Get
		End Property
		Public ReadOnly Property VisibleToUser() As Boolean
			Get
				Return False
			End Get
		End Property

		Public Enum Fields
		    StandardFieldName
		    CustomFieldName
		End Enum
	End Class

	Partial Public Class FrameworkDisplayHiddenFieldSystem
		Implements IClsDatabaseSchema, IClsDataDefinition

		''' <summary>
		''' Same pattern as FrameworkFieldCustomName: DisplayKeyLength is set from
		''' DisplayKeyLengthConst, which also sets the length of the DisplayKey column.
		''' </summary>
		Public Sub New()
			DisplayKeyLength = DisplayKeyLengthConst
		End Sub

		Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			Dim Ret As New Unique.Meta.DBSchema.MetaSchemaProperties()
			Ret.ActionClass.Add("SystemSettings")
			Return Ret
		End Function

		Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
			Get
				Return TblName
			End Get
		End Property

		Private Function GetFields() As DBFieldCollection
			m_DbFields = New DBFieldCollection()
			' DisplayKey uses the shared constant length, while StandardFieldName is fixed at 150.
			' The four display tables that follow use the same two lengths.
			m_DbFields.Add(New DBField([TableName], Fields.DisplayKey.ToString(), True, GetType(String), DisplayKeyLengthConst, DbFieldDefault.Required, , , , "The display key of the class where the field is defined."))
			m_DbFields.Add(New DBField([TableName], Fields.StandardFieldName.ToString(), True, GetType(String), 150, DbFieldDefault.Required, , , , "The standard name of the hidden field."))
			Return m_DbFields
		End Function


		Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
			Get
				If m_DbFields Is Nothing Then m_DbFields = GetFields()
				Return m_DbFields
			End Get
		End Property

		Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
			' Both columns go to a single call, so the pair is constrained rather than each column
			' alone. A field name may therefore appear for many displays, but only once for each
			' display.
			CreateUNIQUEConstraint(dsNew.Tables([TableName]), Fn(Fields.DisplayKey), Fn(Fields.StandardFieldName))
		End Sub

		Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
		End Sub

		Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
		End Sub

		Default Public ReadOnly Property DBFieldItem([WhichField] As Fields) As DBField
			Get
				Return DBFields([WhichField].ToString())
			End Get
		End Property

		Public ReadOnly Property Fn(WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As [String]
			Get
				Dim Ret As [String] = WhichField.[ToString]()
				If IncludeTableInName Then
					Ret = TableName & "." & Ret
				End If
				Return Ret
			End Get
		End Property

		Public ReadOnly Property Description() As String
			Get
				Return "Keeps track of which fields are hidden in a display at a system level."
			End Get
		End Property
		Public ReadOnly Property VisibleToUser() As Boolean
			Get
				Return False
			End Get
		End Property

		''' <summary>
		''' DisplayKey and StandardFieldName carry the same names in every display table schema
		''' here, so the column names match across these tables.
		''' </summary>
		Public Enum Fields
		    DisplayKey
		    StandardFieldName
		End Enum
	End Class

	Partial Public Class FrameworkDisplayHiddenFieldProfile
		Implements IClsDatabaseSchema, IClsDataDefinition

		Public Sub New()
			DisplayKeyLength = DisplayKeyLengthConst
		End Sub

		Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			Dim Ret As New Unique.Meta.DBSchema.MetaSchemaProperties()
			Ret.ActionClass.Add("SystemSettings")
			Return Ret
		End Function

		Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
			Get
				Return TblName
			End Get
		End Property

		Private Function GetFields() As DBFieldCollection
			m_DbFields = New DBFieldCollection()
			m_DbFields.Add(New DBField([TableName], Fields.DisplayKey.ToString(), True, GetType(String), DisplayKeyLengthConst, DbFieldDefault.Required, , , , "The display key of the class where the field is defined."))
			m_DbFields.Add(New DBField([TableName], Fields.StandardFieldName.ToString(), True, GetType(String), 150, DbFieldDefault.Required, , , , "The standard name of the hidden field."))
			' ProfileGUID is a plain Guid column with no relationship argument, and
			' CreateForeignKeyConstraints adds no key for it.
			m_DbFields.Add(New DBField([TableName], Fields.ProfileGUID.ToString(), True, GetType(Guid), , DbFieldDefault.Required, , , , "References the profile that has the field hidden."))
			Return m_DbFields
		End Function


		Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
			Get
				If m_DbFields Is Nothing Then m_DbFields = GetFields()
				Return m_DbFields
			End Get
		End Property

		Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
			' All three columns form one constraint, so the same field in the same display can be
			' hidden for several profiles, once for each profile.
			CreateUNIQUEConstraint(dsNew.Tables([TableName]), Fn(Fields.DisplayKey), Fn(Fields.StandardFieldName), Fn(Fields.ProfileGUID))
		End Sub

		Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
		End Sub

		Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
		End Sub

		Default Public ReadOnly Property DBFieldItem([WhichField] As Fields) As DBField
			Get
				Return DBFields([WhichField].ToString())
			End Get
		End Property

		Public ReadOnly Property Fn(WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As [String]
			Get
				Dim Ret As [String] = WhichField.[ToString]()
				If IncludeTableInName Then
					Ret = TableName & "." & Ret
				End If
				Return Ret
			End Get
		End Property

		Public ReadOnly Property Description() As String
			Get
				Return "Keeps track of which fields are hidden in a display at a profile level."
			End Get
		End Property
		Public ReadOnly Property VisibleToUser() As Boolean
			Get
				Return False
			End Get
		End Property

		Public Enum Fields
		    DisplayKey
		    StandardFieldName
		    ProfileGUID
		End Enum
	End Class

	Partial Public Class FrameworkDisplayHiddenFieldUser
		Implements IClsDatabaseSchema, IClsDataDefinition

		Public Sub New()
			DisplayKeyLength = DisplayKeyLengthConst
		End Sub

		Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			Dim Ret As New Unique.Meta.DBSchema.MetaSchemaProperties()
			Ret.ActionClass.Add("SystemSettings")
			Return Ret
		End Function

		Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
			Get
				Return TblName
			End Get
		End Property

		Private Function GetFields() As DBFieldCollection
			m_DbFields = New DBFieldCollection()
			m_DbFields.Add(New DBField([TableName], Fields.DisplayKey.ToString(), True, GetType(String), DisplayKeyLengthConst, DbFieldDefault.Required, , , , "The display key of the class where the field is defined."))
			m_DbFields.Add(New DBField([TableName], Fields.StandardFieldName.ToString(), True, GetType(String), 150, DbFieldDefault.Required, , , , "The standard name of the hidden field."))
			' UserGUID, like ProfileGUID in the profile table, has no relationship argument and no
			' foreign key.
			m_DbFields.Add(New DBField([TableName], Fields.UserGUID.ToString(), True, GetType(Guid), , DbFieldDefault.Required, , , , "References the user that has the field hidden."))
			Return m_DbFields
		End Function


		Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
			Get
				If m_DbFields Is Nothing Then m_DbFields = GetFields()
				Return m_DbFields
			End Get
		End Property

		Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
			CreateUNIQUEConstraint(dsNew.Tables([TableName]), Fn(Fields.DisplayKey), Fn(Fields.StandardFieldName))
		End Sub

		Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
		End Sub

		Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
		End Sub

		Default Public ReadOnly Property DBFieldItem([WhichField] As Fields) As DBField
			Get
				Return DBFields([WhichField].ToString())
			End Get
		End Property

		''' <summary>
		''' Returns the bare enum name unless IncludeTableInName is True; for example,
		''' Fn(Fields.UserGUID, True) gives TableName followed by ".UserGUID".
		''' </summary>
		Public ReadOnly Property Fn(WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As [String]
			Get
				Dim Ret As [String] = WhichField.[ToString]()
				If IncludeTableInName Then
					Ret = TableName & "." & Ret
				End If
				Return Ret
			End Get
		End Property

		Public ReadOnly Property Description() As String
			Get
				Return "Keeps track of which fields are hidden in a display at a user level."
			End Get
		End Property
		Public ReadOnly Property VisibleToUser() As Boolean
			Get
				Return False
			End Get
		End Property

		Public Enum Fields
		    DisplayKey
		    StandardFieldName
		    UserGUID
		End Enum
	End Class

	Partial Public Class FrameworkDisplayReadOnlyFieldProfile
		Implements IClsDatabaseSchema, IClsDataDefinition

		Public Sub New()
			DisplayKeyLength = DisplayKeyLengthConst
		End Sub

		Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			Dim Ret As New Unique.Meta.DBSchema.MetaSchemaProperties()
			Ret.ActionClass.Add("SystemSettings")
			Return Ret
		End Function

		Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
			Get
				Return TblName
			End Get
		End Property

		Private Function GetFields() As DBFieldCollection
			m_DbFields = New DBFieldCollection()
			' Same three columns as the hidden-field profile table; only the table name and the
			' column descriptions differ, marking fields read-only rather than hidden.
			m_DbFields.Add(New DBField([TableName], Fields.DisplayKey.ToString(), True, GetType(String), DisplayKeyLengthConst, DbFieldDefault.Required, , , , "The display key of the class where the field is defined."))
			m_DbFields.Add(New DBField([TableName], Fields.StandardFieldName.ToString(), True, GetType(String), 150, DbFieldDefault.Required, , , , "The standard name of the ReadOnly field."))
			m_DbFields.Add(New DBField([TableName], Fields.ProfileGUID.ToString(), True, GetType(Guid), , DbFieldDefault.Required, , , , "References the profile that has the field ReadOnly."))
			Return m_DbFields
		End Function


		Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
			Get
				If m_DbFields Is Nothing Then m_DbFields = GetFields()
				Return m_DbFields
			End Get
		End Property

		Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
			CreateUNIQUEConstraint(dsNew.Tables([TableName]), Fn(Fields.DisplayKey), Fn(Fields.StandardFieldName))
		End Sub

		Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
		End Sub

		Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
		End Sub

		''' <summary>
		''' Every Fields member is added in GetFields, so a lookup through this indexer always names
		''' an existing column.
		''' </summary>
		Default Public ReadOnly Property DBFieldItem([WhichField] As Fields) As DBField
			Get
				Return DBFields([WhichField].ToString())
			End Get
		End Property

		Public ReadOnly Property Fn(WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As [String]
			Get
				Dim Ret As [String] = WhichField.[ToString]()
				If IncludeTableInName Then
					Ret = TableName & "." & Ret
				End If
				Return Ret
			End Get
		End Property

		Public ReadOnly Property Description() As String
			Get
				Return "Keeps track of which fields are read-only in a display at a profile level."
			End Get
		End Property
		Public ReadOnly Property VisibleToUser() As Boolean
			Get
				Return False
			End Get
		End Property

		Public Enum Fields
		    DisplayKey
		    StandardFieldName
		    ProfileGUID
		End Enum
	End Class

	Partial Public Class FrameworkDisplayReadOnlyFieldUser
		Implements IClsDatabaseSchema, IClsDataDefinition

		Public Sub New()
			DisplayKeyLength = DisplayKeyLengthConst
		End Sub

		Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			Dim Ret As New Unique.Meta.DBSchema.MetaSchemaProperties()
			Ret.ActionClass.Add("SystemSettings")
			Return Ret
		End Function

		Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
			Get
				Return TblName
			End Get
		End Property

		Private Function GetFields() As DBFieldCollection
			m_DbFields = New DBFieldCollection()
			' The same DBField arguments as the other display tables, written one per line: table,
			' column name, True, type, length, Required default, three omitted optional arguments,
			' then the description.
			m_DbFields.Add(New DBField(
				   [TableName],
				   Fields.DisplayKey.ToString(),
				   True,
				   GetType(String),
				   DisplayKeyLengthConst,
				   DbFieldDefault.Required,
				   ,
				   ,
				   ,
				   "The display key of the class where the field is defined."
			   ))
			m_DbFields.Add(New DBField(
				   [TableName],
				   Fields.StandardFieldName.ToString(),
				   True,
				   GetType(String),
				   150,
				   DbFieldDefault.Required,
				   ,
				   ,
				   ,
				   "The standard name of the ReadOnly field."
			   ))
			' The Guid column passes no length, leaving that optional argument at its default, as
			' the GUID columns in the classes above do.
			m_DbFields.Add(New DBField(
				   [TableName],
				   Fields.UserGUID.ToString(),
				   True,
				   GetType(Guid),
				   ,
				   DbFieldDefault.Required,
				   ,
				   ,
				   ,
				   "References the user that has the field ReadOnly."
			   ))
			Return m_DbFields
		End Function


		Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
			Get
				If m_DbFields Is Nothing Then m_DbFields = GetFields()
				Return m_DbFields
			End Get
		End Property

		Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
			CreateUNIQUEConstraint(dsNew.Tables([TableName]), Fn(Fields.DisplayKey), Fn(Fields.StandardFieldName))
		End Sub

		Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
		End Sub

		Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
		End Sub

		Default Public ReadOnly Property DBFieldItem([WhichField] As Fields) As DBField
			Get
				Return DBFields([WhichField].ToString())
			End Get
		End Property

		Public ReadOnly Property Fn(WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As [String]
			Get
				Dim Ret As [String] = WhichField.[ToString]()
				If IncludeTableInName Then
					Ret = TableName & "." & Ret
				End If
				Return Ret
			End Get
		End Property

		Public ReadOnly Property Description() As String
			Get
				Return "Keeps track of which fields are read-only in a display at a user level."
			End Get
		End Property
		Public ReadOnly Property VisibleToUser() As Boolean
			Get
				Return False
			End Get
		End Property

		''' <summary>
		''' Three members, each with a matching column added in GetFields. The default indexer and
		''' Fn rely on that one-to-one match.
		''' </summary>
		Public Enum Fields
		    DisplayKey
		    StandardFieldName
		    UserGUID
		End Enum
	End Class

End Namespace
