' Describes a table of presence group names per switch. GetFields builds its three columns, and
' the IClsDatabaseSchema methods add a per-switch unique name and a link to Switch inside a
' DataSet. The shared helpers let other tables point at its GUID. Column names are the Fields enum
' member names, so DBFields, Fn and the indexer all agree on one spelling. GetChanges records the
' earlier name of the presence group column.
Imports System.ComponentModel
Imports Unique.DTO.Table
Imports Unique.Utilities
Imports Unique.DTO
Imports Unique.Meta.DBSchema

Namespace Schema
    Partial Public Class CiscoPresenceGroup
        Implements IClsDatabaseSchema, IClsDataDefinition, IClsChangedSchema

        ''' <summary>
        ''' Lists the schema changes that rename fields of this table.
        ''' </summary>
        Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            Dim lstChanges As New List(Of Utility.ChangeSchemaItem)

            ' Renaming Presence_Group in the enum renames the column, because every column name is
            ' the enum member's text. This entry maps the old column name "Group_Name" to the
            ' current one.
            lstChanges.Add(New Utility.ChangeSchemaItem("Group_Name", Fields.Presence_Group.ToString, #5/28/2020#))

            Return lstChanges
        End Function

        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim objProperties As New MetaSchemaProperties
            objProperties.ActionClass.Add("SetManagement")
            Return objProperties
        End Function

        Private Function GetFields() As DBFieldCollection
            ' Assigns m_DbFields as well as returning it, so DBFields caches the collection and
            ' builds it only once per instance.
            m_DbFields = New DBFieldCollection

            With m_DbFields
                .Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.NewGuid))
                .Add(New DBField(TableName, Fields.SwitchGUID.ToString, True, GetType(Guid), , , , , , "Relates to the switch that this relates to."))
                .Add(New DBField(TableName, Fields.Presence_Group.ToString, True, GetType(String), 64, , , , , "Name for Standard Sets"))
            End With

            Return m_DbFields
        End Function
        Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
            ' The pair SwitchGUID plus Presence_Group is unique, so one switch cannot hold the
            ' same name twice, while different switches may reuse it.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.SwitchGUID), Fn(Fields.Presence_Group)})
        End Sub

        Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Passes Rule.Cascade then Rule.None, the same order as the DeleteRule and UpdateRule
            ' parameters of RelateToGUID below.
            Switch.RelateToGroupGUID(dsNew, TableName, Fn(CiscoPresenceGroup.Fields.SwitchGUID), Rule.Cascade, Rule.None)
        End Sub

        Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub

        Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
            Dim objSchema As New CiscoPresenceGroup
            Return New DBField.SchemaRelationship(objSchema, CiscoPresenceGroup.Fields.GUID.ToString, {Fields.Presence_Group.ToString})
        End Function

        Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
            ' The instance exists only to supply TableName and the GUID column name. Other tables
            ' call this to point one of their columns at this table's GUID.
            Dim ots As New CiscoPresenceGroup
            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, ots.TableName, p_GUIDFieldToRelate, ots.Fn(CiscoPresenceGroup.Fields.GUID), DeleteRule, "", UpdateRule)
        End Sub

        Public Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Global.Unique.Utilities.DBField
            Get
                Return DBFields(WhichField.ToString())
            End Get
        End Property

        Public ReadOnly Property Description As String
            Get
                Return "Presence Group used for the Cisco."
            End Get
        End Property
        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim strTemp As String

                strTemp = WhichField.ToString
                ' For example, Fn(Fields.SwitchGUID, True) gives TableName followed by
                ' ".SwitchGUID"; without the flag it is just "SwitchGUID".
                If IncludeTableInName Then strTemp = TableName & "." & strTemp

                Return strTemp
            End Get
        End Property

        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
        Public Enum Fields
            Presence_Group
            GUID
            SwitchGUID
        End Enum
    End Class
End Namespace
