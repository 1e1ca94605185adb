' Defines the link table that pairs billed assignments with land radios. It declares two GUID
' columns, a unique constraint on each, and foreign keys to both parent tables. Column definitions
' are built once, cached in m_DbFields, and read back by DBFieldItem, Fn and SQLJoin. The
' association members give billing code the column names, the Land_Radio item type and this object
' as its own definition.
Imports Unique.Utilities
Namespace Schema
Partial Public Class BilledAssignmentLandRadioAssoc
	Implements IClsDatabaseSchema, IClsDataDefinition, IClsBilledAssignmentAssociationSchema
	Enum Fields
		BilledAssignmentGUID
		LandRadioGUID
	End Enum

	Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
		' Each call builds a new properties object, with the fixed action class LandRadio.
		GetMetaProperties = New Meta.DBSchema.MetaSchemaProperties
		GetMetaProperties.ActionClass.Add("LandRadio")
	End Function

	Public ReadOnly Property TableName() As String Implements IClsBilledAssignmentAssociationSchema.TableName, IClsDataDefinition.TableOrViewName
		Get
			Return TblName
		End Get
	End Property
	Private Function GetFields() As Utilities.DBFieldCollection
		m_DbFields = New Utilities.DBFieldCollection
		m_DbFields.Add(New Utilities.DBField(TableName, Fields.BilledAssignmentGUID.ToString, True, GetType(Guid)))
		m_DbFields.Add(New Utilities.DBField(TableName, Fields.LandRadioGUID.ToString, True, GetType(Guid), , , , , , ""))
		Return m_DbFields
	End Function
	Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
		Get
			' The collection is built only on first use, and later reads, including those made
			' through Fn, reuse the cached one.
			If m_DbFields Is Nothing Then m_DbFields = GetFields()
			Return m_DbFields
		End Get
	End Property
	Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

		' Each column gets its own unique constraint, and the radio column's is unclustered in the
		' Billing file group. As a result, each radio and each billed assignment can appear in at
		' most one link row.
		Dim n As New Unique.Utilities.ADOMod.BuildConstraintArgs With {
			.Table = dsNew.Tables(TableName),
			.ClusteringOption = Utilities.ADOMod.ClusterType.None,
			.FileGroup = "Billing"}
		n.SetFieldsToIndex({Fn(Fields.LandRadioGUID)})

		ADOMod.CreateUNIQUEConstraint(n)
		ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.BilledAssignmentGUID))

	End Sub
	Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
		' Only the land radio key passes Cascade for delete and update; the billed assignment key
		' passes Rule.None for both.
		BilledAssignment.RelateToBilledAssignmentGUID(dsNew, TableName, Fn(Fields.BilledAssignmentGUID), System.Data.Rule.None, System.Data.Rule.None)
		LandRadio.RelateToGUID(dsNew, TableName, Fn(Fields.LandRadioGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
	End Sub
	Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
	End Sub
	Default Public Overloads ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
		Get
			Return DBFields.Item(WhichField.ToString)
		End Get
	End Property
	Public Overloads ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
		Get
			' Reads the field's PermName, so the first call builds the columns. With
			' IncludeTableInName the result is TableName, a dot, then that name.
			Dim FieldName As String = DBFieldItem(WhichField).PermName
			If IncludeTableInName Then
				FieldName = TableName & "." & FieldName
			End If
			Return FieldName
		End Get
	End Property
	''' <summary>
	''' Returns the table-qualified column, then Operator, then Value as given, with no quoting.
	''' </summary>
	Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
		' For example, with Operator " = " and Value "r.GUID", the result is the qualified column
		' followed by " = r.GUID".
		Return Fn(WhichField, True) & [Operator] & Value

	End Function
	Public ReadOnly Property BilledAssignmentGUIDFieldName() As String Implements IClsBilledAssignmentAssociationSchema.BilledAssignmentGUIDFieldName
		Get
			' Returns the enum text, not the PermName that Fn reads.
			Return Fields.BilledAssignmentGUID.ToString
		End Get
	End Property
	Public ReadOnly Property RecordGuidFieldName() As String Implements IClsBilledAssignmentAssociationSchema.RecordGuidFieldName
		Get
			Return Fields.LandRadioGUID.ToString
		End Get
	End Property
	Public ReadOnly Property AssignmentType() As Unique.DTO.Table.BilledAssignment.ItemType Implements IClsBilledAssignmentAssociationSchema.AssignmentType
		Get
			Return Unique.DTO.Table.BilledAssignment.ItemType.Land_Radio
		End Get
	End Property
	Public ReadOnly Property VisibleToUser() As Boolean
		Get
			Return False
		End Get
	End Property
	Public ReadOnly Property Description() As String
		Get
			Return "?"
		End Get
	End Property
	Public ReadOnly Property SchemaDefinition() As IClsDataDefinition Implements IClsBilledAssignmentAssociationSchema.SchemaDefinition
		Get
			' Returns itself, so both interfaces expose the same fields and table name.
			Return Me
		End Get
	End Property
End Class
End Namespace
