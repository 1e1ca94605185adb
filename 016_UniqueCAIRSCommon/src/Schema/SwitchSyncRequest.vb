' Defines the schema for a table of pending switch sync requests. Each row names the switch, when
' the request was made and optionally scheduled, an optional single record and its table, a
' status, the requesting user, and a link to a sync history row once the sync starts. GetChanges
' reports two retired columns, and GetMetaProperties records metadata-only relationships to
' SystemRecordReference and UserLookup. CreateForeignKeyConstraints adds real DataSet keys to
' SwitchSyncHistory and Switch. Unlike the list table above, Fn returns the enum member name
' directly without reading DBFields. RelateToGUID lets other tables, such as
' SwitchSyncRequestAssoc, point at this one by GUID.
Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema
Partial Public Class SwitchSyncRequest
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition
    Implements IClsChangedSchema

    ''' <summary>
    ''' The retired columns are named by literal strings because they have no Fields members.
    ''' </summary>
    Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        Dim retList As New List(Of Utility.ChangeSchemaItem)

        ''This change marks the column as 'not needed'.  It does not cause it to be created or deleted.
        retList.Add(Utility.ChangeSchemaItem.DeletedField("Sync_Local_Changes", #2/24/2020#))
        retList.Add(Utility.ChangeSchemaItem.DeletedField("Sync_Switch_Changes", #2/24/2020#))

        Return retList
    End Function

    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim ThisTable As New MetaSchemaProperties

        ' The table is registered under both the shared "SwitchSync" action class and its own
        ' table name.
        ThisTable.ActionClass.Add("SwitchSync")
        ThisTable.ActionClass.Add(TblName)

        ' These relationships exist only in the metadata list; CreateForeignKeyConstraints does
        ' not create keys for SyncRecordGUID or RequestedByUserGUID.
        ThisTable.CustomRelationshipList.Add(ForeignKeyDefinition.NewSingle(TableName, Fn(Fields.SyncRecordGUID), "SystemRecordReference", SystemRecordReference.Fields.GUID.ToString))
        ThisTable.CustomRelationshipList.Add(ForeignKeyDefinition.NewSingle(TableName, Fn(Fields.RequestedByUserGUID), "UserLookup", UserLookup.Fields.GUID.ToString))

        Return ThisTable
    End Function

    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        ' GUID is the row key; its AutoNumber default fills it on insert, and
        ' CreateTableConstraints makes it unique.
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), p_fieldDefaultValue:=DbFieldDefault.AutoNumber))

        m_DbFields.Add(New DBField(TableName, Fields.Request_Date_and_Time.ToString, True, GetType(Date), p_fieldDescription:="The date and time that the sync was requested."))
        m_DbFields.Add(New DBField(TableName, Fields.Schedule_Date_and_Time.ToString, False, GetType(Date), p_fieldDescription:="The date and time that this sync should run.  Set this value to null to run when CES next runs the sync process."))
        ' SwitchGUID carries a schema relationship from Switch.GUIDRelationship, and also gets a
        ' separate DataSet foreign key in CreateForeignKeyConstraints.
        m_DbFields.Add(New DBField(TableName, Fields.SwitchGUID.ToString, True, GetType(Guid), p_schemaRelationship:=Switch.GUIDRelationship(Nothing), p_fieldDescription:="The switch to sync."))
        m_DbFields.Add(New DBField(TableName, Fields.SyncRecordGUID.ToString, False, GetType(Guid), p_fieldDescription:="If syncing a single record, this is the record to sync."))
        m_DbFields.Add(New DBField(TableName, Fields.SyncRecordTable.ToString, False, GetType(String), p_maxLength:=255, p_fieldDescription:="If syncing a single record, this is the table where the record is located."))
        m_DbFields.Add(New DBField(TableName, Fields.SwitchSyncHistoryGUID.ToString, False, GetType(Guid), p_fieldDescription:="The sync history record that this request relates to. If the sync has not yet started, this value is null."))
        m_DbFields.Add(New DBField(TableName, Fields.Delete_Record_During_Sync.ToString, True, GetType(Boolean), p_fieldDefaultValue:=DbFieldDefault.False, p_fieldDescription:="If true, then this record will be deleted during the switch sync process."))
        ' The status is stored as a Byte, and its dropdown choices come from the SyncRequestStatus
        ' enum, so that enum's values must fit in 0 to 255.
        m_DbFields.Add(New DBField(TableName, Fields.Sync_Request_Status.ToString, True, GetType(Byte), p_dropdownClass:=New DBField.DropdownManagerClass(GetType(DTO.Table.SwitchSyncRequest.SyncRequestStatus)), p_fieldDescription:="The status of this request."))
        m_DbFields.Add(New DBField(TableName, Fields.RequestedByUserGUID.ToString, True, GetType(Guid), p_fieldDescription:="The user that requested the sync."))


        Return m_DbFields
    End Function
    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            ' The collection is built on first access and then reused; Fn in this class does not
            ' depend on it.
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

    Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        dsNew.Tables(TableName).CreateUNIQUEConstraint(Fn(Fields.GUID))
    End Sub

    Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

        ' SetNull means deleting a history row keeps the request but clears its link, which is why
        ' SwitchSyncHistoryGUID is declared with False in GetFields.
        SwitchSyncHistory.RelateToGUID(dsNew, TableName, Fn(Fields.SwitchSyncHistoryGUID), Data.Rule.SetNull, Data.Rule.SetNull)
        ' Cascade means deleting a switch also deletes its pending requests.
        Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID), Data.Rule.Cascade, Data.Rule.Cascade)

    End Sub

    Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' A non-unique index on SwitchGUID lets the requests for one switch be found without a
        ' scan.
        dsNew.Tables(TableName).CreateIndexNonUnique(Fn(Fields.SwitchGUID))
    End Sub

    ''' <summary>
    '''     Retrieve the Permanent Field Name of the Given field based on the Field Property of this class.
    ''' </summary>
    ''' <param name="WhichField"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Default Public ReadOnly Property DBFieldItem(WhichField As Fields) As DBField
        Get
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property
    Public ReadOnly Property Fn(WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
        Get
            Dim strResult As String
            ' The enum name itself is used as the column name; for example, Fn(Fields.SwitchGUID,
            ' True) gives the table name followed by ".SwitchGUID".
            strResult = WhichField.ToString

            If IncludeTableInName = True Then
                strResult = TableName & "." & strResult
            End If

            Return strResult
        End Get
    End Property

    Public ReadOnly Property Description As String
        Get
            Return "Keeps track of syncs that are requested for CALTETIX switches that have not been completed yet.  This table may eventually manage syncs for other switch types."
        End Get
    End Property

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' A temporary instance supplies this table's name and GUID column, and the key runs from
    ''' p_GUIDFieldToRelate in p_TableToRelate to that GUID, using the caller's delete and update
    ''' rules.
    ''' </summary>
    Friend Shared Sub RelateToGUID(p_dsNew As DataSet, p_TableToRelate As String, p_GUIDFieldToRelate As String, DeleteRule As Data.Rule, UpdateRule As Data.Rule)
        Dim ThisTable As New SwitchSyncRequest
        ADOMod.CreateForeignKey(p_dsNew,
                                                       p_TableToRelate,
                                                       ThisTable.TableName,
                                                       p_GUIDFieldToRelate,
                                                       ThisTable.Fn(Fields.GUID), DeleteRule,
                                                       UpdateRule:=UpdateRule)
    End Sub
    ''' <summary>
    ''' These member names are the column names used by GetFields and Fn.
    ''' </summary>
    Public Enum Fields
        SyncRecordGUID
        RequestedByUserGUID
        GUID
        Request_Date_and_Time
        Schedule_Date_and_Time
        SwitchGUID
        SyncRecordTable
        SwitchSyncHistoryGUID
        Delete_Record_During_Sync
        Sync_Request_Status
    End Enum
End Class
End Namespace
