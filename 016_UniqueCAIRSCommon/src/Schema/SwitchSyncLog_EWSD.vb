' Describes the log of sync requests sent to a switch: thirteen columns covering the request, its
' status, error details, the out-of-sync tally, sync parameters, retention days and an MLN-report
' flag. It also has a unique constraint on GUID and a cascading foreign key from SwitchGUID
' through Switch.RelateToGroupGUID. A shared helper lets other tables point a foreign key at this
' table's GUID. The column collection is built on the first read of DBFields and reused
' afterwards, and every name lookup goes through the Fields enum member text. The constraint
' methods expect a DataSet that already contains a table named TableName.
Imports Unique.CAIRS.Common.DTO
Imports Unique.CAIRS.Common.Cairs_APIBase
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.DTO.Table
Imports Newtonsoft.Json

Namespace Schema

    Partial Public Class SwitchSyncLog_EWSD
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition

        ''' <summary>
        ''' Like the import log, this table is tagged with the "SwitchSyncProject" action class, and
        ''' each call returns a new metadata object.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim mpMetaProperties As New Meta.DBSchema.MetaSchemaProperties
            mpMetaProperties.ActionClass.Add("SwitchSyncProject")

            Return mpMetaProperties
        End Function
#Region "Table Schema"
        'Relates this table to the Table holding the guid
        Friend Shared Sub RelateToSwitchsyncLog_EWSDGuid(p_dsNew As DataSet, p_TableToRelate As String, p_FieldToRelate As String)
            ' A separate instance is created only to read this table's name and its GUID column
            ' name, so each call builds a fresh field collection on that instance.
            Dim clsSwTbl As New SwitchSyncLog_EWSD()
            ' The calling table and column are the child side and this table's GUID is the parent
            ' side; both rule arguments are Cascade.
            CreateForeignKey(p_dsNew, p_TableToRelate, clsSwTbl.TableName, p_FieldToRelate, clsSwTbl.Fn(Fields.GUID, False), Rule.Cascade, "", Rule.Cascade)
        End Sub

        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        Private Function GetFields() As DBFieldCollection
            m_DBFields = New DBFieldCollection

            ' Each column is keyed by its enum member's text, which is what DBFieldItem and Fn
            ' later look up.
            m_DBFields.Add(New DBField(Me.TableName, Fields.GUID.ToString, True, p_dataType:=GetType(Guid)))
            m_DBFields.Add(New DBField(Me.TableName, Fields.SwitchGUID.ToString, required:=True, p_dataType:=GetType(Guid), p_fieldDescription:="Since this table can hold data for multiple switches, this field will be used to track specifically which switch this row of data pertains to"))
            m_DBFields.Add(New DBField(Me.TableName, Fields.SwitchType.ToString, required:=True, p_dataType:=GetType(Byte), p_fieldDescription:="Provides the Switch Type."))
            ' SyncType is stored as a Byte, and the dropdown manager maps those stored numbers to
            ' DataSync.EWSDSyncType.
            Dim f = New DBField(Me.TableName, Fields.SyncType.ToString, required:=True, p_dataType:=GetType(Byte), p_fieldDescription:="The Sync Type enum value based off of the Switch Type is recorded here")
            f.DropdownManager = New DBField.DropdownManagerClass(GetType(DataSync.EWSDSyncType))
            m_DBFields.Add(f)
            m_DBFields.Add(New DBField(Me.TableName, Fields.RequestID.ToString, required:=False, p_dataType:=GetType(Guid), p_fieldDescription:="The Request GUID that was created in WOPR for the Get Sync request"))
            ' SyncStatus is stored as an Integer, and its dropdown manager is built from the
            ' SwitchSyncLogEWSD.SwitchSyncStatus enum.
            Dim g = New DBField(Me.TableName, Fields.SyncStatus.ToString, required:=False, p_dataType:=GetType(Integer), p_fieldDescription:="This is the status of the Request GUID based off the enum Unique.DTO.Table.SwitchRequest.ProcessStatus")
            g.DropdownManager = New DBField.DropdownManagerClass(GetType(DTO.Table.SwitchSyncLogEWSD.SwitchSyncStatus))
            m_DBFields.Add(g)
            m_DBFields.Add(New DBField(Me.TableName, Fields.SyncDetails.ToString, required:=False, p_dataType:=GetType(String), p_fieldDescription:="If the request fails this field will populate with an error msg on the failure"))
            ' Date_Time is required but has a server date-time default, so an insert that leaves
            ' it out still gets a value.
            m_DBFields.Add(New DBField(Me.TableName, Fields.Date_Time.ToString, required:=True, p_dataType:=GetType(Date), p_fieldDescription:="Provides the Date and Time.", p_fieldDefaultValue:=DbFieldDefault.ServerDateTimeAsDateSQL))
            m_DBFields.Add(New DBField(Me.TableName, Fields.RecordsOutofSync.ToString, required:=False, p_dataType:=GetType(Integer), p_fieldDescription:="Tally of Out of Sync records for the respective Data Syncs"))
            m_DBFields.Add(New DBField(Me.TableName, Fields.SyncProjectGUID.ToString, required:=False, p_dataType:=GetType(Guid), p_fieldDescription:="The data sync project this log member is related to"))
            m_DBFields.Add(New DBField(Me.TableName, Fields.Sync_Parameters.ToString, required:=False, p_dataType:=GetType(String), p_fieldDescription:="Optional parameter sent to Switch."))
            ' KeepDays and IsMLNReport are passed positionally, with empty slots before the
            ' description, so their meaning depends on the parameter order of DBField's
            ' constructor.
            m_DBFields.Add(New DBField(Me.TableName, Fields.KeepDays.ToString, False, GetType(Integer), , , , , , "The number of days the log row is kept."))
            m_DBFields.Add(New DBField(Me.TableName, Fields.IsMLNReport.ToString, False, GetType(Integer), , , , , , "1 when the log row is an MLN report, otherwise 0."))
            Return m_DBFields
        End Function

        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DBFields Is Nothing Then
                    m_DBFields = GetFields()
                End If
                Return m_DBFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' Uses the bare GUID column name because the constraint belongs to one DataTable,
            ' which dsNew must already contain.
            CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID, False))
        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Both rules are Cascade, so changes to the related switch row carry through to its
            ' sync log rows.
            Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID, False), Rule.Cascade, Rule.Cascade)
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub

#End Region

#Region " Fields "
        Public Enum Fields
            GUID = 1
            SwitchGUID = 2
            SwitchType = 3
            SyncType = 4
            RequestID = 5
            SyncStatus = 6
            SyncDetails = 7
            Date_Time = 8
            RecordsOutofSync = 9
            SyncProjectGUID = 10
            Sync_Parameters = 11
            ''' <summary>
            ''' KeepDays and IsMLNReport have no explicit values, so they take 12 and 13 after
            ''' Sync_Parameters = 11. Adding a member before them would shift those numbers, though
            ''' name lookups would still work.
            ''' </summary>
            KeepDays
            ' 1 for an MLN report row, 0 otherwise; 018's SwitchSyncLog_EWSD DAO defaults it to 0 and filters by it. Session-8 ruling.
            IsMLNReport
        End Enum


        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get   'Provides access to database definition object
                ' Looks the column up by the member's name, not by its numeric value.
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property

        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get   'Provides access to the field name (or alias)
                Dim strFieldName As String
                strFieldName = DBFieldItem(WhichField).PermName
                ' For example, Fn(Fields.RequestID, True) returns TableName, then ".", then that
                ' column's PermName; without the flag it returns only the PermName.
                If IncludeTableInName Then
                    strFieldName = TableName & "." & strFieldName
                End If
                Return strFieldName
            End Get
        End Property

        ''' <summary>
        ''' The parts are joined with no spaces added and Value goes in as given, so the caller must
        ''' supply any spacing and quoting.
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            'Provides an easy way to build criteria in SQL statements
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

#End Region

#Region "Object Descriptions"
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
#End Region


    End Class

End Namespace
