' Defines the table schemas for extension mobility logins and Cisco speed dials as partial
' classes, each with its columns, constraints, relations, metadata and column renames. The
' DBFields property builds the field collection through GetFields on first access and caches it in
' m_DbFields. DBFieldItem and Fn then resolve columns by the Fields enum member name, the same
' string GetFields registers. CreateTableConstraints and CreateForeignKeyConstraints work on
' tables they look up by name in the DataSet they are given. GetChanges lists earlier column names
' so that stored data can be matched to the current columns.
Option Strict On
Option Explicit On
Imports Infragistics.Win.UltraWinGrid
Imports Unique.Utilities
Imports Unique.Cairs.Schema


Namespace Schema

Partial Public Class CiscoExtensionMobilityLogin
	Implements IClsDatabaseSchema, Unique.Utilities.IClsDataDefinition, IClsChangedSchema

	''' <summary>
	'''  Fields for the table
	''' </summary>
	''' <remarks></remarks>
	Private Function GetFields() As DBFieldCollection
		' Reassigns m_DbFields each time it runs, so a second call would discard any edits made to
		' the earlier collection. DBFields calls it only while m_DbFields is Nothing.
		m_DbFields = New DBFieldCollection
		' GUID uses the short constructor with no size or description. It is the column that
		' CreateTableConstraints makes unique and that RelateToGUID points other tables at.
		m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))

		' SwitchGUID is the column that CreateForeignKeyConstraints relates to Switch with a
		' Cascade rule.
		m_DbFields.Add(New DBField(TableName, Fields.SwitchGUID.ToString, True, GetType(Guid), Nothing, DbFieldDefault.Set, Nothing, Nothing, Nothing, "Relates to the switch that this relates to."))

		m_DbFields.Add(New DBField(TableName, Fields.PhysicalSetCiscoPhoneGuid.ToString, True, GetType(Guid), 0, DbFieldDefault.Set, Nothing, Nothing, Nothing, "Related CiscoPhone record for the logged in physical set"))

		m_DbFields.Add(New DBField(TableName, Fields.ProfileCiscoPhoneGuid.ToString, True, GetType(Guid), 0, DbFieldDefault.Set, Nothing, Nothing, Nothing, "Related CiscoPhone record for the logged in Profile"))

		m_DbFields.Add(New DBField(TableName, Fields.ProfileCucmGuid.ToString, True, GetType(Guid), 0, DbFieldDefault.Set, Nothing, Nothing, Nothing, "Related CUCMGuid for the logged in profile"))

		m_DbFields.Add(New DBField(TableName, Fields.PhysicalSetCucmGuid.ToString, True, GetType(Guid), 0, DbFieldDefault.Set, Nothing, Nothing, Nothing, "Related CUCMGuid for the logged in physical set"))

		m_DbFields.Add(New DBField(TableName, Fields.CurrentUserOwnerGuid.ToString, False, GetType(Guid), 0, DbFieldDefault.Set, Nothing, Nothing, Nothing, "Related CiscoOwnerUserGuid for the logged in user"))

		m_DbFields.Add(New DBField(TableName, Fields.LastUserOwnerGuid.ToString, False, GetType(Guid), 0, DbFieldDefault.Set, Nothing, Nothing, Nothing, "Related CiscoOwnerUserGuid for last logged in user"))

		' The user CUCM identifiers are stored as strings of length 50 rather than as Guid
		' columns. GetChanges maps their earlier names, without the String suffix, onto these
		' columns.
		m_DbFields.Add(New DBField(TableName, Fields.CurrentUserCucmGuidString.ToString, False, GetType(String), 50, DbFieldDefault.Set, Nothing, Nothing, Nothing, "Related CUCMGuid for the logged in user"))

		m_DbFields.Add(New DBField(TableName, Fields.LastUserCucmGuidString.ToString, False, GetType(String), 50, DbFieldDefault.Set, Nothing, Nothing, Nothing, "Related CUCMGuid for last logged in user"))

		m_DbFields.Add(New DBField(TableName, Fields.LoginDate.ToString, False, GetType(DateTime), 0, DbFieldDefault.Set, Nothing, Nothing, Nothing, "The date the user logged in"))


		Return m_DbFields
	End Function

	Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
		' Only GUID is unique, so every other column, including the phone and owner links, may
		' repeat across rows.
		ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
	End Sub

	''' <summary>
	''' The switch relation passes Cascade as its first rule, while the phone and owner relations
	''' below pass None for both rules.
	''' </summary>
	Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints


		'Switch
		Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID), System.Data.Rule.Cascade, Rule.None)

		' CiscoPhone and CiscoOwnerUserId are each related twice, once for each of two distinct
		' columns in this table. So one phone record can serve as both physical set and profile,
		' on separate rows or the same row.
		CiscoPhone.RelateToGUID(dsNew, TableName, Fn(Fields.PhysicalSetCiscoPhoneGuid), Rule.None, Rule.None)

		CiscoPhone.RelateToGUID(dsNew, TableName, Fn(Fields.ProfileCiscoPhoneGuid), Rule.None, Rule.None)

		CiscoOwnerUserId.RelateToGUID(dsNew, TableName, Fn(Fields.CurrentUserOwnerGuid), Rule.None, Rule.None)

		CiscoOwnerUserId.RelateToGUID(dsNew, TableName, Fn(Fields.LastUserOwnerGuid), Rule.None, Rule.None)

	End Sub

	''' <summary>
	''' Lets another table relate one of its columns to this table's GUID. A temporary instance is
	''' created only to reach the instance members TableName and Fn. The caller's table and column
	''' go in first, this table and its GUID column second, then the delete rule, an empty string
	''' and the update rule.
	''' </summary>
	Friend Shared Sub RelateToGUID(p_dsNew As DataSet, p_TableToRelate As String, p_GUIDFieldToRelate As String, DeleteRule As Rule, UpdateRule As Rule)
		Dim CiscoExtensionMobilityLogin As New CiscoExtensionMobilityLogin

		ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, CiscoExtensionMobilityLogin.TableName, p_GUIDFieldToRelate, _
								CiscoExtensionMobilityLogin.Fn(CiscoExtensionMobilityLogin.Fields.GUID), DeleteRule, "", UpdateRule)
	End Sub

	''' <summary>
	''' Adds nothing, so this table gets no indexes beyond what the constraint methods create.
	''' </summary>
	Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

	End Sub

	''' <summary>
	''' Field name, optionally prefixed with the table name
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public ReadOnly Property Fn(WhichField As CiscoExtensionMobilityLogin.Fields, Optional IncludeTableInName As Boolean = False) As String
		Get
			' For example, Fields.LoginDate yields "LoginDate". With IncludeTableInName set, it
			' yields TableName followed by ".LoginDate".
			Dim strRtn As String
			strRtn = WhichField.ToString
			If IncludeTableInName Then strRtn = TableName & "." & strRtn
			Return strRtn
		End Get
	End Property

	Public ReadOnly Property Description() As String
		Get
			Return "Extension mobility logins linked to respective ciscophone records."
		End Get
	End Property

	Public ReadOnly Property VisibleToUser() As Boolean
		Get
			Return True
		End Get
	End Property

	''' <summary>
	''' Gets the collection of database fields
	''' (use to specify properties of the fields) 
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public ReadOnly Property DBFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
		Get
			' After the first access the same collection is returned each time, so changes made to
			' its fields persist for the life of this instance.
			If m_DbFields Is Nothing Then
				m_DbFields = GetFields()
			End If
			Return m_DbFields
		End Get
	End Property

	''' <summary>
	'''  Gets the individual database field
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Default Public ReadOnly Property DBFieldItem(WhichField As CiscoExtensionMobilityLogin.Fields) As DBField
		Get
			' GetFields adds each column under its enum name, so this lookup finds every member
			' registered there.
			Return Me.DBFields(WhichField.ToString)
		End Get
	End Property

	''' <summary>
	''' Gets the tablename for this
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
		Get
			' Uses the shared TblName, so shared helpers such as RelateToGUID and instance members
			' name the same table.
			Return CiscoExtensionMobilityLogin.TblName
		End Get
	End Property

	Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
		' Marks the table with the "SetManagement" action class and sets no switch-sync
		' properties, unlike CiscoSpeedDial.
		Dim Props As New Meta.DBSchema.MetaSchemaProperties
		Props.ActionClass.Add("SetManagement")

		Return Props
	End Function


	Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
		' Each entry pairs a former column name with the current one, along with the time of the
		' change.
		Dim lChanges As New List(Of Utility.ChangeSchemaItem)

		lChanges.Add(New Utility.ChangeSchemaItem("CurrentUserCucmGuid", CiscoExtensionMobilityLogin.Fields.CurrentUserCucmGuidString.ToString, New DateTime(2020, 9, 24)))
		lChanges.Add(New Utility.ChangeSchemaItem("LastUserCucmGuid", CiscoExtensionMobilityLogin.Fields.LastUserCucmGuidString.ToString, New DateTime(2020, 9, 24)))

		Return lChanges

	End Function
End Class

Partial Public Class CiscoSpeedDial
	Implements IClsDatabaseSchema, Unique.Utilities.IClsDataDefinition, IClsChangedSchema

	''' <summary>
	'''  Fields for the table
	''' </summary>
	''' <remarks></remarks>
	Private Function GetFields() As DBFieldCollection
		' String lengths are 64 for the number, 128 for Label and 256 for ASCII_Label.
		m_DbFields = New DBFieldCollection
		m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))

		m_DbFields.Add(New DBField(TableName, Fields.StandardButtonGUID.ToString, True, GetType(Guid), Nothing, DbFieldDefault.Set, Nothing, Nothing, Nothing, "GUID for the speed dials Standard Button."))

		m_DbFields.Add(New DBField(TableName, Fields.Speed_Dial_Number.ToString, True, GetType(String), 64, DbFieldDefault.Set, Nothing, Nothing, Nothing, "speed dial number"))

		m_DbFields.Add(New DBField(TableName, Fields.Label.ToString, False, GetType(String), 128, DbFieldDefault.Set, Nothing, Nothing, Nothing, "Label for the sd record"))

		m_DbFields.Add(New DBField(TableName, Fields.ASCII_Label.ToString, False, GetType(String), 256, DbFieldDefault.Set, Nothing, Nothing, Nothing, "Label for the sd record"))

		' Being a Byte, SwitchIndex holds values from 0 to 255. Its description makes position 1
		' the first button of its type.
		m_DbFields.Add(New DBField(TableName, Fields.SwitchIndex.ToString, False, GetType(Byte), 0, DbFieldDefault.Set, Nothing, Nothing, Nothing, "Index position (1 based) in switch for respective btn type"))

		' Unassigned uses the shorter overload with DbFieldDefault.False and no size or
		' description. GetChanges maps the earlier column Unassociated to it.
		m_DbFields.Add(New DBField(TableName, Fields.Unassigned.ToString, True, GetType(Boolean), 0, DbFieldDefault.False))



		Return m_DbFields
	End Function

	Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
		ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
	End Sub

	Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

		' Each speed dial row depends on a StandardButton row through StandardButtonGUID, with
		' Cascade as the first rule and None as the second.
		StandardButton.RelateToGUID(dsNew, TableName, Fn(Fields.StandardButtonGUID), System.Data.Rule.Cascade, Rule.None)

	End Sub

	''' <summary>
	''' Adds nothing, so only the GUID uniqueness constraint applies to this table.
	''' </summary>
	Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

	End Sub


	''' <summary>
	'''  Gets individual fields
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Default Public ReadOnly Property DBFieldItem(WhichField As CiscoSpeedDial.Fields) As DBField
		Get
			Return Me.DBFields(WhichField.ToString)
		End Get
	End Property



	''' <summary>
	''' Field name, optionally prefixed with the table name
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public ReadOnly Property Fn(WhichField As CiscoSpeedDial.Fields, Optional IncludeTableInName As Boolean = False) As String
		Get
			' For example, Fields.SwitchIndex yields "SwitchIndex", or TableName & ".SwitchIndex"
			' when the table is included.
			Dim strRtn As String
			strRtn = WhichField.ToString
			If IncludeTableInName Then strRtn = TableName & "." & strRtn
			Return strRtn
		End Get
	End Property

	Public ReadOnly Property Description() As String
		Get
			Return "Table for all cisco speed dial records."
		End Get
	End Property

	Public ReadOnly Property VisibleToUser() As Boolean
		Get
			Return True
		End Get
	End Property

	''' <summary>
	''' Gets the collection of database fields
	''' (use to specify properties of the fields) 
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public ReadOnly Property DBFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
		Get
			' The field list is built once per instance and shared by DBFieldItem and by callers
			' of this property.
			If m_DbFields Is Nothing Then
				m_DbFields = GetFields()
			End If
			Return m_DbFields
		End Get
	End Property

	''' <summary>
	'''  Gets the tablename for this
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
		Get
			Return CiscoSpeedDial.TblName
		End Get
	End Property

	Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
		' Names come from Fn without the table prefix, so they match DBFields entries. For
		' example, Speed_Dial_Number is added as "Speed_Dial_Number". Five columns are listed for
		' sync, and StandardButton is required as parent through StandardButtonGUID.
		Dim Props As New Meta.DBSchema.MetaSchemaProperties
		Props.ActionClass.Add("SetManagement")
		Props.SwitchSyncProps.FieldsNeededBySync.Add(Fn(CiscoSpeedDial.Fields.Speed_Dial_Number))
		Props.SwitchSyncProps.FieldsNeededBySync.Add(Fn(CiscoSpeedDial.Fields.SwitchIndex))
		Props.SwitchSyncProps.FieldsNeededBySync.Add(Fn(CiscoSpeedDial.Fields.Label))
		Props.SwitchSyncProps.FieldsNeededBySync.Add(Fn(CiscoSpeedDial.Fields.ASCII_Label))
		Props.SwitchSyncProps.FieldsNeededBySync.Add(Fn(CiscoSpeedDial.Fields.Unassigned))
		Props.SwitchSyncProps.AddRequiredParent("StandardButton", Fn(CiscoSpeedDial.Fields.StandardButtonGUID), "")
		' Included is set only after the fields and parent are registered, so the returned
		' properties are complete.
		Props.SwitchSyncProps.Included = True

		Return Props
	End Function


	Public Function GetChanges() As System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
		Dim lChanges As New List(Of Utility.ChangeSchemaItem)

		' Uses the overload that takes one column name and no replacement name, unlike the rename
		' on the following entry.
		lChanges.Add(New Utility.ChangeSchemaItem("NumberPlanListingGuid", New DateTime(2020, 8, 12)))

		' Maps the earlier column Unassociated onto the current Unassigned column defined in
		' GetFields.
		lChanges.Add(New Utility.ChangeSchemaItem("Unassociated", "Unassigned", New DateTime(2020, 8, 13)))

		Return lChanges

	End Function


End Class

End Namespace
