' Defines the Segment table for the schema framework: its columns, GUID links to the circuit,
' organization, TCO and subscriber tables, indexes on those link columns, and a list of removed
' and renamed columns. DBFields builds the field collection on first read and caches it.
' DBFieldItem, Fn and SQLJoin resolve enum members through that collection by name, and every
' constraint and index method relies on Fn. Those methods take a DataSet that must already contain
' a table named "Segment".
Imports Unique.Utilities
Imports Unique.Meta
Imports Unique.Utility

Namespace Schema
Partial Public Class Segment
    Implements IClsDatabaseSchema, IClsDataDefinition, IClsChangedSchema

#Region " Table Schema Definition Code"
    ''' <summary>
    ''' Puts the table in the "Circuit" action class and lists CircuitGUID and Segment_Number as the
    ''' columns switch sync needs.
    ''' </summary>
    Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim oProps As New DBSchema.MetaSchemaProperties
        oProps.ActionClass.Add("Circuit")
        oProps.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.CircuitGUID))
        oProps.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.Segment_Number))
        Return oProps
    End Function
    ''' <summary>
    ''' Lists schema changes: BillingAccountGUID is deleted, and the old Number and Description
    ''' columns are renamed to Segment_Number and Segment_Description. Each entry carries its change
    ''' date.
    ''' </summary>
    Public Function GetChanges() As System.Collections.Generic.List(Of ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        Dim cc As New List(Of ChangeSchemaItem)
        cc.Add(ChangeSchemaItem.DeletedField("BillingAccountGUID", New Date(2011, 12, 9)))
        cc.Add(ChangeSchemaItem.RenamedField("Number", Fields.Segment_Number.ToString, New Date(2022, 4, 14)))
        cc.Add(ChangeSchemaItem.RenamedField("Description", Fields.Segment_Description.ToString, New Date(2022, 4, 14)))
        Return cc
    End Function

    ''' <summary>
    ''' Because this is shared, static helpers and the TableName property read the same "Segment"
    ''' name.
    ''' </summary>
    Public Shared ReadOnly Property TblName As String
        Get
            Return "Segment"
        End Get
    End Property

    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property
    ''' <summary>
    ''' Replaces m_DbFields with the fifteen registered columns. The four foreign GUID columns carry
    ''' a SchemaRelationship from the target class, and the subscriber and TCO calls pass
    ''' "Subscriber" and "TCO".
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection

        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), 0, 0, , ))
        m_DbFields.Add(New DBField(TableName, Fields.CircuitGUID.ToString, True, GetType(Guid), 0, 2, Circuit.GUIDRelationship))

        m_DbFields.Add(New DBField(TableName, Fields.Segment_Number.ToString, False, GetType(Short), 0, 2, , ))
        m_DbFields.Add(New DBField(TableName, Fields.Local_Circuit_ID.ToString, False, GetType(String), 50, 2, , ))
        m_DbFields.Add(New DBField(TableName, Fields.OrganizationGUID.ToString, False, GetType(Guid), 0, 2, OrgData.GUIDRelationship))

        m_DbFields.Add(New DBField(TableName, Fields.SubscriberGUID.ToString, False, GetType(Guid), 0, 2, SubscriberMain.GUIDRelationship("Subscriber")))
        m_DbFields.Add(New DBField(TableName, Fields.TCOGuid.ToString, False, GetType(Guid), 0, 2, TCOMain.GUIDRelationship("TCO")))
        m_DbFields.Add(New DBField(TableName, Fields.Segment_Description.ToString, False, GetType(String), 0, 2, , ))

        m_DbFields.Add(New DBField(TableName, Fields.Bandwidth.ToString, False, GetType(String), 10, 2, , ))
        m_DbFields.Add(New DBField(TableName, Fields.Segment_Miscellaneous_1.ToString, False, GetType(String), 50, 2, , ))
        m_DbFields.Add(New DBField(TableName, Fields.Segment_Miscellaneous_2.ToString, False, GetType(String), 50, 2, , ))
        m_DbFields.Add(New DBField(TableName, Fields.Segment_Miscellaneous_3.ToString, False, GetType(String), 50, 2, , ))
        m_DbFields.Add(New DBField(TableName, Fields.Segment_Miscellaneous_4.ToString, False, GetType(String), 50, 2, , ))
        m_DbFields.Add(New DBField(TableName, Fields.Segment_Miscellaneous_5.ToString, False, GetType(String), 50, 2, , ))
        m_DbFields.Add(New DBField(TableName, Fields.DB_Gain.ToString, False, GetType(Long), 0, 2, , ))

        Return m_DbFields
    End Function
    Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            ' On the first read this calls GetFields, and later reads reuse the cached collection.
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) _
        Implements IClsDatabaseSchema.CreateTableConstraints
        ' Only GUID is made unique. CircuitGUID is not constrained, so several segments may
        ' reference the same circuit.
        Call Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
    End Sub
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) _
        Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Each relation here passes Rule.None for both its delete rule and its update rule.
        Call Circuit.RelateToCircuitGUID(dsNew, TableName, Fn(Fields.CircuitGUID), Rule.None, Rule.None)
        ' Ties this table's GUID column to Assignment's SegmentGUID field, using the same None
        ' rules.
        Call Assignment.ReferenceSpecificAssignmentTypeInTable(dsNew, TableName, Fn(Fields.GUID), Assignment.Fields.SegmentGUID, Rule.None, Rule.None)

        Call OrgData.RelateToOrganizationGUID(dsNew, TableName, Fn(Fields.OrganizationGUID), Rule.None, Rule.None)
        Call TCOMain.RelateToTCOGuid(dsNew, TableName, Fn(Fields.TCOGuid), Rule.None, Rule.None)
        Call SubscriberMain.RelateToSubscriberMainGuid(dsNew, TableName, Fn(Fields.SubscriberGUID), Rule.None, Rule.None)
    End Sub
    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' Non-unique indexes go on the four foreign GUID columns. GUID is not indexed here; it
        ' carries the unique constraint from CreateTableConstraints instead.
        Call Unique.Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.CircuitGUID))
        Call Unique.Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.OrganizationGUID))
        Call Unique.Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.TCOGuid))
        Call Unique.Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.SubscriberGUID))

    End Sub

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            ' The lookup key is the enum member's name, so Fields.Bandwidth looks up "Bandwidth".
            DBFieldItem = DBFields(WhichField.ToString)
        End Get
    End Property
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            ' For example, Fn(Fields.GUID, True) returns "Segment." followed by the GUID field's
            ' PermName.
            Fn = DBFieldItem(WhichField).PermName
            If IncludeTableInName = True Then Fn = TableName & "." & Fn
        End Get
    End Property

    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        ' No spaces are added, so callers include them. For example, SQLJoin(Fields.Bandwidth, " =
        ' ", "'10M'") gives "Segment.", the Bandwidth PermName, and then " = '10M'".
        Return Fn(WhichField, True) & [Operator] & Value
    End Function

    Friend Shared Sub RelateToSegmentGUID(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_FieldToRelate As String, ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
        Dim iSegment As New Segment
        ' Creates a foreign key from p_TableToRelate.p_FieldToRelate to Segment's GUID column,
        ' using the delete and update rules the caller chooses.
        Call Unique.Utilities.ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, iSegment.TableName, p_FieldToRelate, iSegment.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
    End Sub

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property
    Public ReadOnly Property Description As String
        Get
            Return ""
        End Get
    End Property
    Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
        Dim TCO As New Segment()
        ' Pairs the GUID key column with Local_Circuit_ID as the related field name.
        GUIDRelationship = New DBField.SchemaRelationship(TCO, Fields.GUID.ToString, New String() {Fields.Local_Circuit_ID.ToString})
    End Function
#End Region

    ''' <summary>
    ''' GetFields registers fifteen of these members. Name, SegmentTitle, SegmentNumber,
    ''' Organization_GUID, Subscriber_GUID and TCO_GUID are not added there, so they are not keys in
    ''' DBFields.
    ''' </summary>
    Public Enum Fields
        CircuitGUID
        Segment_Number
        Segment_Description
        GUID
        Local_Circuit_ID
        OrganizationGUID
        SubscriberGUID
        TCOGuid
        Bandwidth
        Segment_Miscellaneous_1
        Segment_Miscellaneous_2
        Segment_Miscellaneous_3
        Segment_Miscellaneous_4
        Segment_Miscellaneous_5
        DB_Gain
        Name
        SegmentTitle
        SegmentNumber
        Organization_GUID
        Subscriber_GUID
        TCO_GUID
    End Enum
End Class
End Namespace
