' Describes the table of users currently logged in: its columns, a unique GUID constraint, and
' helpers that turn a Fields value into a column name or a join fragment. Column definitions are
' built once, on the first read of DBFields, and cached in m_DbFields. The default property, Fn
' and SQLJoin all read through that cache, so calling any of them builds it. The shared
' RelateToSecurityMonitorGUID lets other table definitions point a foreign key at this table's
' GUID column.
Imports Unique.Meta
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Imports Display = Unique.CAIRS.Common.Display
Imports Utility = Unique.CAIRS.Common.Schema.Helpers.Utility

Namespace Schema
Public Class SecurityMonitor
	Implements IClsDatabaseSchema, IClsDataDefinition

    ''' <summary>
    ''' Each member name is also the name given to its DBField in GetFields, and the default
    ''' property looks fields up by that text. Renaming a member therefore breaks the lookup unless
    ''' GetFields uses the same name.
    ''' </summary>
    Public Enum Fields
        GUID
        User_Guid
        Computer_Name
        IP_Address
        Last_Name
        First_Name
        Log_In_Time
        Heartbeat
        HeartbeatVerification
        Log_User_Out
        Message_To_User
        System
    End Enum

	Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
		Dim pd As New MetaSchemaProperties
		pd.ActionClass.Add("Users")
		Return pd
	End Function

	Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
		Get
			Return TblName
		End Get
	End Property

    ''' <summary>
    ''' Only DBFields calls this, and only when the cache is empty. It assigns m_DbFields itself as
    ''' well as returning it, so the caller stores the same collection again.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection()
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
        ' Of all the columns, only User_Guid passes a relationship argument,
        ' UserLookup.GUIDRelationship.
        m_DbFields.Add(New DBField(TableName, Fields.User_Guid.ToString, True, GetType(Guid),, DbFieldDefault.Blank,
            UserLookup.GUIDRelationship,,, "User GUID"))
        m_DbFields.Add(New DBField(TableName, Fields.Computer_Name.ToString, False, GetType(String), 100, DbFieldDefault.Blank,,,, "Computer Name"))
        m_DbFields.Add(New DBField(TableName, Fields.IP_Address.ToString, False, GetType(String), 50, DbFieldDefault.Blank,,,, "IP Address"))
        m_DbFields.Add(New DBField(TableName, Fields.Last_Name.ToString, False, GetType(String), 50, DbFieldDefault.Blank,,,, "User's Last Name"))
        m_DbFields.Add(New DBField(TableName, Fields.First_Name.ToString, False, GetType(String), 50, DbFieldDefault.Blank,,,, "User's First Name"))
        m_DbFields.Add(New DBField(TableName, Fields.Log_In_Time.ToString, True, GetType(Date), , DbFieldDefault.Blank,,,, "Time the user logged in"))
        m_DbFields.Add(New DBField(TableName, Fields.Heartbeat.ToString, False, GetType(Date), , DbFieldDefault.Blank,,,, "Heartbeat time"))
        m_DbFields.Add(New DBField(TableName, Fields.HeartbeatVerification.ToString, False, GetType(Date), , DbFieldDefault.Blank,,,, "Heartbeat verification time"))
        m_DbFields.Add(New DBField(TableName, Fields.Log_User_Out.ToString, False, GetType(Boolean), , DbFieldDefault.Blank,,,, "Should this user be logged out in X minutes?"))
        m_DbFields.Add(New DBField(TableName, Fields.Message_To_User.ToString, False, GetType(String), , DbFieldDefault.Blank,,,, "Send this user a message."))
        m_DbFields.Add(New DBField(TableName, Fields.System.ToString, False, GetType(String), , DbFieldDefault.Blank,,,, "Either cairs or sp."))

        Return m_DbFields
    End Function

	Private m_DbFields As DBFieldCollection
    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

    Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' Expects dsNew to already contain a table named TableName. Only the GUID column is made
        ' unique.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
    End Sub

    Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

    End Sub

    Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

    End Sub

    ''' <summary>
    ''' A temporary instance supplies the table name and the GUID column name, so callers need no
    ''' instance of their own. p_FieldToRelate in p_TableToRelate becomes the referencing column,
    ''' and both the delete and update rules default to Rule.None.
    ''' </summary>
    Friend Shared Sub RelateToSecurityMonitorGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_FieldToRelate As String, Optional ByVal DeleteRule As Rule = Rule.None, Optional UpdateRule As Rule = Rule.None)
        Dim tbl As New SecurityMonitor
        ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, tbl.TableName, p_FieldToRelate, tbl.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
    End Sub

	Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
		Get
			Return DBFields(WhichField.ToString)
		End Get
	End Property

    ''' <summary>
    ''' The name comes from the DBField's PermName rather than from the enum text, as the other
    ''' schema classes here use, so reading it builds the field cache. With IncludeTableInName set,
    ''' TableName and a dot are put in front.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
		Get
            Dim ret As String = Me(WhichField).PermName
			If IncludeTableInName Then ret = TableName & "." & ret
			Return ret
		End Get
	End Property

	''' <summary>
	''' This builds the table-qualified column, then Operator, then Value exactly as given. For example,
	''' SQLJoin(Fields.User_Guid, "=", "U.GUID") gives TableName &amp; "." &amp; the User_Guid
	''' column name &amp; "=U.GUID". Value is not quoted or escaped.
	''' </summary>
	Public Function SQLJoin(WhichField As Fields, [Operator] As String, Value As String) As String
		SQLJoin = Fn(WhichField, True) & [Operator] & Value
	End Function

	Public ReadOnly Property Description() As String
		Get
			Return "Users currently logged into CAIRS.Net"
		End Get
	End Property

	Public ReadOnly Property VisibleToUser() As Boolean
		Get
			Return True
		End Get
	End Property

End Class

End Namespace
