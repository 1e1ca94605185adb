' Describes the table that places a work center into a work flow at a time frame and position,
' with an optional-stop flag and a metadata key. Rows are children of a work flow and cascade from
' it, and they point at a work center without cascade. Fn here returns the enum member's name
' directly and never reads the field collection. Because of that, the shared relate helpers can
' build a throwaway instance just to read table and column names. Other tables attach to this one
' either by its GUID or by the unique triple of work flow, time frame and work center.
Imports Unique.Utilities


Namespace Schema
Public Class WorkFlowWorkCenterAssoc
    Implements IClsDatabaseSchema
    Implements IClsDataDefinitionChild


    Public Const TblName As String = "WorkFlowWorkCenterAssoc"
    Enum Fields
        GUID
        WorkFlowGUID    'Identifies the Work Flow associated with the Work Flow Center Association.
        WorkCenterGUID  'Identifies the Work Center associated with the Work Flow Center Association.
        MetadataKey  'Relates to the SystemMetadataMain Table
        TimeFrame       'Provides the Time Frame for the selected Work Flow Center Association.
        OptionalStop    'Determines whether selected Work Center is optional or required.
        PositionInTimeFrame   'Provides the current Position in Time Frame for the selected Work Flow Work Center Association.
    End Enum

    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
        Dim MetaProp As New Unique.Meta.DBSchema.MetaSchemaProperties
        MetaProp.ActionClass.Add("WorkOrder")
        Return MetaProp
    End Function

    Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    'Implement fields collection property
    ReadOnly Property DBFields() As Unique.Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields

        Get
            ' The field list is created once per instance and then reused.
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property
    Private m_DbFields As DBFieldCollection

    Private Function GetFields() As Unique.Utilities.DBFieldCollection

        m_DbFields = New Unique.Utilities.DBFieldCollection

        ' Column order follows the Fields enum. Each name is the enum member text, which is also
        ' what Fn returns, so the two stay in step while names are built this way.
        m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), , DbFieldDefault.AutoIncrement))
        m_DbFields.Add(New DBField(TableName, Fields.WorkFlowGUID.ToString, True, GetType(System.Guid), , DbFieldDefault.None))
        m_DbFields.Add(New DBField(TableName, Fields.WorkCenterGUID.ToString, True, GetType(System.Guid), , , WorkCenter.GUIDRelationship, , , "Identifies the Work Center associated with the Work Flow Center Association.", , , True))
        m_DbFields.Add(New DBField(TableName, Fields.MetadataKey.ToString, True, GetType(System.String), 150, , , , , "Relates to the SystemMetadataMain Table"))
        m_DbFields.Add(New DBField(TableName, Fields.TimeFrame.ToString, True, GetType(System.Byte), , , , , , "Provides the Time Frame for the selected Work Flow Center Association."))
        m_DbFields.Add(New DBField(TableName, Fields.OptionalStop.ToString, False, GetType(System.Boolean), , , , , , "Determines whether selected Work Center is optional or required."))
        m_DbFields.Add(New DBField(TableName, Fields.PositionInTimeFrame.ToString, True, GetType(System.Byte), , , , , , "Provides the current Position in Time Frame for the selected Work Flow Work Center Association."))

        Return m_DbFields

    End Function

    'Define the relationships. Relationships are created when the database is being configured.
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

        ' Rule.None for work centers means deleting or changing a work center is not pushed to
        ' these rows, unlike the cascade requested for work flows on the next line.
        WorkCenter.RelateToWorkCenterGUID(dsNew, TableName, Fn(Fields.WorkCenterGUID), Rule.None, Rule.None)
        WorkFlows.RelateToWorkFlowGUID(dsNew, TableName, Fn(Fields.WorkFlowGUID), Rule.Cascade, Rule.Cascade)

    End Sub

    ''' <summary>
    ''' Creates a foreign key from the given column of another table to this table's GUID; its body
    ''' matches RelateToGUID.
    ''' </summary>
    Friend Shared Sub RelateToWorkFlowWorkCenterAssoc(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_FieldToRelate As String, ByVal DeleteRule As System.Data.Rule, ByVal UpdateRule As System.Data.Rule)

        Dim WorkFlowWorkCenterAssoc As New WorkFlowWorkCenterAssoc
        ' The parent column name comes from Fn, which is plain enum text, so no field list is
        ' built for this temporary instance.
        CreateForeignKey(p_dsNew, p_TableToRelate, WorkFlowWorkCenterAssoc.TableName, p_FieldToRelate, WorkFlowWorkCenterAssoc.Fn(WorkFlowWorkCenterAssoc.Fields.GUID), DeleteRule, , UpdateRule)
    End Sub

    'Define the indexes. 
    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

        ' Creates three separate single-column indexes, one per lookup key, rather than one
        ' composite index.
        CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.WorkCenterGUID)})
        CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.WorkFlowGUID)})
        CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.MetadataKey)})

    End Sub
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

        ' A work center may appear only once per time frame of a work flow. The same work flow and
        ' work center at time frames 1 and 2 are allowed, but two rows at time frame 1 are
        ' rejected. This triple is also the parent key used by
        ' RelateToWorkFlowGUIDAndTimeFrameAndWorkCenterGUID.
        CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.WorkFlowGUID), Fn(Fields.TimeFrame), Fn(Fields.WorkCenterGUID)})

        CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})

    End Sub
    ''' <summary>
    ''' Returns the dbfield associated with the given enumeration.
    ''' </summary>
    ''' <param name="WhichField">Enum member whose dbfield will be returned</param>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            ' Reading this builds the field list if it has not been built yet.
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property

    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String

        Get
            ' Uses the enum text rather than the DBField, so the result is the same whether or not
            ' the field list exists.
            Dim strRet As String = WhichField.ToString
            If IncludeTableInName = True Then
                strRet = TableName & "." & strRet
            End If
            Return strRet
        End Get
    End Property
   
    ''' <summary>
    ''' Produces e.g. "WorkFlowWorkCenterAssoc.GUID=Other.Col" for Fields.GUID, "=" and "Other.Col".
    ''' Value is appended as given.
    ''' </summary>
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        Return Fn(WhichField, True) & [Operator] & Value
    End Function

    ''' <summary>
    ''' Creates one multi-column foreign key from three columns of another table to the unique work
    ''' flow, time frame and work center triple in this table.
    ''' </summary>
    Public Shared Sub RelateToWorkFlowGUIDAndTimeFrameAndWorkCenterGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_WorkFlowGUIDFieldToRelate As String, ByVal p_TimeFrameFieldToRelate As String, ByVal p_WorkCenterGUIDToRelate As String, ByVal DeleteRule As System.Data.Rule, ByVal UpdateRule As System.Data.Rule)

        Dim WorkFlowWorkCenterAssoc As New WorkFlowWorkCenterAssoc
        ' The child column array must list its columns in the same order as the parent array: work
        ' flow, then time frame, then work center. Otherwise the columns pair up wrongly.
        CreateForeignKeyMultipleKeys(p_dsNew, p_TableToRelate, WorkFlowWorkCenterAssoc.TableName, _
                                     New String() {p_WorkFlowGUIDFieldToRelate, p_TimeFrameFieldToRelate, p_WorkCenterGUIDToRelate}, _
                                     New String() {WorkFlowWorkCenterAssoc.Fn(WorkFlowWorkCenterAssoc.Fields.WorkFlowGUID), WorkFlowWorkCenterAssoc.Fn(WorkFlowWorkCenterAssoc.Fields.TimeFrame), WorkFlowWorkCenterAssoc.Fn(WorkFlowWorkCenterAssoc.Fields.WorkCenterGUID)}, _
                                     DeleteRule, , UpdateRule)
    End Sub

    'Define a method to relate tables to this schema
    Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_FieldToRelate As String, ByVal DeleteRule As System.Data.Rule, ByVal UpdateRule As System.Data.Rule)

        ' Same as RelateToWorkFlowWorkCenterAssoc; both point the given column at this table's
        ' GUID.
        Dim WorkFlowWorkCenterAssoc As New WorkFlowWorkCenterAssoc
        CreateForeignKey(p_dsNew, p_TableToRelate, WorkFlowWorkCenterAssoc.TableName, p_FieldToRelate, WorkFlowWorkCenterAssoc.Fn(WorkFlowWorkCenterAssoc.Fields.GUID), DeleteRule, , UpdateRule)

    End Sub

    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            ' Hidden from users, unlike the component association table, which returns True.
            Return False
        End Get
    End Property
    Public ReadOnly Property Description() As String
        Get
            Return "Establishes an Association between Work Flow and Work Center.  Also relates these to Time Frame, Time Frame Position, and establishes whether Work Center is required or optional."
        End Get
    End Property

    Public ReadOnly Property FnParentGuid As String Implements IClsDataDefinitionChild.FnParentGuid
        Get
            ' The parent is the work flow, so rows are grouped under a work flow through
            ' WorkFlowGUID.
            Return Fn(Fields.WorkFlowGUID)
        End Get
    End Property
End Class
End Namespace
