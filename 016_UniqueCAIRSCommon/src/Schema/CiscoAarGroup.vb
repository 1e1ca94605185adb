' Defines the CiscoAarGroup table for the schema framework, with a GUID key, the SwitchGUID of its
' switch row and one string value per row. DBFields builds the column list on first read through
' GetFields. CreateTableConstraints and CreateForeignKeyConstraints expect a DataSet that already
' holds a table named TblName with those columns. The shared GUIDRelationship and RelateToGUID let
' other tables refer to a row here by GUID.
Imports Unique.Utilities

Namespace Schema

    ''' <summary>
    ''' Store a user aarGroup list for use in the Cisco SyncWrapper
    ''' </summary>
    Public Class CiscoAarGroup

        Implements IClsDatabaseSchema, IClsDataDefinition, IClsChangedSchema
        Public Enum Fields
            GUID
            SwitchGUID
            AAR_Group
        End Enum

        ''' <summary>Changes Prior to description.
        ''' </summary>
        Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            Dim col As New List(Of Utility.ChangeSchemaItem)
            ' Records "Name" against the current AAR_Group column name, with a date value
            ' attached.
            col.Add(New Utility.ChangeSchemaItem("Name", Fields.AAR_Group.ToString, #5/28/2020#))
            Return col
        End Function


        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim col As New Unique.Meta.DBSchema.MetaSchemaProperties
            col.ActionClass.Add("SetManagement")
            Return col

        End Function
        ''' <summary>
        ''' Called only from the DBFields getter on first access. It assigns m_DbFields itself as
        ''' well as returning it, so the getter's assignment stores the same collection.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection

            m_DbFields = New DBFieldCollection

            ' Set Table Relationship
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
            m_DbFields.Add(New DBField(TableName, Fields.SwitchGUID.ToString, True, GetType(System.Guid), , DbFieldDefault.Hidden, , , , "Relates to the switch that this relates to."))
            m_DbFields.Add(New DBField(TableName, Fields.AAR_Group.ToString, True, GetType(String), 64, DbFieldDefault.Hidden, , , , "Name for Standard Sets"))

            Return m_DbFields
        End Function

        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

            ' The table named TblName must already be in dsNew, since both calls look it up by
            ' that name; GUID alone is unique.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
            ' SwitchGUID and AAR_Group are unique as a pair, so the same text may repeat under two
            ' different switches but only once per switch.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.SwitchGUID), Fn(Fields.AAR_Group))

        End Sub

        ''' <summary>
        ''' Links SwitchGUID to the switch table through Switch.RelateToGroupGUID, passing
        ''' Rule.Cascade and then Rule.None as the two rule arguments.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Relationship with Switch
            Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID), System.Data.Rule.Cascade, Rule.None)
        End Sub

        ''' <summary>
        ''' Default Inverse Relationship for GUID Reference from SwitchGUID 
        ''' </summary>
        Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
            Dim CiscoAarGroup As New CiscoAarGroup
            Return New DBField.SchemaRelationship(CiscoAarGroup, Fields.GUID.ToString, Fields.AAR_Group.ToString)
        End Function

        ''' <summary>
        ''' Adds a foreign key from p_GUIDFieldToRelate in p_TableToRelate to this table's GUID
        ''' column, with the caller's delete and update rules. The new instance is needed only
        ''' because TableName and Fn are instance members, and reading them never builds the field
        ''' list.
        ''' </summary>
        Friend Shared Sub RelateToGUID(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As System.Data.Rule, ByVal UpdateRule As System.Data.Rule)
            Dim CiscoAarGroup As New CiscoAarGroup

            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, CiscoAarGroup.TableName, p_GUIDFieldToRelate, CiscoAarGroup.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub

        ''' <summary>
        ''' Looks the field up by the enum member's name, so the first use builds DBFields, and the
        ''' order of Add calls in GetFields does not matter here.
        ''' </summary>
        Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        ReadOnly Property Description() As String
            Get
                Return "AAR Group used for the Cisco Sync."
            End Get
        End Property

        ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Returns the bare column name unless IncludeTableInName is True; for example
        ''' Fn(Fields.AAR_Group, True) gives "CiscoAarGroup.AAR_Group" and Fn(Fields.AAR_Group)
        ''' gives "AAR_Group".
        ''' </summary>
        ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim p_Str As String

                p_Str = WhichField.ToString
                If IncludeTableInName = True Then
                    p_Str = TableName & "." & p_Str
                End If

                Return p_Str

            End Get
        End Property

        Private m_DbFields As DBFieldCollection
        ''' <summary>
        ''' Built once per instance on first read and then reused; every new CiscoAarGroup builds
        ''' its own collection.
        ''' </summary>
        ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property
        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
        Public Const TblName As String = "CiscoAarGroup"
    End Class

End Namespace
