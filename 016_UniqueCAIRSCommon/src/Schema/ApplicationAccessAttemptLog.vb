' Defines the schema of a log table that records each login attempt: the application key, the
' time, the user name given, the location and whether it succeeded. GetFields builds the column
' list once, and DBFields caches it for the indexer and for callers. Fn turns a Fields member into
' its column name. CreateTableConstraints and CreateIndexes use Fn to name the columns they apply
' to. Because the enum member names are the column names, renaming a member renames the column
' everywhere.
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod

Namespace Schema
Partial Public Class ApplicationAccessAttemptLog
	Inherits BaseSecurityTable
	Implements IClsDatabaseSchema, Unique.Utilities.IClsDataDefinition

	''' <summary>
	''' Marks the table as a system table and attaches two action class names, "Users" and
	''' "ServiceExceptionLog", as plain strings.
	''' </summary>
	Public Overridable Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
		Dim ret As New Meta.DBSchema.MetaSchemaProperties
		ret.IsSystemTable = True

		ret.ActionClass.Add("Users")
		ret.ActionClass.Add("ServiceExceptionLog")

		Return ret
	End Function

	Public Overridable ReadOnly Property TableName As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
		Get
			Return TblName
		End Get
	End Property

	''' <summary>
	''' Assigns m_DbFields as well as returning it, and adds the columns in the same order as the
	''' Fields enum.
	''' </summary>
	Private Function GetFields() As Unique.Utilities.DBFieldCollection
		m_DbFields = New DBFieldCollection
		m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
		m_DbFields.Add(New DBField(TableName, Fields.ApplicationKey.ToString, True, GetType(String), 255, DbFieldDefault.NonDBDefault, , , , "The key that defines the application that the user was logging in to."))
		m_DbFields.Add(New DBField(TableName, Fields.Attempt_Date_and_Time.ToString, True, GetType(DateTime), , DbFieldDefault.NonDBDefault, , , , "When the login attempt was made."))
		m_DbFields.Add(New DBField(TableName, Fields.User_Name.ToString, True, GetType(String), 255, DbFieldDefault.NonDBDefault, , , , "The user name that the login attempt was made under.  This could be a valid or an invalid user name."))
		m_DbFields.Add(New DBField(TableName, Fields.Location.ToString, True, GetType(String), 255, DbFieldDefault.NonDBDefault, , , , "The location that the login attempt was made from.  This could be a computer name or IP address, depending on the context."))
		m_DbFields.Add(New DBField(TableName, Fields.Was_Attempt_Successful.ToString, True, GetType(Boolean), , DbFieldDefault.NonDBDefault, , , , "Indicates whether or not the login attempt was successful."))
		Return m_DbFields
	End Function

	Public ReadOnly Property DBFields As Unique.Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
		Get
			' The collection is built on first access only, so every later call on this instance
			' returns the same collection.
			If m_DbFields Is Nothing Then m_DbFields = GetFields()
			Return m_DbFields
		End Get
	End Property

	Public Sub CreateTableConstraints(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
		' GUID is the only column constrained to be unique, so repeated attempts by one user at
		' the same time are still separate rows.
		CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(ApplicationAccessAttemptLog.Fields.GUID))
	End Sub

	''' <summary>
	''' No foreign keys, so ApplicationKey and User_Name are not checked against any other table
	''' when a row is written.
	''' </summary>
	Public Sub CreateForeignKeyConstraints(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
	End Sub

	Public Sub CreateIndexes(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
		' First index: user name ascending, then newest attempt first, then application key, with
		' the success flag carried as an included column.
		Dim bia As New BuildIndexArgs
		bia.Table = dsNew.Tables(TableName)
		bia.lstSortedIndex = New List(Of SortedIndexItem)
		bia.lstSortedIndex.Add(SortedIndexItem.NewAscending(Fn(ApplicationAccessAttemptLog.Fields.User_Name)))
		bia.lstSortedIndex.Add(SortedIndexItem.NewDescending(Fn(ApplicationAccessAttemptLog.Fields.Attempt_Date_and_Time)))
		bia.lstSortedIndex.Add(SortedIndexItem.NewAscending(Fn(ApplicationAccessAttemptLog.Fields.ApplicationKey)))
		bia.SetAdditionalIncludeFieldsInIndex(Fn(ApplicationAccessAttemptLog.Fields.Was_Attempt_Successful))
		CreateIndexNonUnique(bia)

		' Second index: per application, newest attempt first, carrying user name, location and
		' success as included columns.
		Dim bia2 As New BuildIndexArgs
		bia2.Table = dsNew.Tables(TableName)
		bia2.lstSortedIndex = New List(Of SortedIndexItem)
		bia2.lstSortedIndex.Add(SortedIndexItem.NewAscending(Fn(ApplicationAccessAttemptLog.Fields.ApplicationKey)))
		bia2.lstSortedIndex.Add(SortedIndexItem.NewDescending(Fn(ApplicationAccessAttemptLog.Fields.Attempt_Date_and_Time)))
		bia2.SetAdditionalIncludeFieldsInIndex(Fn(ApplicationAccessAttemptLog.Fields.User_Name), Fn(ApplicationAccessAttemptLog.Fields.Location), Fn(ApplicationAccessAttemptLog.Fields.Was_Attempt_Successful))
		CreateIndexNonUnique(bia2)
	End Sub

	Default Public ReadOnly Property DBFieldItem(WhichField As Fields) As DBField
		Get
			' The lookup key is the enum name, which is the same string GetFields used when it
			' added each column.
			Return DBFields(WhichField.ToString)
		End Get
	End Property

	''' <summary>
	''' For example, Fields.User_Name gives "User_Name", and with IncludeTableInName True it gives
	''' TableName &amp; ".User_Name".
	''' </summary>
	Public ReadOnly Property Fn(WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
		Get
			Dim ret As String = WhichField.ToString
			If IncludeTableInName = True Then
				ret = TableName & "." & ret
			End If
			Return ret
		End Get
	End Property

	Public ReadOnly Property Description As String
		Get
			Return "Enter table description"
		End Get
	End Property

	Public ReadOnly Property VisibleToUser As Boolean
		Get
			Return True
		End Get
	End Property

    Public Enum Fields
        GUID
        ApplicationKey
        Attempt_Date_and_Time
        User_Name
        Location
        Was_Attempt_Successful
    End Enum
End Class
End Namespace
