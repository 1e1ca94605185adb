#Region "header"
'================================================
'Change Schema Version = 1
'Change Schema FieldName = Line_Number_Calendar_Table_Table
'Change Schema Description = Renamed because of conflicts in field names that are 30 chars.
'Change Schema Date = 6/22/2022
'================================================
#End Region

Imports Unique.Utilities

Namespace Schema
Partial Public Class QTel5000Main
	Implements IClsDatabaseSchema
	Implements IClsDataDefinition
	Implements IClsChangedSchema

	''' <summary>
	''' Returns one rename entry whose old name is the literal column name and whose new name comes
	''' from the Fields enum, so the entry always points at the current enum member name for the
	''' calendar-table column.
	''' </summary>
	Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
		Dim l_Items As New List(Of Utility.ChangeSchemaItem)
		l_Items.Add(Utility.ChangeSchemaItem.RenamedField("Line_Number_Calendar_Table_Table", Fields.Line_Number_Calendar_Table.ToString, New Date(2022, 6, 22)))
		Return l_Items
	End Function
	''' <summary>
	''' Builds fresh metadata on each call: one action class name, raw collections allowed and new
	''' records from reports disallowed.
	''' </summary>
	Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
		Dim l_MetaProps As New Meta.DBSchema.MetaSchemaProperties
		l_MetaProps.ActionClass.Add("QTel5000RateData")
		l_MetaProps.AllowRawCollection = True
		l_MetaProps.AllowNewFromReport = False
		Return l_MetaProps
	End Function
	''' <summary>
	''' Every field definition, constraint and foreign key in this class is keyed on this name, so a
	''' table name that differs from the DataSet's table name makes the dsNew.Tables lookups below
	''' fail.
	''' </summary>
	Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
		Get
			Return TblName
		End Get
	End Property
	''' <summary>
	''' Column names come from the Fields enum's ToString, so renaming an enum member renames the
	''' column. The method also assigns m_DbFields itself, and DBFields calls it only while that
	''' cache is Nothing. String sizes follow the telephone number parts: 3 for NPA and NXX, 4 for
	''' the line number, and 5 for each Line_Number column.
	''' </summary>
	Private Function GetFields() As DBFieldCollection
		m_DbFields = New DBFieldCollection

		' GUID is the only field given a generated default; its size of 0 is passed through
		' unchanged.
		m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.CreateNewGUID, Nothing))

		m_DbFields.Add(New DBField(TableName, Fields.Origin_NPA.ToString, True, GetType(System.String), 3, DbFieldDefault.NotSet, Nothing))

		m_DbFields.Add(New DBField(TableName, Fields.Origin_NXX.ToString, True, GetType(System.String), 3, DbFieldDefault.NotSet, Nothing))

		m_DbFields.Add(New DBField(TableName, Fields.Origin_Number.ToString, True, GetType(System.String), 4, DbFieldDefault.NotSet, Nothing))

		' Database_Type is a Byte, so Nothing is passed as its size instead of a length.
		m_DbFields.Add(New DBField(TableName, Fields.Database_Type.ToString, True, GetType(System.Byte), Nothing, DbFieldDefault.NotSet, Nothing))

		m_DbFields.Add(New DBField(TableName, Fields.Line_Number_Operator_Assist.ToString, True, GetType(System.String), 5, DbFieldDefault.NotSet, Nothing))

		m_DbFields.Add(New DBField(TableName, Fields.Line_Number_Person_Person.ToString, True, GetType(System.String), 5, DbFieldDefault.NotSet, Nothing))

		m_DbFields.Add(New DBField(TableName, Fields.Line_Number_Overseas_IDDD.ToString, True, GetType(System.String), 5, DbFieldDefault.NotSet, Nothing))

		m_DbFields.Add(New DBField(TableName, Fields.Line_Number_Overseas_OA.ToString, True, GetType(System.String), 5, DbFieldDefault.NotSet, Nothing))

		m_DbFields.Add(New DBField(TableName, Fields.Line_Number_Overseas_PP.ToString, True, GetType(System.String), 5, DbFieldDefault.NotSet, Nothing))

		m_DbFields.Add(New DBField(TableName, Fields.Line_Number_Credit_Card_or_ATT.ToString, True, GetType(System.String), 5, DbFieldDefault.NotSet, Nothing))

		m_DbFields.Add(New DBField(TableName, Fields.Line_Number_Other_Common_Carrier_1.ToString, True, GetType(System.String), 5, DbFieldDefault.NotSet, Nothing))

		m_DbFields.Add(New DBField(TableName, Fields.Line_Number_Other_Common_Carrier_2.ToString, True, GetType(System.String), 5, DbFieldDefault.NotSet, Nothing))

		m_DbFields.Add(New DBField(TableName, Fields.Line_Number_Other_Common_Carrier_3.ToString, True, GetType(System.String), 5, DbFieldDefault.NotSet, Nothing))

		m_DbFields.Add(New DBField(TableName, Fields.Line_Number_Other_Common_Carrier_4.ToString, True, GetType(System.String), 5, DbFieldDefault.NotSet, Nothing))

		m_DbFields.Add(New DBField(TableName, Fields.Line_Number_Other_Common_Carrier_5.ToString, True, GetType(System.String), 5, DbFieldDefault.NotSet, Nothing))

		m_DbFields.Add(New DBField(TableName, Fields.Line_Number_Other_Common_Carrier_6.ToString, True, GetType(System.String), 5, DbFieldDefault.NotSet, Nothing))

		m_DbFields.Add(New DBField(TableName, Fields.Line_Number_Time_of_Day_Table.ToString, True, GetType(System.String), 5, DbFieldDefault.NotSet, Nothing))

		' The calendar-table column whose old name is reported by GetChanges.
		m_DbFields.Add(New DBField(TableName, Fields.Line_Number_Calendar_Table.ToString, True, GetType(System.String), 5, DbFieldDefault.NotSet, Nothing))

		m_DbFields.Add(New DBField(TableName, Fields.Line_Number_Detailed_NPA_NXX_Table.ToString, True, GetType(System.String), 5, DbFieldDefault.NotSet, Nothing))

		m_DbFields.Add(New DBField(TableName, Fields.Line_Number_NPA_Table.ToString, True, GetType(System.String), 5, DbFieldDefault.NotSet, Nothing))

		Return m_DbFields

	End Function


	''' <summary>
	''' Cache for the field collection, filled on first use of DBFields.
	''' </summary>
	Private m_DbFields As DBFieldCollection
	Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
		Get
			' The first access builds the collection, and later calls return that same instance.
			If m_DbFields Is Nothing Then
				m_DbFields = GetFields()
			End If

			Return m_DbFields
		End Get
	End Property
	''' <summary>
	''' Adds two unique constraints to the table named TableName, which dsNew must already contain.
	''' The first is on GUID alone. The second is on NPA, NXX and Number together, so two rows with
	''' origin 212/555/1234 are rejected, but 212/555/1235 is allowed.
	''' </summary>
	Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
		ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})


		ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.Origin_NPA), Fn(Fields.Origin_NXX), Fn(Fields.Origin_Number)})

	End Sub
	''' <summary>
	''' Empty: no foreign keys are added for this table here.
	''' </summary>
	Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
	End Sub
	''' <summary>
	''' Empty: no indexes are added for this table.
	''' </summary>
	Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
	End Sub

	''' <summary>
	''' Lets callers write schema(Fields.GUID) to fetch a DBField by its enum name. It goes through
	''' DBFields, so the lazy build runs if needed.
	''' </summary>
	Default Public ReadOnly Property DBFieldItem(ByVal WhichField As QTel5000Main.Fields) As Utilities.DBField
		Get
			Return DBFields(WhichField.ToString)
		End Get
	End Property
	''' <summary>
	''' Example: Fn(Fields.GUID) returns "GUID", while Fn(Fields.GUID, True) returns TableName &amp;
	''' ".GUID", for use where a column must be qualified by its table.
	''' </summary>
	Public Overloads ReadOnly Property Fn(ByVal WhichField As QTel5000Main.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
		Get
			Dim l_str As String
			l_str = WhichField.ToString
			If IncludeTableInName Then
				l_str = TableName & "." & l_str
			End If
			Return l_str
		End Get
	End Property


	Public ReadOnly Property Description() As String
		Get
			Return "Main record for QTEL 5000 raw data import.  All other QTEL 5000 rate imported data is tied to this single main rate table record."
		End Get
	End Property

	Public ReadOnly Property VisibleToUser() As Boolean
		Get
			Return True
		End Get
	End Property

	''' <summary>
	''' Creates a temporary instance only to read the table name and GUID column name. It then adds
	''' a foreign key from p_GUIDFieldToRelate in p_TableToRelate to this table's GUID, applying the
	''' caller's delete and update rules.
	''' </summary>
	Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
		Dim l_schema As New QTel5000Main
		ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, l_schema.TableName, p_GUIDFieldToRelate, l_schema.Fn(QTel5000Main.Fields.GUID), DeleteRule, "", UpdateRule)
	End Sub
	''' <summary>
	''' Pairs the GUID key with the three origin columns, the same set covered by the composite
	''' unique constraint in CreateTableConstraints.
	''' </summary>
	Friend Shared Function GUIDRelationship() As [Utilities].DBField.SchemaRelationship
		Dim l_schema As New QTel5000Main
		Dim l_Relationship As New [Utilities].DBField.SchemaRelationship(l_schema, QTel5000Main.Fields.GUID.ToString, New String() {QTel5000Main.Fields.Origin_NPA.ToString, QTel5000Main.Fields.Origin_NXX.ToString, QTel5000Main.Fields.Origin_Number.ToString})
		Return l_Relationship
	End Function

End Class
End Namespace
