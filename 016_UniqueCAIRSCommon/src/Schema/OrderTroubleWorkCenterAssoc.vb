' Defines the OrderTroubleWorkCenterAssoc table. It pairs an order with a workflow work center and
' records the current status, the assigned user and whether the center is included in the
' workflow. Field metadata is built lazily from the Fields enum, and Fn maps each member to the
' PermName used by the constraint, key, index and metadata calls. Other schema classes link to
' this table's GUID through the shared RelateToGUID, as WorkCenterMetrics does. GetMetaProperties
' calls Fn, so reading it also builds the field collection.
Imports Unique.Utilities

Namespace Schema
Public Class OrderTroubleWorkCenterAssoc
	Implements IClsDatabaseSchema, Unique.Utilities.IClsDataDefinition
	Public Enum Fields
		GUID
		OrderGUID
		WorkFlowWorkCenterAssocGUID
		CurrentStatus
		AssignedUserGUID
		IncludeInWorkFlow
	End Enum
	Private Const TblName As String = "OrderTroubleWorkCenterAssoc"
	Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
		Dim retProps As New Unique.Meta.DBSchema.MetaSchemaProperties
		retProps.ActionClass.Add("WorkOrder")
		' Adds a metadata relationship from AssignedUserGUID to the GUID column of UserLookup. It
		' is separate from the DataSet foreign key to User that CreateForeignKeyConstraints
		' creates.
		retProps.CustomRelationshipList.Add(Meta.DBSchema.ForeignKeyDefinition.NewSingle(TableName, Fn(OrderTroubleWorkCenterAssoc.Fields.AssignedUserGUID), "UserLookup", UserLookup.Fields.GUID.ToString))
		Return retProps
	End Function
	Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
		Get
			Return TblName
		End Get
	End Property
	Private m_DbFields As Utilities.DBFieldCollection
	Private Function GetFields() As Utilities.DBFieldCollection
		m_DbFields = New Unique.Utilities.DBFieldCollection
		With m_DbFields
			.Add(New Unique.Utilities.DBField(TableName, OrderTroubleWorkCenterAssoc.Fields.GUID.ToString, True, GetType(Guid)))
			.Add(New Unique.Utilities.DBField(TableName, OrderTroubleWorkCenterAssoc.Fields.OrderGUID.ToString, True, GetType(Guid), p_fieldDescription:="Identifies the selected Work Order."))
			.Add(New Unique.Utilities.DBField(TableName, OrderTroubleWorkCenterAssoc.Fields.WorkFlowWorkCenterAssocGUID.ToString, True, GetType(Guid), p_fieldDescription:="Identifies the WorkCenter."))
			' The status dropdown is driven by the WorkOrderMain.CurrentStatus enum, with the
			' value stored as a Byte; WorkCenterActivity uses the same enum for its start and end
			' statuses.
			.Add(New Unique.Utilities.DBField(TableName, OrderTroubleWorkCenterAssoc.Fields.CurrentStatus.ToString, True, GetType([Byte]), p_fieldDescription:="Provides information on the Current Status of the selected Work Order.", p_dropdownClass:=New Unique.Utilities.DBField.DropdownManagerClass(GetType(Unique.DTO.Table.WorkOrderMain.CurrentStatus))))
			' The two empty positional arguments skip optional DBField parameters, so that the
			' User GUID relationship lands in the slot that follows them.
			.Add(New Unique.Utilities.DBField(TableName, OrderTroubleWorkCenterAssoc.Fields.AssignedUserGUID.ToString, False, GetType(Guid), , , Schema.User.GUIDRelationship(Nothing), p_fieldDescription:="Identifies the User the selected Work Order was Sent To."))
			.Add(New Unique.Utilities.DBField(TableName, OrderTroubleWorkCenterAssoc.Fields.IncludeInWorkFlow.ToString, False, GetType(Boolean), p_fieldDescription:="If work center is optional, indicated if it should be required or not."))
		End With
		Return m_DbFields
	End Function
	Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
		Get


			If m_DbFields Is Nothing Then m_DbFields = GetFields()

			Return m_DbFields
		End Get
	End Property
	Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
		' OrderGUID and WorkFlowWorkCenterAssocGUID go together in one call, so the constraint
		' covers the pair: an order can hold a given workflow work center only once, while either
		' column alone may repeat. GUID then gets its own constraint.
		ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(OrderTroubleWorkCenterAssoc.Fields.OrderGUID), Fn(OrderTroubleWorkCenterAssoc.Fields.WorkFlowWorkCenterAssocGUID))
		ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(OrderTroubleWorkCenterAssoc.Fields.GUID))
	End Sub
	Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
		' AssignedUserGUID passes SetNull for both rules and the work center link passes None for
		' both. Only the order link passes Cascade, as its first rule.
		User.RelateToUserGUID(dsNew, Me.TableName, Me.Fn(OrderTroubleWorkCenterAssoc.Fields.AssignedUserGUID), Rule.SetNull, Rule.SetNull)
		WorkFlowWorkCenterAssoc.RelateToGUID(dsNew, Me.TableName, Me.Fn(OrderTroubleWorkCenterAssoc.Fields.WorkFlowWorkCenterAssocGUID), Rule.None, Rule.None)
		OrderTrouble.RelateToOrderGUID(dsNew, Me.TableName, Me.Fn(OrderTroubleWorkCenterAssoc.Fields.OrderGUID), Rule.Cascade, Rule.None)
	End Sub
	Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
		' A non-unique index fits here because many associations can share one assigned user.
		ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), Me.Fn(OrderTroubleWorkCenterAssoc.Fields.AssignedUserGUID))
	End Sub
	''' <summary>
	''' Shared helper for other tables. It creates a throwaway instance only to read TableName and
	''' the GUID PermName. It then asks ADOMod for a key from p_TableToRelate's column to this
	''' table's GUID, with DeleteRule before the empty string and UpdateRule after it.
	''' </summary>
	Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_OrderGUIDFieldToRelate As String, ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
		Dim c As New OrderTroubleWorkCenterAssoc
		ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, c.TableName, p_OrderGUIDFieldToRelate, c.Fn(OrderTroubleWorkCenterAssoc.Fields.GUID), DeleteRule, "", UpdateRule)
	End Sub
	Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
		Get
			Return DBFields(WhichField.ToString)
		End Get
	End Property

	''' <summary>
	''' Resolves through the default property and DBFields, so the first call builds the field
	''' collection.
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
			Return "Identifies the Work Order, the Work Center, the Work Order/Work Center Association, and the Person the Work Order was Sent To. Provides information on the Current Status, the current Time Frame, and the current Position in the Time Frame. Allows the Current User to input information regarding the Work Order."
		End Get
	End Property
End Class

End Namespace
