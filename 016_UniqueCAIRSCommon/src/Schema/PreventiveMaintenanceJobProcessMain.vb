' Defines the history table that records each run of a preventive maintenance job. Each row links
' a run to its job and to the schedule that triggered it, along with a start time and a status.
' DBFields builds the column definitions on first read, and the default indexer and Fn look them
' up by enum name. Schema setup adds a unique key on GUID, a cascading foreign key to the parent
' job, and a non-unique index over job and start date. The shared RelateToGUID lets other tables
' point a column at this table's GUID.
Imports Unique.Utilities


Namespace Schema

    'Note Microsoft help indicates that the structure below can be used to name the items instead
    ' of regulard calls that reference them.
    Public Class PreventiveMaintenanceJobProcessMain
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition

        '-- INSERT THIS CODE INTO YOUR DBTABLE CLASS NAME--
        '--// START CUT HERE

#Region " Schema Definitions "
        Private m_DbFields As DBFieldCollection
        Const TblName As String = "tblPreventiveMaintenanceJobProcessMain"

        Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim ReturnProperties As New Meta.DBSchema.MetaSchemaProperties
            ReturnProperties.ActionClass.Add("WorkOrder")
            Return ReturnProperties
        End Function

        ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
        ''' <summary>
        ''' Values are stored in the Byte status column, so their numbers matter: by default
        ''' numbering, Processing is 0, Success is 1 and Failed is 2, and reordering the members
        ''' would change what existing rows mean.
        ''' </summary>
        Enum PreventiveMaintenanceJobStatus
            Processing
            Success
            Failed
        End Enum
        Enum Fields
            GUID
            PreventiveMaintenanceJobMainGUID
            PreventiveMaintenanceJobScheduleGUID
            Preventive_Maintenance_Job_Start_Date
            Preventive_Maintenance_Job_Status
        End Enum

        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), 0, DbFieldDefault.NewGuid))
            m_DbFields.Add(New DBField(TableName, Fields.PreventiveMaintenanceJobMainGUID.ToString, True, GetType(Guid), , DbFieldDefault.None, Nothing, , , _
                                       "Relates to the Preventive Maintenance Job that this email is for."))
            m_DbFields.Add(New DBField(TableName, Fields.PreventiveMaintenanceJobScheduleGUID.ToString, True, GetType(Guid), , DbFieldDefault.None, Nothing, , , _
                                       "The job schedule that ran this job."))
            m_DbFields.Add(New DBField(TableName, Fields.Preventive_Maintenance_Job_Start_Date.ToString, True, GetType(DateTime), , DbFieldDefault.None, Nothing, , , _
                                       "The date and time that the job was processed."))
            ' The status is kept as a Byte and shown through a dropdown built from
            ' PreventiveMaintenanceJobStatus, so a stored 2 displays as Failed.
            m_DbFields.Add(New DBField(TableName, Fields.Preventive_Maintenance_Job_Status.ToString, True, GetType(Byte), , DbFieldDefault.None, Nothing, , , _
                                       "The status of this process.", , New DBField.EnumDropdownManagerClass(Of PreventiveMaintenanceJobStatus)))
            Return m_DbFields
        End Function

        ''' <summary>
        ''' Builds the collection once on first read and returns the cached instance after that.
        ''' </summary>
        ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

            ' Only the row key is unique, so one job may have any number of process rows.
            CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))

        End Sub

        Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            PreventiveMaintenanceJobMain.RelateToGUID(dsNew, TableName, Fn(Fields.PreventiveMaintenanceJobMainGUID), Rule.Cascade, Rule.Cascade)
        End Sub

        Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' The index is non-unique because a job can run many times. Putting the job column
            ' first groups each job's runs by their start date.
            CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.PreventiveMaintenanceJobMainGUID), Fn(Fields.Preventive_Maintenance_Job_Start_Date))
        End Sub

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Returns the enum name, prefixed with the table when asked, for example
        ''' "tblPreventiveMaintenanceJobProcessMain.Preventive_Maintenance_Job_Status".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim ReturnString As String = WhichField.ToString
                If IncludeTableInName Then ReturnString = TableName & "." & ReturnString
                Return ReturnString
            End Get
        End Property

#End Region
        ReadOnly Property Description() As String
            Get
                Return "Keeps track of job process history and the related status."
            End Get
        End Property

        ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Creates a temporary instance only to read TableName and Fn(Fields.GUID). It then makes
        ''' p_GUIDFieldToRelate in p_TableToRelate reference this table's GUID, under the given
        ''' delete and update rules.
        ''' </summary>
        Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
            With New PreventiveMaintenanceJobProcessMain

                CreateForeignKey(p_dsNew, p_TableToRelate, .TableName, p_GUIDFieldToRelate, .Fn(Fields.GUID), DeleteRule, "", UpdateRule)

            End With

        End Sub

    End Class

End Namespace
