' Defines the sync log table as a set of DBField definitions, then adds its unique constraint and
' foreign keys to a DataSet. DBFields builds the field collection on first read through GetFields
' and keeps it in m_DbFields. DBFieldItem, Fn and SQLJoin each resolve a Fields member through
' that cached collection by the member's name. CreateTableConstraints and
' CreateForeignKeyConstraints find this table in the given DataSet by TableName. The shared
' RelateToSwitchSyncLogGuid lets other schema classes point one of their columns at this table's
' GUID.
Imports Unique.Utilities
Imports Unique.DTO.Table.SwitchSyncLog

Namespace Schema
Partial Public Class SwitchSyncLog
    Implements IClsDatabaseSchema, IClsDataDefinition

    ''' <summary>
    ''' Tags the table with the single action class "Switch"; each call builds a new
    ''' MetaSchemaProperties.
    ''' </summary>
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties

        Dim metaProps As New Meta.DBSchema.MetaSchemaProperties

        metaProps.ActionClass.Add("Switch")

        Return metaProps

    End Function

    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Builds a new collection and stores it in m_DbFields before returning it, so DBFields calls
    ''' it only while that cache is Nothing. Each field's name is the Fields member's ToString,
    ''' which is the key DBFieldItem later looks up.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection

        m_DbFields = New DBFieldCollection

        With m_DbFields

            .Add(New DBField(TableName, SwitchSyncLog.Fields.GUID.ToString, True, GetType(Guid)))
            .Add(New DBField(TableName, SwitchSyncLog.Fields.SwitchGUID.ToString, True, GetType(Guid), , , , ,
                             DBField.SqlAggregateType.None, "Since this table can hold data for multiple switches, this field will be used to track specifically which switch this row of data pertains to"))
            .Add(New DBField(TableName, SwitchSyncLog.Fields.SwitchType.ToString, True, GetType(Byte), , , , , ,
                         "Provides the Switch Type."))
            ' SyncType and SyncStatus each get a DropdownManager built from an enum type,
            ' DataSync.EWSDSyncType and SwitchSyncStatus respectively.
            .Add(New DBField(TableName, SwitchSyncLog.Fields.SyncType.ToString, True, GetType(Byte), , , , , ,
                         "The Sync Type enum value based off of the Switch Type is recorded here") With {.DropdownManager = New DBField.DropdownManagerClass(GetType(DataSync.EWSDSyncType))})
            .Add(New DBField(TableName, SwitchSyncLog.Fields.RequestID.ToString, False, GetType(Guid), , , , ,
                         , "The Request GUID that was created in WOPR for the Get Sync request"))
            .Add(New DBField(TableName, SwitchSyncLog.Fields.SyncStatus.ToString, False, GetType(Integer), , , , ,
                         , "This is the status of the Request GUID based off the enum Unique.DTO.Table.SwitchRequest.ProcessStatus") With {.DropdownManager = New DBField.DropdownManagerClass(GetType(SwitchSyncStatus))})
            .Add(New DBField(TableName, SwitchSyncLog.Fields.SyncDetails.ToString, False, GetType(String), , , , ,
                         , "If the request fails this field will populate with an error msg on the failure"))
            .Add(New DBField(TableName, SwitchSyncLog.Fields.Date_Time.ToString, True, GetType(Date), , DbFieldDefault.DateNow, , ,
                         , "Provides the Date and Time."))
            .Add(New DBField(TableName, SwitchSyncLog.Fields.RecordsOutofSync.ToString, False, GetType(Integer), , , , ,
                         , "Tally of Out of Sync records for the respective Data Syncs"))
            .Add(New DBField(TableName, SwitchSyncLog.Fields.SyncProjectGUID.ToString, False, GetType(Guid), , ,
                             , , , "The data sync project this log member is related to"))
            .Add(New DBField(TableName, SwitchSyncLog.Fields.Sync_Parameters.ToString, False, GetType(String), , ,
                             , , , "Optional parameter sent to Switch."))
        End With

        Return m_DbFields

    End Function

    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            ' Lazy build: the first read fills the cache, and every later read returns that same
            ' collection.
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property


    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

        ' GUID is the only column given a unique constraint, and dsNew must already hold a table
        ' named TableName.
        ADOmod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))

    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

        ' The link to the switch passes Rule.Cascade for both rules, while the link to the sync
        ' project passes Rule.None for both, so that relation leaves log rows untouched when a
        ' project row changes.
        Switch.RelateToGroupGUID(dsNew, TableName, Fn(SwitchSyncLog.Fields.SwitchGUID), Rule.Cascade, Rule.Cascade)
        SwitchSyncProject.RelateToSwitchSyncProjectGuid(dsNew, TableName, Fn(SwitchSyncLog.Fields.SyncProjectGUID), Rule.None, Rule.None)

    End Sub

    ''' <summary>
    ''' No indexes are defined for this table.
    ''' </summary>
    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

    End Sub

    ''' <summary>
    ''' Default indexer that looks a field up by the Fields member's name, so a member resolves only
    ''' if GetFields added a field with exactly that name.
    ''' </summary>
    Default Public Overloads ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' Returns the field's PermName, or TableName, a dot and the PermName when IncludeTableInName
    ''' is True; for example, Fn(Fields.GUID, True) gives the table name, ".", then GUID's PermName.
    ''' </summary>
    Public Overloads ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim sOut As String
            sOut = Me.DBFieldItem(WhichField).PermName
            If IncludeTableInName Then
                sOut = TableName & "." & sOut
            End If
            Return sOut
        End Get
    End Property

    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        Return Fn(WhichField, True) & [Operator] & Value
    End Function

    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            Return "The status of requests for Data Syncs sent to the switch as well as the tally of Out of Sync items for each Data Sync type is held in this table"
        End Get
    End Property

    ''' <summary>
    ''' Creates a new SwitchSyncLog only to read its table name and GUID column name. It then adds a
    ''' foreign key from p_FieldToRelate in p_TableToRelate to that GUID, passing Rule.Cascade in
    ''' both rule slots it sets. SwitchSyncLogDetails uses this for its SwitchSyncLogGUID column.
    ''' </summary>
    Friend Shared Sub RelateToSwitchSyncLogGuid(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_FieldToRelate As String)

        Dim bo As New SwitchSyncLog

        ADOmod.CreateForeignKey(p_dsNew, p_TableToRelate, bo.TableName, p_FieldToRelate, bo.Fn(SwitchSyncLog.Fields.GUID), _
            Rule.Cascade, , Rule.Cascade)

    End Sub

    ''' <summary>
    ''' Member names are the field names used by GetFields and DBFieldItem, and their order here
    ''' differs from the order in which GetFields adds the fields.
    ''' </summary>
    Public Enum Fields
        GUID
        SwitchSyncLogGUID
        Date_Time
        SyncStatus
        SyncDetails
        Time_Completed
        SwitchType
        SwitchGUID
        SyncProjectGUID
        SyncType
        RecordsOutofSync
        RequestID
        Sync_Parameters
    End Enum
End Class
End Namespace
