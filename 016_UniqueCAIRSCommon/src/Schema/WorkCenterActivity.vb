' Defines the WorkCenterActivity table. Each row logs one span of activity on an
' OrderTroubleWorkCenterAssoc row: a start time and status, an end time and status, and the user
' who changed the status. Field metadata is built once from the Fields enum, and Fn turns each
' member into the stored PermName that the constraint and metadata code use. Only a GUID
' constraint is added to the DataSet; the link to users is declared in metadata through
' GetMetaProperties.
Imports Unique.Utilities

Namespace Schema
Public Class WorkCenterActivity
	Implements IClsDatabaseSchema, Unique.Utilities.IClsDataDefinition
	Public Enum Fields
		GUID
		OrderTroubleWorkCenterAssocGUID
		StartTime
		StartStatus
		EndTime
		EndStatus
		UserGUID
	End Enum

	Private Const TblName As String = "WorkCenterActivity"
	Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
		Dim retProps As New Unique.Meta.DBSchema.MetaSchemaProperties
		retProps.ActionClass.Add("WorkOrder")
		' Metadata link from UserGUID to UserLookup's GUID column. The Fn call here builds the
		' field collection if it has not been built yet.
		retProps.CustomRelationshipList.Add(Meta.DBSchema.ForeignKeyDefinition.NewSingle(TableName, Fn(WorkCenterActivity.Fields.UserGUID), "UserLookup", UserLookup.Fields.GUID.ToString))

		Return retProps
	End Function
	Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
		Get
			Return TblName
		End Get
	End Property
	Private m_DbFields As Utilities.DBFieldCollection
	''' <summary>
	''' Each Add is keyed by the enum member's name, which is what DBFieldItem looks up. The start
	''' and end statuses share the WorkOrderMain.CurrentStatus dropdown and are stored as Byte.
	''' </summary>
	Private Function GetFields() As Utilities.DBFieldCollection
		m_DbFields = New Unique.Utilities.DBFieldCollection
		With m_DbFields
			.Add(New Unique.Utilities.DBField(TableName, WorkCenterActivity.Fields.GUID.ToString, True, GetType(Guid)))
			.Add(New Unique.Utilities.DBField(TableName, WorkCenterActivity.Fields.OrderTroubleWorkCenterAssocGUID.ToString, True, GetType(Guid), p_fieldDescription:="Identifies the Work Center."))
			.Add(New Unique.Utilities.DBField(TableName, WorkCenterActivity.Fields.StartTime.ToString, True, GetType(Date), p_fieldDescription:="Time Stamp"))
			.Add(New Unique.Utilities.DBField(TableName, WorkCenterActivity.Fields.StartStatus.ToString, True, GetType([Byte]), p_fieldDescription:="Provides information on the Current Status of the Work Center at the beginning of the time cycle.", p_dropdownClass:=New Unique.Utilities.DBField.DropdownManagerClass(GetType(Unique.DTO.Table.WorkOrderMain.CurrentStatus))))
			.Add(New Unique.Utilities.DBField(TableName, WorkCenterActivity.Fields.EndTime.ToString, False, GetType(Date), p_fieldDescription:="Time Stamp"))
			.Add(New Unique.Utilities.DBField(TableName, WorkCenterActivity.Fields.EndStatus.ToString, False, GetType([Byte]), p_fieldDescription:="Provides information on the Current Status of the Work Center at the end of the time cycle.", p_dropdownClass:=New Unique.Utilities.DBField.DropdownManagerClass(GetType(Unique.DTO.Table.WorkOrderMain.CurrentStatus))))
			.Add(New Unique.Utilities.DBField(TableName, WorkCenterActivity.Fields.UserGUID.ToString, False, GetType(Guid), p_fieldDescription:="Identifies the User that changed the Status."))
		End With
		Return m_DbFields
	End Function
	Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
		Get
			' Built on the first read only; every later read and every Fn call reuses this
			' instance.
			If m_DbFields Is Nothing Then m_DbFields = GetFields()

			Return m_DbFields
		End Get
	End Property
	Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
		' Puts a constraint on the GUID column through ADOMod; the explicit False gives the bare
		' PermName with no table prefix.
		ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(WorkCenterActivity.Fields.GUID, False))
	End Sub
	''' <summary>
	''' Adds nothing, so this table contributes no DataSet foreign keys;
	''' OrderTroubleWorkCenterAssocGUID and UserGUID stay unlinked at that level.
	''' </summary>
	Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
	End Sub
	Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
	End Sub
	''' <summary>
	''' Looks the field up by the enum member's ToString, e.g. "StartTime".
	''' </summary>
	Default Public ReadOnly Property DBFieldItem(ByVal WhichField As WorkCenterActivity.Fields) As Utilities.DBField
		Get
			Return DBFields(WhichField.ToString)
		End Get
	End Property
	''' <summary>
	''' Returns the PermName, prefixed with "WorkCenterActivity." when IncludeTableInName is True.
	''' </summary>
	Public ReadOnly Property Fn(ByVal WhichField As WorkCenterActivity.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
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
			Return "Stores the activity of Work Centers"
		End Get
	End Property
End Class

End Namespace
