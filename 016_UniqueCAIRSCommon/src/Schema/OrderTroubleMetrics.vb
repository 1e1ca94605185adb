' Describes the OrderTroubleMetrics table for the schema layer: a byte metric Type and elapsed
' Days, Hours and Minutes stored as Int64, tied to an order/trouble row and a user. The Fields
' enum drives everything. GetFields registers one DBField for each member, and DBFields builds
' that collection once, on first use. Fn and SQLJoin turn a member into its stored PermName
' through the default property. The three Create hooks receive the DataSet being built and add
' this table's constraints and keys to it.
Imports Unique.Utilities

Namespace Schema
Public Class OrderTroubleMetrics
	Implements IClsDatabaseSchema, Unique.Utilities.IClsDataDefinition
    Public Enum Fields
        GUID
        OrderTroubleGUID
        Type
        Days
        Hours
        Minutes
        UserGUID
    End Enum
	''' <summary>
	''' Every DBField, constraint and Fn prefix reads the table name through TableName, so changing
	''' this constant renames all of them together.
	''' </summary>
	Private Const TblName As String = "OrderTroubleMetrics"
	Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
		Dim retProps As New Unique.Meta.DBSchema.MetaSchemaProperties
		retProps.ActionClass.Add("WorkOrder")

		Return retProps
	End Function
	Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
		Get
			Return TblName
		End Get
	End Property
	''' <summary>
	''' Cache shared by GetFields and DBFields; it stays Nothing until DBFields is first read.
	''' </summary>
	Private m_DbFields As Utilities.DBFieldCollection
	''' <summary>
	''' Stores the new collection in m_DbFields as well as returning it. Each Add names the field
	''' with the enum member's ToString, which is exactly what DBFieldItem looks up, so a new enum
	''' member needs a matching Add here or Fn cannot find it.
	''' </summary>
	Private Function GetFields() As Utilities.DBFieldCollection
		m_DbFields = New Unique.Utilities.DBFieldCollection
		With m_DbFields
			.Add(New Unique.Utilities.DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
			.Add(New Unique.Utilities.DBField(TableName, OrderTroubleMetrics.Fields.OrderTroubleGUID.ToString, True, GetType(Guid), p_fieldDescription:="Identifies the selected Order/Trouble."))
            .Add(New Unique.Utilities.DBField(TableName, OrderTroubleMetrics.Fields.Type.ToString, True, GetType([Byte]), p_fieldDescription:="Identifies the type of metric."))
            .Add(New Unique.Utilities.DBField(TableName, OrderTroubleMetrics.Fields.Days.ToString, True, GetType(Int64), p_fieldDescription:="Days that have passed since Order/Trouble has been opened"))
            .Add(New Unique.Utilities.DBField(TableName, OrderTroubleMetrics.Fields.Hours.ToString, True, GetType(Int64), p_fieldDescription:="Hours that have passed since Order/Trouble has been opened"))
            .Add(New Unique.Utilities.DBField(TableName, OrderTroubleMetrics.Fields.Minutes.ToString, True, GetType(Int64), p_fieldDescription:="Minutes that have passed since Order/Trouble has been opened"))
            .Add(New Unique.Utilities.DBField(TableName, OrderTroubleMetrics.Fields.UserGUID.ToString, False, GetType(Guid), p_fieldDescription:="User of activity"))
        End With
		Return m_DbFields
	End Function
	Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
		Get
			' The collection is built on the first read only; later reads, including every Fn
			' call, reuse the same instance.
			If m_DbFields Is Nothing Then m_DbFields = GetFields()

			Return m_DbFields
		End Get
	End Property
	Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
		ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(OrderTroubleMetrics.Fields.GUID, False))
	End Sub
	Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Links OrderTroubleGUID to OrderTrouble and UserGUID to User, passing Cascade and then
        ' None as the two rules for each link.
        OrderTrouble.RelateToOrderGUID(dsNew, Me.TableName, Me.Fn(OrderTroubleMetrics.Fields.OrderTroubleGUID), Rule.Cascade, Rule.None)
		User.RelateToUserGUID(dsNew, Me.TableName, Me.Fn(OrderTroubleMetrics.Fields.UserGUID), Rule.Cascade, Rule.None)
	End Sub
	Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

	End Sub
	''' <summary>
	''' Looks the field up by the enum member's name, so Fields.Hours looks for the entry added as
	''' "Hours".
	''' </summary>
	Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
		Get
			Return DBFields(WhichField.ToString)
		End Get
	End Property
	''' <summary>
	''' Returns the field's PermName rather than the enum name; with IncludeTableInName it becomes
	''' "OrderTroubleMetrics." followed by that PermName.
	''' </summary>
	Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
		Get
			Dim retVal As String = Me(WhichField).PermName
			If IncludeTableInName Then
				retVal = TableName & "." & retVal
			End If
			Return retVal
		End Get
	End Property
	''' <summary>
	''' Joins the three parts with no spaces added, so the caller supplies any spacing: Fields.Days
	''' with operator "&gt;=" and value "3" gives "OrderTroubleMetrics.&lt;PermName of
	''' Days&gt;&gt;=3".
	''' </summary>
	Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
		Return Fn(WhichField, True) & [Operator] & Value
	End Function
	Public ReadOnly Property VisibleToUser() As Boolean
		Get
			Return False
		End Get
	End Property

	Public ReadOnly Property Description() As String
		Get
			Return "."
		End Get
	End Property
End Class
End Namespace
