' Defines the schema of a table that holds one row of password and login policy per application,
' keyed by Application_Key. GetFields builds the column list once, and DBFields caches it. The
' indexer and callers reach the columns through DBFields. Fn maps a Fields member to its column
' name for the constraint code. CreateTableConstraints makes both GUID and Application_Key unique.
' Security_Configuration_Option is stored as a Byte and edited through a dropdown over
' StandardSecuritySettings, so the two enums and the column types must stay in step.
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod

Namespace Schema
Partial Public Class ApplicationSecuritySettings
	Inherits BaseSecurityTable
	Implements IClsDatabaseSchema, Unique.Utilities.IClsDataDefinition

	''' <summary>
	''' Only the "SystemSettings" action class is added. Unlike the access log, IsSystemTable is not
	''' set here.
	''' </summary>
	Public Overridable Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
		Dim ret As New Meta.DBSchema.MetaSchemaProperties
		ret.ActionClass.Add("SystemSettings")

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
		m_DbFields.Add(New DBField(TableName, Fields.Application_Key.ToString, True, GetType(String), 255, DbFieldDefault.NonDBDefault, , , , "A key that allows the system to look up security settings for an application.  This setting should not be changed.  This setting relates to the applicationName key in the appSettings section of the web.config or (appname).exe.config file."))
		m_DbFields.Add(New DBField(TableName, Fields.Application_Display_Name.ToString, True, GetType(String), 255, DbFieldDefault.NonDBDefault, , , , "The name of the application as the users see it.  This setting can be changed based on administrator and site preference."))
		' The column type is Byte, matching the underlying type of StandardSecuritySettings. The
		' dropdown manager is generic over that enum, so the stored values are 0 for Standard and
		' 1 for Custom.
		m_DbFields.Add(New DBField(TableName, Fields.Security_Configuration_Option.ToString, True, GetType(Byte), , DbFieldDefault.NonDBDefault, , , , "A setting that allows standard settings to be applied automatically, but that also allows customization of settings.", , New Unique.Utilities.DBField.EnumDropdownManagerClass(Of ApplicationSecuritySettings.StandardSecuritySettings)))
		' The attempt limit is a Short, so its range tops out at 32767. The window in minutes is
		' an Integer.
		m_DbFields.Add(New DBField(TableName, Fields.Maximum_Invalid_Password_Attempts.ToString, False, GetType(Short), , DbFieldDefault.NonDBDefault, , , , "the number of invalid password attempts allowed within the password attempt window before being locked out of the system."))
		m_DbFields.Add(New DBField(TableName, Fields.Password_Attempt_Window_in_Minutes.ToString, False, GetType(Integer), , DbFieldDefault.NonDBDefault, , , , "The number of minutes after which the invalid password attempt count is reset."))
		' The minimum count columns from here on are Bytes, so no minimum above 255 can be stored.
		m_DbFields.Add(New DBField(TableName, Fields.Minimum_Password_Length.ToString, False, GetType(Byte), , DbFieldDefault.NonDBDefault, , , , "Determines how many characters are required in the password."))
		m_DbFields.Add(New DBField(TableName, Fields.Minimum_Required_Numeric_Password_Characters.ToString, False, GetType(Byte), , DbFieldDefault.NonDBDefault, , , , "Determines how many numeric characters are required in a password."))
		m_DbFields.Add(New DBField(TableName, Fields.Minimum_Required_Password_Letters.ToString, False, GetType(Byte), , DbFieldDefault.NonDBDefault, , , , "Determines how many letters are required in a password."))
		m_DbFields.Add(New DBField(TableName, Fields.Minimum_Required_Upper_Case_Password_Letters.ToString, False, GetType(Byte), , DbFieldDefault.NonDBDefault, , , , "Determines how many upper case letters are required in a password."))
		m_DbFields.Add(New DBField(TableName, Fields.Minimum_Required_Lower_Case_Password_Letters.ToString, False, GetType(Byte), , DbFieldDefault.NonDBDefault, , , , "Determines how many lower case letters are required in a password."))
		' Parts of this description are built from enum names, so the text follows a renamed
		' member. Here it ends with "relates to the Allowed_Password_Symbols field."
		m_DbFields.Add(New DBField(TableName, Fields.Minimum_Required_Password_Symbol_Characters.ToString, False, GetType(Byte), , DbFieldDefault.NonDBDefault, , , , "Determines how many symbol characters are required in a password.  This relates to the " & Fields.Allowed_Password_Symbols.ToString & " field."))
		' Allowed_Password_Symbols is capped at 255 characters. The regular expression and the
		' free text columns after it pass no length.
		m_DbFields.Add(New DBField(TableName, Fields.Allowed_Password_Symbols.ToString, False, GetType(String), 255, DbFieldDefault.NonDBDefault, , , , "The group of characters that count as valid symbols to satisfy the requirement for the " & Fields.Minimum_Required_Password_Symbol_Characters.ToString & " setting."))
		m_DbFields.Add(New DBField(TableName, Fields.Password_Strength_Regular_Expression.ToString, False, GetType(String), , DbFieldDefault.NonDBDefault, , , , "An advanced setting that allows an administrator to specifiy a regular expression to enforce advanced password security requirements.  Do not change this setting unless you have a strong working knowledge of how to write regular expressions."))
		m_DbFields.Add(New DBField(TableName, Fields.Password_Strength_Description.ToString, False, GetType(String), , DbFieldDefault.NonDBDefault, , , , "Describes the requirements imposed by the " & Fields.Password_Strength_Regular_Expression.ToString & " field so that a user that is creating a new password can understand the requirement."))
		m_DbFields.Add(New DBField(TableName, Fields.Additional_Password_Instructions.ToString, False, GetType(String), , DbFieldDefault.NonDBDefault, , , , "Additional instructions for a user that is choosing a new password.  This could include any advice that would help a user create a good password."))
		m_DbFields.Add(New DBField(TableName, Fields.Allow_Password_Reset_By_Email.ToString, False, GetType(Boolean), , DbFieldDefault.NonDBDefault, , , , "Determines whether or not a user can reset their password if they forget it though a link sent to their email address."))
		m_DbFields.Add(New DBField(TableName, Fields.Require_Administrator_Approval_After_Registration.ToString, False, GetType(Boolean), , DbFieldDefault.NonDBDefault, , , , "Determines whether or not an administrator needs to approve "))
		m_DbFields.Add(New DBField(TableName, Fields.Allow_Remember_Password.ToString, False, GetType(Boolean), , DbFieldDefault.NonDBDefault, , , , "Determines whether the related application can remember all users' passwords for automatic login."))
		' Does_Password_Expire and Password_Expiration_Days each name the other in their
		' descriptions, again through the enum names.
		m_DbFields.Add(New DBField(TableName, Fields.Does_Password_Expire.ToString, False, GetType(Boolean), , DbFieldDefault.NonDBDefault, , , , "Determines whether or not passwords expire.  This setting relates to the " & Fields.Password_Expiration_Days.ToString & " field."))
		m_DbFields.Add(New DBField(TableName, Fields.Password_Expiration_Days.ToString, False, GetType(Short), , DbFieldDefault.NonDBDefault, , , , "If passwords expire, this setting determines how many days before a password exires.  This setting relates to the " & Fields.Does_Password_Expire.ToString & " setting."))
		m_DbFields.Add(New DBField(TableName, Fields.Minimum_Hours_Before_Next_Password_Change.ToString, False, GetType(Short), , DbFieldDefault.NonDBDefault, , , , "If a user changes their password, this is the number of hours the user has to wait before changing their password again.  The system administrator can change another users' password at any time without waiting."))
		m_DbFields.Add(New DBField(TableName, Fields.Require_Different_Password_than_Previous_Count.ToString, False, GetType(Byte), , DbFieldDefault.NonDBDefault, , , , "The number of previous passwords that must be different from any new password entered."))
		' PasswordDictionary is named only in this text. No foreign key or constraint ties this
		' column to that table.
		m_DbFields.Add(New DBField(TableName, Fields.Use_Password_Restriction_List.ToString, False, GetType(Boolean), , DbFieldDefault.NonDBDefault, , , , "If true, then the new password that a user chooses cannot contain any of the entries in the PasswordDictionary table."))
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
		' Making Application_Key unique allows at most one settings row per application. A second
		' row with the same key violates this constraint.
		CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(ApplicationSecuritySettings.Fields.GUID))
		CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(ApplicationSecuritySettings.Fields.Application_Key))
	End Sub

	''' <summary>
	''' No foreign keys are defined, so Application_Key is not checked against any other table.
	''' </summary>
	Public Sub CreateForeignKeyConstraints(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
	End Sub

	Default Public ReadOnly Property DBFieldItem(WhichField As Fields) As DBField
		Get
			' The lookup key is the enum name, which is the same string GetFields used when it
			' added each column.
			Return DBFields(WhichField.ToString)
		End Get
	End Property

	''' <summary>
	''' For example, Fields.Application_Key gives "Application_Key", and with IncludeTableInName
	''' True it gives TableName &amp; ".Application_Key".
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

	''' <summary>
	''' Left empty, so this table gets no secondary indexes. The only per-column rules are the two
	''' unique constraints above.
	''' </summary>
	Public Sub CreateIndexes(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

	End Sub

	Public ReadOnly Property Description As String
		Get
			Return "Security Settings by Application.  These settings determine what the security requirements are."
		End Get
	End Property

	Public ReadOnly Property VisibleToUser As Boolean
		Get
			Return True
		End Get
	End Property

    ''' <summary>
    ''' Each member name is used verbatim as a column name and inside some column descriptions, so
    ''' renaming one changes the schema.
    ''' </summary>
    Public Enum Fields
        GUID
        Application_Key
        Application_Display_Name
        Security_Configuration_Option
        Maximum_Invalid_Password_Attempts
        Password_Attempt_Window_in_Minutes
        Minimum_Password_Length
        Minimum_Required_Numeric_Password_Characters
        Minimum_Required_Password_Letters
        Minimum_Required_Upper_Case_Password_Letters
        Minimum_Required_Lower_Case_Password_Letters
        Minimum_Required_Password_Symbol_Characters
        Allowed_Password_Symbols
        Password_Strength_Regular_Expression
        Password_Strength_Description
        Additional_Password_Instructions
        Allow_Password_Reset_By_Email
        Require_Administrator_Approval_After_Registration
        Allow_Remember_Password
        Does_Password_Expire
        Password_Expiration_Days
        Minimum_Hours_Before_Next_Password_Change
        Require_Different_Password_than_Previous_Count
        Use_Password_Restriction_List
    End Enum

    ''' <summary>
    ''' Stored in Security_Configuration_Option: Standard applies the standard password and login
    ''' settings automatically; Custom keeps the values the administrator enters in the other
    ''' columns.
    ''' </summary>
    Public Enum StandardSecuritySettings As Byte
        ''' <summary>
        ''' Standard is 0 and Custom is 1 by declaration order, so reordering these members would
        ''' change what the stored bytes mean.
        ''' </summary>
        Standard
        Custom
    End Enum
End Class
End Namespace
