' Describes the event table to the schema framework: its columns, a uniqueness constraint, a
' foreign key, one index, a dropdown for the event type, and a list of renamed columns. Column
' names come from the Fields enum through ToString, so GetFields, Fn, DBFieldItem, the constraints
' and the index all depend on those member names. DBFields builds the field list on first use and
' caches it in m_DbFields. The constraint and index methods read dsNew.Tables(TableName), so that
' table must already be in the DataSet before they run.
Imports Unique.Utilities

Namespace Schema
Partial Public Class UCEEvent
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition
    Implements IClsChangedSchema

    ''' <summary>
    ''' Each member name is used verbatim as a column name, so renaming a member renames the column
    ''' everywhere it is used; for example, Fn(Fields.Message_Type) gives "Message_Type".
    ''' </summary>
    Enum Fields As Integer
        GUID
        SwitchGUID
        Message
        Message_Type
        Message_Date_Time
        Acknowledged
        Acknowledged_By
        NotificationError
        NotificationSent
        UCEStateGUID
        eventLevel
    End Enum

    ''' <summary>
    ''' Stored as a Byte in Message_Type by declaration order, 0 through 3. Reordering or inserting
    ''' members changes the meaning of stored events.
    ''' </summary>
    Enum EventType As Byte
        ''' <summary>
        ''' By declaration order, SystemNotification is stored as 0 and Usage as 5.
        ''' </summary>
        SystemNotification
        Error_Corrected
        Error_Encountered
        UCEDown
        Software
        Usage
    End Enum

    ''' <summary>
    ''' The returned metadata carries one action class name, "ActiveCalls", and nothing else.
    ''' </summary>
    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim metaProps As New Unique.Meta.DBSchema.MetaSchemaProperties
        metaProps.ActionClass.Add("ActiveCalls")
        Return metaProps
    End Function

    ''' <summary>
    ''' Every DBField, constraint, index and qualified name built here is keyed by this value.
    ''' </summary>
    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Each call builds a new collection and assigns it to m_DbFields, so calling this directly
    ''' replaces whatever DBFields had cached.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        With m_DbFields
            .Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), , Unique.Utilities.DbFieldDefault.Assigned))
            .Add(New DBField(TableName, Fields.SwitchGUID.ToString, False, GetType(System.Guid), , Unique.Utilities.DbFieldDefault.Required))
            ' Message holds up to 1000 characters and Acknowledged_By up to 50. Both are required.
            .Add(New DBField(TableName, Fields.Message.ToString, False, GetType(String), 1000, Unique.Utilities.DbFieldDefault.Required))
            ' The Byte column is paired with the EventType dropdown manager, which maps stored
            ' numbers to EventType members and their descriptions.
            .Add(New DBField(TableName, Fields.Message_Type.ToString, False, GetType(Byte), , Unique.Utilities.DbFieldDefault.Required, , , , , False, GetUCEEventTypeDropdownManager()))
            .Add(New DBField(TableName, Fields.Message_Date_Time.ToString, False, GetType(DateTime), , Unique.Utilities.DbFieldDefault.Required))
            .Add(New DBField(TableName, Fields.Acknowledged.ToString, False, GetType(Boolean), , Unique.Utilities.DbFieldDefault.Required))
            .Add(New DBField(TableName, Fields.Acknowledged_By.ToString, False, GetType(String), 50, Unique.Utilities.DbFieldDefault.Required))
            ' The last four columns pass no DbFieldDefault and no length, and supply a description
            ' text instead.
            .Add(New DBField(TableName, Fields.NotificationError.ToString, False, GetType(String), , , , , , "The error raised while sending the notification."))
            .Add(New DBField(TableName, Fields.NotificationSent.ToString, False, GetType(Boolean), , , , , , "Whether the notification was sent."))
            .Add(New DBField(TableName, Fields.UCEStateGUID.ToString, False, GetType(Guid), , , , , , "The state the event belongs to."))
            .Add(New DBField(TableName, Fields.eventLevel.ToString, False, GetType(Boolean), , , , , , "The level flag of the event."))
        End With
        Return m_DbFields
    End Function

    Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            ' The first access builds the list, and later accesses reuse it until m_DbFields is
            ' replaced.
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

    Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        'Uniqueness
        Call CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
    End Sub

    Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Events reference UCEState, not Switch, so an event's switch needs a state row. Deleting
        ' that state row deletes its events, and UCEState itself cascades from Switch.
        Call UCEState.RelateToGroupGUID(dsNew, Me.TableName, Fields.SwitchGUID.ToString, System.Data.Rule.Cascade, System.Data.Rule.None)
    End Sub

    ''' <summary>
    ''' Index on SwitchGUID that includes every other column except GUID.
    ''' </summary>
    Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' SwitchGUID is the only key column. The five names passed to
        ' SetAdditionalIncludeFieldsInIndex are added as included columns, and the notification
        ' columns, UCEStateGUID and eventLevel are not among them.
        Dim iargs As New Unique.Utilities.ADOMod.BuildIndexArgs
        With iargs
            .Table = dsNew.Tables(TableName)
            .SetFieldsToIndex(New String() {Fn(Fields.SwitchGUID)})
            .SetAdditionalIncludeFieldsInIndex(New String() {Fn(Fields.Message), Fn(Fields.Acknowledged), Fn(Fields.Acknowledged_By), Fn(Fields.Message_Date_Time), Fn(Fields.Message_Type)})
        End With
        Unique.Utilities.ADOMod.CreateIndexNonUnique(iargs)
    End Sub

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
        Get
            ' Looks the field up by enum name in the cached collection, so Me(Fields.GUID) returns
            ' the DBField named "GUID".
            Return DBFields(WhichField.ToString)
        End Get
    End Property

    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim sField As String = WhichField.ToString
            ' For example, Fn(Fields.GUID, True) returns TblName followed by ".GUID".
            If IncludeTableInName Then sField = TableName & "." & sField
            Return sField
        End Get
    End Property

    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        ' The parts are joined with no added spaces or quoting. SQLJoin(Fields.Acknowledged, "=",
        ' "1") gives the table name followed by ".Acknowledged=1", and Value is appended exactly
        ' as passed.
        Return Fn(WhichField, True) & [Operator] & Value
    End Function

    Public ReadOnly Property Description() As String
        Get
            Return "Holds events raised by UCE"
        End Get
    End Property

    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Descriptions are keyed by EventType member. A member added to the enum has no description
    ''' here until an entry is added.
    ''' </summary>
    Public Shared Function GetUCEEventTypeDropdownManager() As Unique.Utilities.DBField.DropdownManagerClass
        ' Four of the six EventType members get a description below, while Software and Usage have
        ' no entry.
        Dim UCEEventTypeManager As New Unique.Utilities.DBField.EnumDropdownManagerClass(Of EventType)
        UCEEventTypeManager.Descriptions = New Dictionary(Of EventType, String) From {
            {EventType.SystemNotification, "UCE System notification"},
            {EventType.Error_Corrected, "UCE has encountered an error, and corrected the problem"},
            {EventType.Error_Encountered, "UCE has encountered an error"},
            {EventType.UCEDown, "UCE is down or not collecting calls"}}
        Return UCEEventTypeManager
    End Function

    ''' <summary>
    ''' The listed names differ from the current Message_Type and Message_Date_Time columns only by
    ''' the missing underscore.
    ''' </summary>
    Public Function GetChanges() As System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        ' The function name serves as the return variable, so each call builds and returns a new
        ' list with two entries.
        GetChanges = New List(Of Utility.ChangeSchemaItem)
        GetChanges.Add(New Utility.ChangeSchemaItem("MessageType", #9/14/2011#))
        GetChanges.Add(New Utility.ChangeSchemaItem("MessageDateTime", #9/14/2011#))
    End Function
End Class
End Namespace
