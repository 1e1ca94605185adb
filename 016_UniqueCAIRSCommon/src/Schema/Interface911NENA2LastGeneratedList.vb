' Describes the table that stores a snapshot of the last generated 911 NENA2 list: its columns,
' its unique key, its cascading link to the Interface911 table and its directory-line index. The
' Fields enum is the single source of names: GetFields builds each DBField from an enum member's
' ToString, and the default indexer looks fields up by that same string. Fn and SQLJoin turn an
' enum member into a column name through that indexer, so DBFields is built lazily on first use.
' The three Create methods expect dsNew to already hold a table named TableName.
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod

Namespace Schema
	''' <summary>
	''' Snapshot of the last generated 911 NENA2 format list.
	''' </summary>
	Partial Public Class Interface911NENA2LastGeneratedList
		Implements IClsDatabaseSchema
		Implements IClsDataDefinition

		''' <summary>
		''' Builds a new MetaSchemaProperties on every call with one ActionClass entry,
		''' "SwitchSyncProject"; nothing is cached between calls.
		''' </summary>
		Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			Dim MetaProperties As New Meta.DBSchema.MetaSchemaProperties()

			MetaProperties.ActionClass.Add("SwitchSyncProject")
			Return MetaProperties
		End Function

#Region "Database Structure"
		''' <summary>
		''' Base Name of the Table. Should use in all SQL Statements and on every form that makes use of this table.
		''' </summary>
		Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
			Get
				' Every DBField, constraint, index and table-qualified column name in this class
				' is built from this one value.
				Return TblName
			End Get
		End Property

		''' <summary>
		''' Fields that we created in this table.
		''' </summary>
		Private Function GetFields() As DBFieldCollection
			' Assigns m_DbFields itself and also returns it, so DBFields ends up holding this same
			' collection; calling GetFields again discards the earlier collection and builds a new
			' one.
			m_DbFields = New DBFieldCollection
			With m_DbFields
				' The third argument is True only for the three Guid columns and False for every
				' NENA2 text column; GUID alone is added without the LastValue default.
				.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
				.Add(New DBField(TableName, Fields.Interface911GUID.ToString, True, GetType(System.Guid), , DbFieldDefault.LastValue, , , , "Template911 GUID"))
				.Add(New DBField(TableName, Fields.DirectoryLineGUID.ToString, True, GetType(System.Guid), , DbFieldDefault.LastValue, , , , "Provides unique identifier for directory numbers in case there are multiple listings."))
				' The text lengths from Function_Code through Reserved add up to 511 characters
				' (1+3+7+10+... ending with 156), so changing any length changes that total.
				.Add(New DBField(TableName, Fields.Function_Code.ToString, False, GetType(System.String), 1, DbFieldDefault.LastValue, , , , "Provides NENA2 Function_Code field"))
				.Add(New DBField(TableName, Fields.NPA.ToString, False, GetType(System.String), 3, DbFieldDefault.LastValue, , , , "Provides NENA2 NPA field"))
				.Add(New DBField(TableName, Fields.Calling_Number.ToString, False, GetType(System.String), 7, DbFieldDefault.LastValue, , , , "Provides NENA2 Calling_Number field"))
				.Add(New DBField(TableName, Fields.House_Number.ToString, False, GetType(System.String), 10, DbFieldDefault.LastValue, , , , "Provides NENA2 House_Number field"))
				.Add(New DBField(TableName, Fields.House_Suffix.ToString, False, GetType(System.String), 4, DbFieldDefault.LastValue, , , , "Provides NENA2 House_Suffix field"))
				.Add(New DBField(TableName, Fields.Prefix_Directional.ToString, False, GetType(System.String), 2, DbFieldDefault.LastValue, , , , "Provides NENA2 Prefix_Directional field"))
				.Add(New DBField(TableName, Fields.Street_Name.ToString, False, GetType(System.String), 60, DbFieldDefault.LastValue, , , , "Provides NENA2 Street_Name field"))
				.Add(New DBField(TableName, Fields.Street_Suffix.ToString, False, GetType(System.String), 4, DbFieldDefault.LastValue, , , , "Provides NENA2 Street_Suffix field"))
				.Add(New DBField(TableName, Fields.Post_Directional.ToString, False, GetType(System.String), 2, DbFieldDefault.LastValue, , , , "Provides NENA2 Post_Directional field"))
				.Add(New DBField(TableName, Fields.Community_Name.ToString, False, GetType(System.String), 32, DbFieldDefault.LastValue, , , , "Provides NENA2 Community_Name field"))
				.Add(New DBField(TableName, Fields.State.ToString, False, GetType(System.String), 2, DbFieldDefault.LastValue, , , , "Provides NENA2 State field"))
				.Add(New DBField(TableName, Fields.Location.ToString, False, GetType(System.String), 60, DbFieldDefault.LastValue, , , , "Provides NENA2 Location field"))
				.Add(New DBField(TableName, Fields.Customer_Name.ToString, False, GetType(System.String), 32, DbFieldDefault.LastValue, , , , "Provides NENA2 Customer_Name field"))
				.Add(New DBField(TableName, Fields.Class_Of_Service.ToString, False, GetType(System.String), 1, DbFieldDefault.LastValue, , , , "Provides NENA2 Class_Of_Service field"))
				.Add(New DBField(TableName, Fields.Type_Of_Service.ToString, False, GetType(System.String), 1, DbFieldDefault.LastValue, , , , "Provides NENA2 Type_Of_Service field"))
				.Add(New DBField(TableName, Fields.Exchange.ToString, False, GetType(System.String), 4, DbFieldDefault.LastValue, , , , "Provides NENA2 Exchange field"))
				.Add(New DBField(TableName, Fields.ESN.ToString, False, GetType(System.String), 5, DbFieldDefault.LastValue, , , , "Provides NENA2 ESN field"))
				.Add(New DBField(TableName, Fields.Main_NPA.ToString, False, GetType(System.String), 3, DbFieldDefault.LastValue, , , , "Provides NENA2 Main_NPA field"))
				.Add(New DBField(TableName, Fields.Main_Number.ToString, False, GetType(System.String), 7, DbFieldDefault.LastValue, , , , "Provides NENA2 Main_Number field"))
				.Add(New DBField(TableName, Fields.Order_Number.ToString, False, GetType(System.String), 10, DbFieldDefault.LastValue, , , , "Provides NENA2 Order_Number field"))
				' Extract_Date is kept as a 6-character string, not as a date type, so callers
				' must supply it already formatted.
				.Add(New DBField(TableName, Fields.Extract_Date.ToString, False, GetType(System.String), 6, DbFieldDefault.LastValue, , , , "Provides NENA2 Extract_Date field"))
				.Add(New DBField(TableName, Fields.County_ID.ToString, False, GetType(System.String), 4, DbFieldDefault.LastValue, , , , "Provides NENA2 County_ID field"))
				.Add(New DBField(TableName, Fields.Company_ID.ToString, False, GetType(System.String), 5, DbFieldDefault.LastValue, , , , "Provides NENA2 Company_ID field"))
				.Add(New DBField(TableName, Fields.Source_ID.ToString, False, GetType(System.String), 1, DbFieldDefault.LastValue, , , , "Provides NENA2 Source_ID field"))
				.Add(New DBField(TableName, Fields.Zip_Code.ToString, False, GetType(System.String), 5, DbFieldDefault.LastValue, , , , "Provides NENA2 Zip_Code field"))
				.Add(New DBField(TableName, Fields.Zip_4.ToString, False, GetType(System.String), 4, DbFieldDefault.LastValue, , , , "Provides NENA2 Zip_4 field"))
				.Add(New DBField(TableName, Fields.General_Use.ToString, False, GetType(System.String), 11, DbFieldDefault.LastValue, , , , "Provides NENA2 General_Use field"))
				.Add(New DBField(TableName, Fields.Customer_Code.ToString, False, GetType(System.String), 3, DbFieldDefault.LastValue, , , , "Provides NENA2 Customer_Code field"))
				.Add(New DBField(TableName, Fields.Comments.ToString, False, GetType(System.String), 30, DbFieldDefault.LastValue, , , , "Provides NENA2 Comments field"))
				.Add(New DBField(TableName, Fields.X_Coord.ToString, False, GetType(System.String), 9, DbFieldDefault.LastValue, , , , "Provides NENA2 X_Coord field"))
				.Add(New DBField(TableName, Fields.Y_Coord.ToString, False, GetType(System.String), 9, DbFieldDefault.LastValue, , , , "Provides NENA2 Y_Coord field"))
				.Add(New DBField(TableName, Fields.Z_Coord.ToString, False, GetType(System.String), 5, DbFieldDefault.LastValue, , , , "Provides NENA2 Z_Coord field"))
				.Add(New DBField(TableName, Fields.Cell_ID.ToString, False, GetType(System.String), 6, DbFieldDefault.LastValue, , , , "Provides NENA2 Cell_ID field"))
				.Add(New DBField(TableName, Fields.Sector_ID.ToString, False, GetType(System.String), 1, DbFieldDefault.LastValue, , , , "Provides NENA2 Sector_ID field"))
				.Add(New DBField(TableName, Fields.Tar_CODE.ToString, False, GetType(System.String), 6, DbFieldDefault.LastValue, , , , "Provides NENA2 Tar_CODE field"))
				' Reserved is the widest column at 156 characters and is the last one added,
				' bringing the running total from 355 to 511.
				.Add(New DBField(TableName, Fields.Reserved.ToString, False, GetType(System.String), 156, DbFieldDefault.LastValue, , , , "Provides NENA2 Reserved field"))
			End With
			Return m_DbFields
		End Function

		Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
			Get
				' The first access builds the collection; later accesses reuse it until GetFields
				' runs again.
				If m_DbFields Is Nothing Then m_DbFields = GetFields()
				Return m_DbFields
			End Get
		End Property

		Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
			' Makes GUID unique within the snapshot table; the lookup by TableName assumes that
			' table is already in dsNew.
			CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
		End Sub

		Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
			' Links Interface911GUID to the Interface911 main GUID, passing Rule.Cascade for both
			' rule arguments.
			Interface911.RelateTo911MainGuid(dsNew, TableName, Fn(Fields.Interface911GUID), Rule.Cascade, Rule.Cascade)
		End Sub

		Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
			' The index is non-unique because several snapshot rows may carry the same
			' DirectoryLineGUID, matching that field's description about multiple listings.
			CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.DirectoryLineGUID))
		End Sub
#End Region

		Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
			Get
				' Looks the field up by the enum member's name, which works because GetFields
				' registered each field under Fields.X.ToString; for example, Me(Fields.ESN) finds
				' the field added as "ESN".
				Return DBFields(WhichField.ToString())
			End Get
		End Property

		Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
			Get
				' Uses the field's PermName, not the enum text, so the returned name follows
				' whatever PermName the DBField holds.
				Dim strName As String = Me(WhichField).PermName
				' With IncludeTableInName True, Fn(Fields.NPA, True) returns TableName & "." & the
				' NPA field's PermName, which is needed where joined tables share column names.
				If IncludeTableInName Then strName = TableName & "." & strName
				Return strName
			End Get
		End Property

		''' <summary>
		''' No spaces are inserted, so the operator carries its own spacing: SQLJoin(Fields.State, "
		''' = ", "'TX'") gives the qualified State column followed by " = 'TX'".
		''' </summary>
		Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
			' Always qualifies the column with the table name, then appends Operator and Value as
			' given. Value is placed in the SQL text unchanged.
			Return Fn(WhichField, True) & [Operator] & Value
		End Function

		Public ReadOnly Property Description() As String
			Get
				' This text is kept separately from the class summary, so editing one does not
				' change the other.
				Return "Snapshot of the last generated 911 NENA2 format list."
			End Get
		End Property

		Public ReadOnly Property VisibleToUser() As Boolean
			Get
				' Returns True unconditionally, with no dependence on settings or data.
				Return True
			End Get
		End Property

		''' <summary>
		''' Member names double as field names in GetFields and as lookup keys in the indexer, so
		''' renaming a member renames the DBField and breaks any lookup still using the old name.
		''' Members are listed in the same order in which GetFields adds the fields.
		''' </summary>
		Public Enum Fields
		    GUID
		    Interface911GUID
		    DirectoryLineGUID
		    Function_Code
		    NPA
		    Calling_Number
		    House_Number
		    House_Suffix
		    Prefix_Directional
		    Street_Name
		    Street_Suffix
		    Post_Directional
		    Community_Name
		    State
		    Location
		    Customer_Name
		    Class_Of_Service
		    Type_Of_Service
		    Exchange
		    ESN
		    Main_NPA
		    Main_Number
		    Order_Number
		    Extract_Date
		    County_ID
		    Company_ID
		    Source_ID
		    Zip_Code
		    Zip_4
		    General_Use
		    Customer_Code
		    Comments
		    X_Coord
		    Y_Coord
		    Z_Coord
		    Cell_ID
		    Sector_ID
		    Tar_CODE
		    Reserved
		End Enum
	End Class
End Namespace
