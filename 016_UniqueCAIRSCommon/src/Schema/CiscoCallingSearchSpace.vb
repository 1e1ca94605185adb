' Defines the schema for one table that holds calling search space names per switch, through the
' database-schema, data-definition and change-history interfaces. Column names come from the
' Fields enum through ToString, so GetFields, Fn, DBFieldItem, the constraints and the
' relationship helpers all use the same text. DBFields builds the field collection once on first
' read and keeps it in m_DbFields. CreateTableConstraints looks the table up in the DataSet by
' TableName, so the table must already be added before it runs.
Imports Unique.Utilities

Namespace Schema
    Partial Public Class CiscoCallingSearchSpace
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition
        Implements IClsChangedSchema
        '=================================================================================================
        Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            ' Reports a single rename. It pairs the old column name "Name" with the current
            ' Calling_Search_Space column and a fixed date literal.
            Dim ChangeList As New List(Of Utility.ChangeSchemaItem)
            Dim ChangeItem As New Utility.ChangeSchemaItem("Name", CiscoCallingSearchSpace.Fields.Calling_Search_Space.ToString, #05/28/2020#)
            ChangeList.Add(ChangeItem)
            Return ChangeList
        End Function
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            ' Builds a new metadata object on each call, with "SetManagement" as the only
            ' ActionClass entry.
            Dim MetaProperties As New Meta.DBSchema.MetaSchemaProperties
            MetaProperties.ActionClass.Add("SetManagement")
            Return MetaProperties
        End Function
        '=================================================================================================
        Private Function GetFields() As DBFieldCollection
            ' Adds GUID, SwitchGUID and Calling_Search_Space in that order. It also writes the new
            ' collection straight into m_DbFields, so calling it again replaces whatever DBFields
            ' had cached.
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, CiscoCallingSearchSpace.Fields.GUID.ToString, True, GetType(Guid)))
            '   Key Fields -
            m_DbFields.Add(New DBField(TableName, CiscoCallingSearchSpace.Fields.SwitchGUID.ToString, True, GetType(Guid), , DbFieldDefault.FromParent _
                                       , p_fieldDescription:="Relates to the switch that this relates to."))

            '   User Entered Fields- 
            m_DbFields.Add(New DBField(TableName, CiscoCallingSearchSpace.Fields.Calling_Search_Space.ToString, True, GetType(String), 64, DbFieldDefault.FromParent, , , , _
                                       "Name for Standard Sets"))
            Return m_DbFields
        End Function
        '=================================================================================================
        Friend Shared Function GUIDRelationship(Optional ByVal p_customFieldName As String = Nothing) As DBField.SchemaRelationship
            Dim Me_ As New Schema.CiscoCallingSearchSpace
            ' The throwaway instance is there only to reach the instance members the relationship
            ' needs. The relationship pairs this table's GUID column with its Calling_Search_Space
            ' column.
            Dim CallingSearchSpaceGUID As New DBField.SchemaRelationship(Me_, CiscoCallingSearchSpace.Fields.GUID.ToString, CiscoCallingSearchSpace.Fields.Calling_Search_Space.ToString)
            ' In Visual Basic a Nothing string compares equal to String.Empty. So both the default
            ' Nothing and "" leave CustomTranslatedFieldName unchanged, and only a non-empty name
            ' overrides it.
            If p_customFieldName <> String.Empty Then CallingSearchSpaceGUID.CustomTranslatedFieldName = p_customFieldName
            Return CallingSearchSpaceGUID
        End Function
        '=================================================================================================
        Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As Data.Rule, ByVal UpdateRule As Data.Rule)
            Dim me_ As New Schema.CiscoCallingSearchSpace
            ' Makes p_GUIDFieldToRelate in p_TableToRelate a foreign key to this table's GUID
            ' column. The caller's delete and update rules are passed straight through.
            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, me_.TableName _
                                    , p_GUIDFieldToRelate, me_.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
        End Sub
        '=================================================================================================
        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            'Add the unique constraints required. This will cause the object to be primary key.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
            ' The composite key lets one calling search space name appear under different switches
            ' but not twice under one switch. For example, (switch A, "Internal") and (switch B,
            ' "Internal") both pass, while a second (switch A, "Internal") is rejected.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.SwitchGUID), Fn(Fields.Calling_Search_Space)})
        End Sub
        '=================================================================================================
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Ties SwitchGUID to the switch table. Rule.Cascade and then Rule.None are handed over
            ' in the same order that this class's RelateToGUID takes its delete and update rules.
            Call Switch.RelateToGroupGUID(dsNew, TableName _
                            , Fn(Fields.SwitchGUID), Data.Rule.Cascade _
                            , Data.Rule.None)
        End Sub
        '=================================================================================================
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub
        '=================================================================================================
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                ' Reads through DBFields, so the first lookup by enum value builds the field
                ' collection if needed. The key is the enum member's name.
                DBFieldItem = DBFields(WhichField.ToString)
            End Get
        End Property
        '=================================================================================================
        Public ReadOnly Property Description() As String
            Get
                ' The vbCrLf splits the description over two lines.
                Return "Calling Search Space" & vbCrLf & " used for the Cisco Sync."
            End Get
        End Property
        '=================================================================================================
        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property
        '=================================================================================================
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                ' Fn(Fields.SwitchGUID) gives "SwitchGUID". Fn(Fields.SwitchGUID, True) gives the
                ' table name, a dot, then "SwitchGUID".
                Dim FieldName As String = WhichField.ToString
                If IncludeTableInName = True Then FieldName = Me.TableName & "." & FieldName
                Fn = FieldName
            End Get
        End Property
        '=================================================================================================
        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' Lazy cache: the first read runs GetFields, and every later read returns that
                ' same collection.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property
        '=================================================================================================
        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                ' Every field, constraint and foreign key in this class takes its table name from
                ' here.
                Return TblName
            End Get
        End Property
        '=================================================================================================
        Public Enum Fields
            ''' <summary>
            ''' Member names become column names word for word through ToString, so renaming a
            ''' member renames the column. GetChanges records one such rename for
            ''' Calling_Search_Space.
            ''' </summary>
            GUID
            SwitchGUID
            Calling_Search_Space
        End Enum
    End Class
    '=================================================================================================
End Namespace
