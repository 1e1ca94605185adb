' Defines the preventive maintenance job table for the schema layer: its columns, its unique key,
' its foreign key to the job type table and its name index. DBFields builds the column list on
' first use and caches it in m_DbFields. Every column name is the ToString of a Fields enum
' member, so the enum and the schema must stay in step. The constraint and index methods look up
' this table in the given DataSet by TableName. Other schema classes use RelateToGUID and
' GUIDRelationship to point their own GUID columns at this table.
Imports System.Data
Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema
Partial Public Class PreventiveMaintenanceJobMain
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition

    ''' <summary>
    ''' This defines any schema properties that don't fit within the other schema properties
    ''' </summary>
    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        ' Each call builds a new MetaSchemaProperties and adds "WorkOrder" to its ActionClass
        ' list, so callers never share the result.
        Dim mdp As MetaSchemaProperties = New MetaSchemaProperties()
        mdp.ActionClass.Add("WorkOrder")
        Return mdp
    End Function

    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    Private Function GetFields() As DBFieldCollection
        ' Assigns the cache field directly as well as returning it. The order of the Add calls
        ' below is the order of the columns in the collection.
        m_DbFields = New DBFieldCollection
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
        m_DbFields.Add(New DBField(TableName, Fields.Preventive_Maintenance_Job_Name.ToString, False, GetType(String), 255, DbFieldDefault.Empty, Nothing, Nothing, DBField.SqlAggregateType.MIN, "The name of the preventive maintenance job."))
        ' Takes its relationship from PreventiveMaintenanceJobType.GUIDRelationship. This matches
        ' the foreign key that CreateForeignKeyConstraints adds on the same column.
        m_DbFields.Add(New DBField(TableName, Fields.PreventiveMaintenanceJobTypeGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.Empty, PreventiveMaintenanceJobType.GUIDRelationship, Nothing, DBField.SqlAggregateType.MIN, "A reference to the type of job."))
        m_DbFields.Add(New DBField(TableName, Fields.Preventive_Maintenance_Job_Description.ToString, False, GetType(String), 0, DbFieldDefault.Empty, Nothing, Nothing, DBField.SqlAggregateType.MIN, "A description of the job to perform."))
        ' This is the one flag here that defaults to True. The other three flags default to False.
        m_DbFields.Add(New DBField(TableName, Fields.Start_Order_or_Trouble_For_Job.ToString, True, GetType(Boolean), 0, DbFieldDefault.True, Nothing, Nothing, DBField.SqlAggregateType.MIN, "Determines if a work order or trouble ticket should be started for the Preventive Maintenance Job."))
        m_DbFields.Add(New DBField(TableName, Fields.Send_Email_For_Job.ToString, True, GetType(Boolean), 0, DbFieldDefault.False, Nothing, Nothing, DBField.SqlAggregateType.MIN, "Determines if an email will be sent to all associated email addresses for the Preventive Maintenance Job."))
        m_DbFields.Add(New DBField(TableName, Fields.Show_Notification_For_Job.ToString, True, GetType(Boolean), 0, DbFieldDefault.False, Nothing, Nothing, DBField.SqlAggregateType.MIN, "Determines if users will receive notifications in cairs.net for the Preventive Maintenance Job until it is cleared by an authorized user."))
        m_DbFields.Add(New DBField(TableName, Fields.Wait_for_Order_to_Close.ToString, True, GetType(Boolean), 0, DbFieldDefault.False, Nothing, Nothing, DBField.SqlAggregateType.MIN, "If true, then the system will not start a preventive maintenance job until the previous order that was created for the job has been closed.  Note that this is a new setting as of 7/6/2016 that changes the default of how all preventive maintenance jobs work.  To go back to the previous functionality, this option must be turned on."))

        Return m_DbFields
    End Function

    Private m_DbFields As DBFieldCollection
    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            ' Builds the list only on first access. Later calls return the same cached collection,
            ' so changes made to it persist for this instance.
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' Makes GUID the unique key of this table in the DataSet, which foreign keys from other
        ' tables can then target.
        Call ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), _
                                           New String() {Me.Fn(Fields.GUID)})

    End Sub


    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Rule.None for both delete and update means that changing or deleting a job type row does
        ' not change the jobs that refer to it.
        Call PreventiveMaintenanceJobType.RelateToGUID(dsNew, Me.TableName, Me.Fn(Fields.PreventiveMaintenanceJobTypeGUID), Rule.None, Rule.None)
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' The index is non-unique, so two jobs may share a name.
        Call ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), _
                                                New String() {Me.Fn(PreventiveMaintenanceJobMain.Fields.Preventive_Maintenance_Job_Name)})

    End Sub

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            ' Lets callers write instance(Fields.X) to look up a DBField by the enum member's
            ' name.
            Return Me.DBFields(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' Returns the name of the field it is given from the enum list of fields.
    ''' </summary>
    ''' <param name="WhichField">Which field to get name for. </param>
    ''' <param name="IncludeTableInName">If true then "Table.field" is returned. </param>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            ' For example, Fn(Fields.GUID) gives "GUID", and Fn(Fields.GUID, True) gives TableName
            ' & ".GUID".
            Fn = WhichField.ToString
            If IncludeTableInName = True Then
                Fn = Me.TableName & "." & Fn
            End If
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            Return "Describes preventive maintenance jobs that need to be performed, and the interval that they need to be performed at."
        End Get
    End Property

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Relates this table to the source tables GUID field via one of this table's GUID fields.
    ''' </summary>
    Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
        ' Creates an instance only to read TableName and the GUID column name, because this method
        ' is Shared.
        Dim rt = New PreventiveMaintenanceJobMain
        ' The foreign key runs from p_TableToRelate.p_GUIDFieldToRelate to this table's GUID
        ' column. The caller's delete and update rules are passed through unchanged.
        Call ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, rt.TableName, p_GUIDFieldToRelate, rt.Fn(PreventiveMaintenanceJobMain.Fields.GUID), DeleteRule, "", UpdateRule)

    End Sub

    ''' <summary>
    ''' Returns a GUID relationship class usable in automating dbfield creation
    ''' </summary>
    Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
        ' Keys the relationship on GUID and lists the job name as the one related column.
        Return New DBField.SchemaRelationship(New PreventiveMaintenanceJobMain, PreventiveMaintenanceJobMain.Fields.GUID.ToString, New String() {PreventiveMaintenanceJobMain.Fields.Preventive_Maintenance_Job_Name.ToString})
    End Function


    ''' <summary>
    ''' Each member's name is used as a column name through ToString. Renaming a member therefore
    ''' renames the column in every method above.
    ''' </summary>
    Public Enum Fields
        GUID
        Preventive_Maintenance_Job_Name
        PreventiveMaintenanceJobTypeGUID
        Preventive_Maintenance_Job_Description
        Start_Order_or_Trouble_For_Job
        Send_Email_For_Job
        Show_Notification_For_Job
        Wait_for_Order_to_Close
    End Enum
End Class

End Namespace
