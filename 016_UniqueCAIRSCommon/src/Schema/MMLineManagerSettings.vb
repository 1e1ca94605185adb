' Schema definitions for five tables: local settings, enterprise-wide settings, line managers,
' per-line-manager settings and line devices. Each class builds its column list once through
' GetFields and caches it in m_DbFields, which the DataFields property and the default indexer
' then share. CreateTableConstraints adds single-column unique constraints and
' CreateForeignKeyConstraints adds foreign keys to an existing DataSet; both look up tables by
' TableName, so the DataSet must already hold those tables and columns. Foreign keys go through
' the shared RelateToGUID helpers, so the referenced table must also be present in the same
' DataSet when they run.
Imports Unique.CoreBase.CoreData
Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema
	Partial Public Class MMLocalSetting
		Inherits BaseMMTable
		Implements IClsDatabaseSchema
		Implements IClsDataDefinition

		''' <summary>
		''' The "SystemSettings" action class is set on a new MetaSchemaProperties by assigning to
		''' the function name. MMLineManager and MMLineDevice use "SetManagement" instead.
		''' </summary>
		Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			GetMetaProperties = New MetaSchemaProperties
			GetMetaProperties.ActionClass.Add("SystemSettings")
		End Function
		''' <summary>
		''' The value is TblName, and every constraint and field definition in this class uses it,
		''' so it must match the table's name in the DataSet.
		''' </summary>
		Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
			Get
				TableName = TblName
			End Get
		End Property

		''' <summary>
		''' Member names become column names through ToString, so renaming a member renames its
		''' column in GetFields, Fn and the indexer.
		''' </summary>
		Enum Fields
			SettingKey
			LineManagerGUID
		End Enum

		''' <summary>
		''' The collection is built on first access and cached, so later calls return the same
		''' instance. GetFields itself also assigns m_DbFields.
		''' </summary>
		Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
			Get
				If m_DbFields Is Nothing Then
					m_DbFields = GetFields()
				End If
				Return m_DbFields
			End Get
		End Property

		''' <summary>
		''' One DBField is built per Fields member, in enum order, each tied to TableName and
		''' carrying a user-facing description as its last argument.
		''' </summary>
		Private Function GetFields() As DBFieldCollection
			m_DbFields = New Unique.Utilities.DBFieldCollection
			' The string length comes from SettingKey.Length rather than a literal, so the column
			' width follows that value.
			m_DbFields.Add(New DBField(TableName, MMLocalSetting.Fields.SettingKey.ToString _
					, True, GetType(String), SettingKey.Length, DbFieldDefault._DefaultValueToEmptyValue, , , , "The key used to load these settings.  Always equal to Local"))
			m_DbFields.Add(New DBField(TableName, MMLocalSetting.Fields.LineManagerGUID.ToString _
					, True, GetType(Guid), , DbFieldDefault._DefaultValueToEmptyValue, , , , "Indicates the line manager record in the enterprise database that this instance is managing."))
			Return m_DbFields
		End Function

		''' <summary>
		''' A unique constraint on SettingKey allows one row per key. The field description says the
		''' key is always Local, which limits this table to a single row.
		''' </summary>
		Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
			Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(MMLocalSetting.Fields.SettingKey)})
		End Sub
		''' <summary>
		''' Left empty so the interface is satisfied. This table references no other table.
		''' </summary>
		Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
		End Sub
		Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
		End Sub

		''' <summary>
		''' Default indexer. For example, schema(Fields.SettingKey) looks up "SettingKey" in
		''' DBFields, which builds the collection first if needed.
		''' </summary>
		Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
			Get
				Return DBFields(WhichField.ToString)
			End Get
		End Property
		''' <summary>
		''' For example, Fn(Fields.LineManagerGUID) gives "LineManagerGUID", and
		''' Fn(Fields.LineManagerGUID, True) gives TableName &amp; ".LineManagerGUID".
		''' </summary>
		Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
			Get
				Fn = WhichField.ToString
				If IncludeTableInName Then Fn = TableName & "." & Fn
			End Get
		End Property
		''' <summary>
		''' This is plain concatenation with no spaces or quoting. SQLJoin(Fields.SettingKey, "=",
		''' "'Local'") yields TableName &amp; ".SettingKey='Local'", so the caller supplies any
		''' quotes and spacing in Operator and Value.
		''' </summary>
		Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
			Return Fn(WhichField, True) & [Operator] & Value
		End Function

		ReadOnly Property Description() As String
			Get
				Return "Keeps track of local settings specific to a single line manager."
			End Get
		End Property
		Public ReadOnly Property VisibleToUser() As Boolean
			Get
				Return True
			End Get
		End Property

	End Class
	Partial Public Class MMEnterpriseSetting
		Inherits BaseMMTable
		Implements IClsDatabaseSchema
		Implements IClsDataDefinition

		''' <summary>
		''' Tagged "SystemSettings", the same as the local and per-line-manager settings tables.
		''' </summary>
		Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			GetMetaProperties = New MetaSchemaProperties
			GetMetaProperties.ActionClass.Add("SystemSettings")
		End Function
		Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
			Get
				TableName = TblName
			End Get
		End Property

		''' <summary>
		''' Member names become column names through ToString, so the underscores stay in the stored
		''' column names.
		''' </summary>
		Enum Fields
			SettingKey
			Default_Reset_Time_Period
			Default_Minutes_per_Reset_Period
			Play_Seconds_Remaining
			Total_Adjustment_Seconds
			Disable_PIN_Requirement
		End Enum

		''' <summary>
		''' The collection is built lazily on first access and reused for the life of this instance.
		''' </summary>
		Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
			Get
				If m_DbFields Is Nothing Then
					m_DbFields = GetFields()
				End If
				Return m_DbFields
			End Get
		End Property

		''' <summary>
		''' Six columns are defined. The string key's length follows SettingKey.Length, and the
		''' numeric settings use Int16, which holds values from -32768 to 32767.
		''' </summary>
		Private Function GetFields() As DBFieldCollection
			m_DbFields = New Unique.Utilities.DBFieldCollection
			m_DbFields.Add(New DBField(TableName, MMEnterpriseSetting.Fields.SettingKey.ToString _
					, True, GetType(String), SettingKey.Length, DbFieldDefault._DefaultValueToEmptyValue, , , , "The key used to load these settings.  Always equal to Enterprise"))
			' Stored as a Byte, with a dropdown driven by the DataSync.RecurrenceInterval type, so
			' the user picks an interval instead of typing a number.
			m_DbFields.Add(New DBField(TableName, MMEnterpriseSetting.Fields.Default_Reset_Time_Period.ToString _
					, True, GetType(Byte), , DbFieldDefault._DefaultValueToEmptyValue, , , , "Determines how often the minutes for a PIN will be reset.", , New DBField.DropdownManagerClass(GetType(DataSync.RecurrenceInterval))))
			m_DbFields.Add(New DBField(TableName, MMEnterpriseSetting.Fields.Default_Minutes_per_Reset_Period.ToString _
					, True, GetType(Int16), , DbFieldDefault._DefaultValueToEmptyValue, , , , "The default number of minutes that a PIN is allowed to use in the established time period."))
			m_DbFields.Add(New DBField(TableName, MMEnterpriseSetting.Fields.Play_Seconds_Remaining.ToString _
					, True, GetType(Int16), , DbFieldDefault._DefaultValueToEmptyValue, , , , "When this number of seconds remaining has passed, then play this as the time remaining."))
			m_DbFields.Add(New DBField(TableName, MMEnterpriseSetting.Fields.Total_Adjustment_Seconds.ToString _
					, True, GetType(Int16), , DbFieldDefault._DefaultValueToEmptyValue, , , , "The total number of seconds to add to the call to compensate for the time it generally takes for the person being called to answer the phone."))
			' This is the only column in the file defaulting through _DefaultValueToZero; every
			' other defaulted column uses _DefaultValueToEmptyValue.
			m_DbFields.Add(New DBField(TableName, MMEnterpriseSetting.Fields.Disable_PIN_Requirement.ToString _
					, True, GetType(Boolean), , DbFieldDefault._DefaultValueToZero, , , , "Disables the requirement for the user to enter a PIN before making a Morale Call.  Disabling PINs is NOT recommended."))
			Return m_DbFields
		End Function

		''' <summary>
		''' Unique on SettingKey. The description says the key is always Enterprise, which makes
		''' this a single-row table.
		''' </summary>
		Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
			Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(MMEnterpriseSetting.Fields.SettingKey)})
		End Sub
		Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
		End Sub
		Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
		End Sub

		''' <summary>
		''' The indexer resolves a Fields member to its DBField by name, triggering the lazy build
		''' on first use.
		''' </summary>
		Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
			Get
				Return DBFields(WhichField.ToString)
			End Get
		End Property
		''' <summary>
		''' Without the flag this returns the bare column name. With it, the name is prefixed by
		''' TableName and a dot.
		''' </summary>
		Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
			Get
				Fn = WhichField.ToString
				If IncludeTableInName Then Fn = TableName & "." & Fn
			End Get
		End Property

		ReadOnly Property Description() As String
			Get
				Return "Keeps track of settings that apply to all Moraleminder systems in the enterprise."
			End Get
		End Property
		Public ReadOnly Property VisibleToUser() As Boolean
			Get
				Return True
			End Get
		End Property

	End Class
	Partial Public Class MMLineManager
		Inherits BaseMMTable
		Implements IClsDatabaseSchema
		Implements IClsDataDefinition

		''' <summary>
		''' Uses the "SetManagement" action class, like MMLineDevice, rather than "SystemSettings".
		''' </summary>
		Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			GetMetaProperties = New MetaSchemaProperties
			GetMetaProperties.ActionClass.Add("SetManagement")
		End Function
		Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
			Get
				TableName = TblName
			End Get
		End Property

		''' <summary>
		''' _VersionStamp has no DBField constructed here; its column is added by
		''' CreateVersionStampField(TableName) in GetFields.
		''' </summary>
		Enum Fields
			GUID
			System_Name
			Install_Date
			_VersionStamp
		End Enum

		Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
			Get
				If m_DbFields Is Nothing Then
					m_DbFields = GetFields()
				End If
				Return m_DbFields
			End Get
		End Property

		Private Function GetFields() As DBFieldCollection
			m_DbFields = New Unique.Utilities.DBFieldCollection
			' The GUID column passes only four arguments, so the remaining DBField options keep
			' their defaults and it gets no description.
			m_DbFields.Add(New DBField(TableName, MMLineManager.Fields.GUID.ToString _
					, True, GetType(Guid)))
			m_DbFields.Add(New DBField(TableName, MMLineManager.Fields.System_Name.ToString _
					, True, GetType(String), 255, DbFieldDefault._DefaultValueToEmptyValue, , , , "Identifies the Morale Minder Line Manager.  Each line manager must have a unique name."))
			m_DbFields.Add(New DBField(TableName, MMLineManager.Fields.Install_Date.ToString _
					, True, GetType(DateTime), , DbFieldDefault._DefaultValueToEmptyValue, , , , "The date that this line manager was installed.  This date is automatically generated the first time the line manager instance runs."))
			' The version-stamp column is appended last, after the three explicitly built columns.
			m_DbFields.Add(CreateVersionStampField(TableName))
			Return m_DbFields
		End Function

		Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
			' Unique on GUID. This is the column that RelateToGUID makes other tables reference.
			Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(MMLineManager.Fields.GUID)})
		End Sub
		Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
		End Sub
		Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
		End Sub

		Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
			Get
				Return DBFields(WhichField.ToString)
			End Get
		End Property
		Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
			Get
				Fn = WhichField.ToString
				If IncludeTableInName Then Fn = TableName & "." & Fn
			End Get
		End Property

		''' <summary>
		''' A temporary MMLineManager supplies the table name and GUID column name. These are passed
		''' to CreateForeignKey along with the caller's table, its GUID column, the delete and
		''' update rules, and an empty string argument. Both tables must already exist in p_dsNew.
		''' </summary>
		Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, _
				ByVal p_TableToRelate As String, _
				ByVal p_GUIDFieldToRelate As String, _
				ByVal DeleteRule As System.Data.Rule, _
				ByVal UpdateRule As System.Data.Rule)
			Dim clsSchema As New MMLineManager
			Unique.Utilities.ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, clsSchema.TableName, p_GUIDFieldToRelate, _
				clsSchema.Fn(MMLineManager.Fields.GUID), _
				DeleteRule, "", UpdateRule)
		End Sub

		''' <summary>
		''' Text shown to users to describe the line manager table.
		''' </summary>
		ReadOnly Property Description() As String
			Get
				Return "Represents a Morale Minder Line Manager.  In an enterprise system, there could be many line managers.  Each line manager will register itself with the central enterprise system when it comes online the first time."
			End Get
		End Property
		Public ReadOnly Property VisibleToUser() As Boolean
			Get
				Return True
			End Get
		End Property
	End Class
	Partial Public Class MMLineManagerSetting
		Inherits BaseMMTable
		Implements IClsDatabaseSchema
		Implements IClsDataDefinition

		''' <summary>
		''' Tagged "SystemSettings" because each row holds settings for one line manager.
		''' </summary>
		Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			GetMetaProperties = New MetaSchemaProperties
			GetMetaProperties.ActionClass.Add("SystemSettings")
		End Function
		Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
			Get
				TableName = TblName
			End Get
		End Property

		''' <summary>
		''' As in MMLineManager, _VersionStamp names the column that CreateVersionStampField adds.
		''' </summary>
		Enum Fields
			GUID
			LineManagerGUID
			_VersionStamp
		End Enum

		Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
			Get
				If m_DbFields Is Nothing Then
					m_DbFields = GetFields()
				End If
				Return m_DbFields
			End Get
		End Property

		''' <summary>
		''' Only three columns are defined: a GUID, the owning line manager's GUID and the version
		''' stamp.
		''' </summary>
		Private Function GetFields() As DBFieldCollection
			m_DbFields = New Unique.Utilities.DBFieldCollection
			m_DbFields.Add(New DBField(TableName, MMLineManagerSetting.Fields.GUID.ToString _
					, True, GetType(Guid)))
			' This is the only column in the file whose fourth argument is False, and its
			' description allows null to mark the default row for new line managers.
			m_DbFields.Add(New DBField(TableName, MMLineManagerSetting.Fields.LineManagerGUID.ToString _
					, False, GetType(Guid), , DbFieldDefault._DefaultValueToEmptyValue, , , , "The line manager related to these settings.  If null, then this is the default value for new line manager instances."))
			m_DbFields.Add(CreateVersionStampField(TableName))
			Return m_DbFields
		End Function

		''' <summary>
		''' Two separate single-column constraints are added. GUID is unique, and LineManagerGUID is
		''' unique on its own, so each line manager has at most one settings row.
		''' </summary>
		Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
			Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(MMLineManagerSetting.Fields.GUID)})
			Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(MMLineManagerSetting.Fields.LineManagerGUID)})
		End Sub
		Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
			' LineManagerGUID is linked to MMLineManager.GUID, passing Rule.Cascade for both the
			' delete and update rules.
			MMLineManager.RelateToGUID(dsNew, TableName, Fn(MMLineManagerSetting.Fields.LineManagerGUID), Rule.Cascade, Rule.Cascade)
		End Sub
		Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
		End Sub

		''' <summary>
		''' The indexer looks up the column by enum name in the cached field collection.
		''' </summary>
		Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
			Get
				Return DBFields(WhichField.ToString)
			End Get
		End Property
		''' <summary>
		''' Setting IncludeTableInName prefixes the name with TableName and a dot.
		''' </summary>
		Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
			Get
				Fn = WhichField.ToString
				If IncludeTableInName Then Fn = TableName & "." & Fn
			End Get
		End Property
		''' <summary>
		''' As with MMLocalSetting.SQLJoin, the parts are joined with no spacing or quoting added.
		''' </summary>
		Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
			Return Fn(WhichField, True) & [Operator] & Value
		End Function

		ReadOnly Property Description() As String
			Get
				Return "Enter table description"
			End Get
		End Property
		Public ReadOnly Property VisibleToUser() As Boolean
			Get
				Return True
			End Get
		End Property

	End Class
	Partial Public Class MMLineDevice
		Inherits BaseMMTable
		Implements IClsDatabaseSchema
		Implements IClsDataDefinition

		''' <summary>
		''' Tagged "SetManagement", the same as MMLineManager.
		''' </summary>
		Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			GetMetaProperties = New MetaSchemaProperties
			GetMetaProperties.ActionClass.Add("SetManagement")
		End Function
		Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
			Get
				TableName = TblName
			End Get
		End Property

		''' <summary>
		''' Member names double as column names through ToString.
		''' </summary>
		Enum Fields
			GUID
			DNIS
			Device_Name
			LineManagerGUID
		End Enum

		Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
			Get
				If m_DbFields Is Nothing Then
					m_DbFields = GetFields()
				End If
				Return m_DbFields
			End Get
		End Property

		''' <summary>
		''' Four columns are defined, with DNIS capped at 30 characters and Device_Name at 50. All
		''' four pass True as the fourth argument.
		''' </summary>
		Private Function GetFields() As DBFieldCollection
			m_DbFields = New Unique.Utilities.DBFieldCollection
			m_DbFields.Add(New DBField(TableName, MMLineDevice.Fields.GUID.ToString _
					, True, GetType(Guid)))
			m_DbFields.Add(New DBField(TableName, MMLineDevice.Fields.DNIS.ToString _
					, True, GetType(String), 30, DbFieldDefault._DefaultValueToEmptyValue, , , , "The Dialed Number Identification Service number.  This is the number for this hardware."))
			m_DbFields.Add(New DBField(TableName, MMLineDevice.Fields.Device_Name.ToString _
					, True, GetType(String), 50, DbFieldDefault._DefaultValueToEmptyValue, , , , "The name of the device as it is registered on the voice server."))
			m_DbFields.Add(New DBField(TableName, MMLineDevice.Fields.LineManagerGUID.ToString _
					, True, GetType(Guid), , DbFieldDefault._DefaultValueToEmptyValue, , , , "The line manager that is connected to this device."))
			Return m_DbFields
		End Function

		''' <summary>
		''' Three independent unique constraints. No two devices may share a GUID, a DNIS or a
		''' Device_Name, while many devices may share one LineManagerGUID.
		''' </summary>
		Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
			Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(MMLineDevice.Fields.GUID)})
			Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(MMLineDevice.Fields.DNIS)})
			Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(MMLineDevice.Fields.Device_Name)})
		End Sub
		Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
			' Each device's LineManagerGUID is linked to MMLineManager.GUID, using Rule.Cascade
			' for both delete and update.
			MMLineManager.RelateToGUID(dsNew, TableName, Fn(MMLineDevice.Fields.LineManagerGUID), Rule.Cascade, Rule.Cascade)
		End Sub
		Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
		End Sub

		Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
			Get
				Return DBFields(WhichField.ToString)
			End Get
		End Property
		Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
			Get
				Fn = WhichField.ToString
				If IncludeTableInName Then Fn = TableName & "." & Fn
			End Get
		End Property

		''' <summary>
		''' This builds the same kind of foreign key as MMLineManager.RelateToGUID, but the
		''' referenced column is MMLineDevice.GUID, taken from a temporary MMLineDevice instance.
		''' </summary>
		Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, _
				ByVal p_TableToRelate As String, _
				ByVal p_GUIDFieldToRelate As String, _
				ByVal DeleteRule As System.Data.Rule, _
				ByVal UpdateRule As System.Data.Rule)
			Dim clsSchema As New MMLineDevice
			Unique.Utilities.ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, clsSchema.TableName, p_GUIDFieldToRelate, _
				clsSchema.Fn(MMLineDevice.Fields.GUID), _
				DeleteRule, "", UpdateRule)
		End Sub

		''' <summary>
		''' Text shown to users to describe the device table.
		''' </summary>
		ReadOnly Property Description() As String
			Get
				Return "Identifies devices that provide voice channels to the line manager services."
			End Get
		End Property
		''' <summary>
		''' Always True, like the other tables here, so this table is listed for users.
		''' </summary>
		Public ReadOnly Property VisibleToUser() As Boolean
			Get
				Return True
			End Get
		End Property
	End Class
End Namespace
