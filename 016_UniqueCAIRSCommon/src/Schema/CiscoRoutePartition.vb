' Describes a table of route partitions kept per switch. The unique constraint on SwitchGUID plus
' Name lets a partition name repeat across switches but not within one switch. The class creates
' no foreign keys or indexes of its own. Instead, the Shared helpers RelateToGUID and
' GUIDRelationship let other tables point at its GUID column. As with the other schema classes,
' field definitions are built lazily and column names come from the Fields enum through Fn.
Imports Unique.CairsAPIBase
Imports Unique.CUtil
Imports Unique.Utilities

Namespace Schema

    Partial Public Class CiscoRoutePartition
        Implements IClsDatabaseSchema, IClsDataDefinition

        Public Sub CreateTableConstraints(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
            ' This is a composite key. For example, rows with the pair (S1, "Internal") and the
            ' pair (S2, "Internal") can coexist, but a second (S1, "Internal") row is rejected.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.SwitchGUID), Fn(Fields.Name)})
        End Sub

        ''' <summary>
        ''' No DataSet foreign key is created for SwitchGUID; its link to Switch exists only as the
        ''' relationship in its field definition.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        End Sub

        Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub

        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim oReturn As New Unique.Meta.DBSchema.MetaSchemaProperties
            oReturn.ActionClass.Add("SetManagement")
            Return oReturn
        End Function

        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.NewGuid, Nothing, Nothing, Nothing, Nothing, False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(TableName, Fields.SwitchGUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.None, Switch.GUIDRelationship(Nothing), Nothing, Nothing, Nothing, False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(TableName, Fields.CucmGuidString.ToString, False, GetType(String), 50, DbFieldDefault.None, Nothing, Nothing, Nothing, "Switch ID for user, this MUST be string because these GUIDs can be formatted differently than SQL Servers allowed format.", False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(TableName, Fields.Name.ToString, True, GetType(String), 128, DbFieldDefault.None, Nothing, Nothing, Nothing, "Cisco route partition name", False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(TableName, Fields.Description.ToString, False, GetType(String), 0, DbFieldDefault.None, Nothing, Nothing, Nothing, "Route partition description", False, Nothing, False, Nothing, Nothing))
            Return m_DbFields
        End Function

        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' The first read builds and caches the collection, and later reads reuse it.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Default Public ReadOnly Property DBFieldItem(WhichField As Fields) As DBField
            Get
                ' The lookup goes by enum name; for example, Fields.Name finds the "Name" column.
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        Public ReadOnly Property Fn(WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
            Get
                ' For example, Fn(Fields.Name, True) returns TableName & ".Name".
                Fn = WhichField.ToString
                If IncludeTableInName Then Fn = TableName & "." & Fn
            End Get
        End Property

        Friend Shared Sub RelateToGUID(p_dsNew As DataSet, p_TableToRelate As String, p_GUIDFieldToRelate As String, DeleteRule As System.Data.Rule, UpdateRule As System.Data.Rule)
            ' A temporary instance is created because TableName and Fn are instance members that
            ' this Shared method cannot reach directly.
            Dim oInstance As New CiscoRoutePartition
            ' This creates a foreign key from the caller's column to this table's GUID column. The
            ' delete and update rules are whatever the caller passes in.
            Unique.Utilities.ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, oInstance.TableName, p_GUIDFieldToRelate, oInstance.Fn(CiscoRoutePartition.Fields.GUID), DeleteRule, "", UpdateRule)
        End Sub

        Friend Shared Function GUIDRelationship() As Unique.Utilities.DBField.SchemaRelationship
            Dim oInstance As New CiscoRoutePartition
            ' The relationship is keyed on GUID and lists Name as its one accompanying column.
            Return New Unique.Utilities.DBField.SchemaRelationship(oInstance, CiscoRoutePartition.Fields.GUID.ToString, New String() {CiscoRoutePartition.Fields.Name.ToString})
        End Function

        Public ReadOnly Property Description As String
            Get
                Return "Cisco route partitions by switch.  Filled during cisco table syncs.  Linked to CiscoButton (optional).  Required for provisioning if DN in CUCM is in a route partition."
            End Get
        End Property
        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' These names double as column names, so renaming a member changes the schema column and
        ''' every Fn result for it.
        ''' </summary>
        Public Enum Fields
            GUID
            SwitchGUID
            Name
            CucmGuidString
            Description
        End Enum
    End Class

End Namespace
