' Defines a link table that ties a billed assignment record to a cell phone record through two
' GUID columns, with their constraints and column-naming helpers. The field collection is built on
' first access to DBFields and cached in m_DbFields. Fn, the default indexer and SQLJoin all read
' through that cache. The constraint methods look up the table in the passed DataSet by TableName.
Option Explicit On
Option Strict On

Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.Meta

Namespace Schema
Partial Public Class BilledAssignmentCellPhoneAssoc
	Implements IClsDatabaseSchema
	Implements IClsDataDefinition
	Implements IClsBilledAssignmentAssociationSchema

	Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
		GetMetaProperties = New MetaSchemaProperties
		With GetMetaProperties
			.ActionClass.Add("BilledAssignmentAccount")
			.ActionClass.Add("CellPhone")
		End With
	End Function

	''' <summary>
	''' One property answers both the association interface's TableName and the data definition's
	''' TableOrViewName, so both always report TblName.
	''' </summary>
	Public ReadOnly Property TableName() As String Implements IClsBilledAssignmentAssociationSchema.TableName, IClsDataDefinition.TableOrViewName
		Get
			Return TblName
		End Get
	End Property
	''' <summary>
	''' Replaces m_DbFields on every call. Each column is keyed by the Fields enum member's name,
	''' which DBFieldItem later uses for lookup.
	''' </summary>
	Private Function GetFields() As DBFieldCollection
		m_DbFields = New DBFieldCollection
		m_DbFields.Add(New DBField(TableName, Fields.BilledAssignmentGUID.ToString, True, GetType(Guid), , , , , , "Relates to the billed assignment record."))
		m_DbFields.Add(New DBField(TableName, Fields.CellPhoneGUID.ToString, True, GetType(Guid), , , , , , "Relates to the cell phone record."))
		Return m_DbFields
	End Function

	Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
		Get
			' Builds the collection only the first time it is read; later reads return the cached
			' instance.
			If m_DbFields Is Nothing Then m_DbFields = GetFields()
			Return m_DbFields
		End Get
	End Property

	Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
		' A separate unique constraint on each column makes the link one-to-one: a cell phone can
		' appear with only one billed assignment, and a billed assignment with only one cell
		' phone.
		CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(BilledAssignmentCellPhoneAssoc.Fields.CellPhoneGUID))
		CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(BilledAssignmentCellPhoneAssoc.Fields.BilledAssignmentGUID))
	End Sub

	Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
		' The billed assignment parent passes Rule.None for both rules, while the cell phone
		' parent below passes Rule.Cascade, so the two parents are treated differently.
		BilledAssignment.RelateToBilledAssignmentGUID(dsNew, TableName, Fn(Fields.BilledAssignmentGUID), Rule.None, Rule.None)

		CellPhoneMain.RelateToGUID(dsNew, TableName, Fn(BilledAssignmentCellPhoneAssoc.Fields.CellPhoneGUID), Rule.Cascade, Rule.Cascade)
	End Sub

	Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

	End Sub

	Default Public ReadOnly Property DBFieldItem(ByVal WhichField As BilledAssignmentCellPhoneAssoc.Fields) As DBField
		Get
			Return DBFields(WhichField.ToString)
		End Get
	End Property

	Public ReadOnly Property Fn(ByVal WhichField As BilledAssignmentCellPhoneAssoc.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
		Get
			' With IncludeTableInName set, the result is TableName, a dot, then the field's
			' PermName.
			Fn = DBFieldItem(WhichField).PermName
			If IncludeTableInName Then Fn = TableName & "." & Fn
		End Get
	End Property

	Public Function SQLJoin(ByVal WhichField As BilledAssignmentCellPhoneAssoc.Fields, ByVal [Operator] As String, ByVal Value As String) As String
		' Joins the parts with no added spaces or quoting, so the caller must include them in
		' Operator and Value.
		Return Fn(WhichField, True) & [Operator] & Value
	End Function

	Public ReadOnly Property BilledAssignmentGUIDFieldName As String Implements IClsBilledAssignmentAssociationSchema.BilledAssignmentGUIDFieldName
		Get
			Return Fields.BilledAssignmentGUID.ToString
		End Get
	End Property

	''' <summary>
	''' Returns the enum member name rather than the DBField's PermName.
	''' </summary>
	Public ReadOnly Property RecordGuidFieldName As String Implements IClsBilledAssignmentAssociationSchema.RecordGuidFieldName
		Get
			Return Fields.CellPhoneGUID.ToString
		End Get
	End Property

	Public ReadOnly Property AssignmentType As Unique.DTO.Table.BilledAssignment.ItemType Implements IClsBilledAssignmentAssociationSchema.AssignmentType
		Get
			Return Unique.DTO.Table.BilledAssignment.ItemType.Old_Cell_Phone
		End Get
	End Property

	''' <summary>
	''' Allows this schema to be utilized by the system or client, and have an entity created to add/view/update records.
	''' </summary>
	Public ReadOnly Property VisibleToUser As Boolean
		Get
			Return False
		End Get
	End Property

	Public ReadOnly Property Description As String
		Get
			Return "Relates the billed assignment record to a cell phone record.  This allows for managing billing and related information."
		End Get
	End Property

	Public ReadOnly Property SchemaDefinition As IClsDataDefinition Implements IClsBilledAssignmentAssociationSchema.SchemaDefinition
		Get
			Return Me
		End Get
	End Property
End Class
End Namespace
