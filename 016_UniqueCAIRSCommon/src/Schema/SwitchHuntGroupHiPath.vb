' Describes the hunt group table of a switch: a key, the owning switch, a name and an optional ARS
' code. Two unique constraints keep the GUID unique and a hunt group name unique within one
' switch. Other tables link to it through the shared RelateToHuntGroupGuid, which adds a foreign
' key on GUID. GUIDRelationship lets a column that holds a hunt group GUID show the group's name
' in its place.
Imports Unique.Utilities
Imports Unique.Utilities.Schema

Namespace Schema


    Partial Public Class SwitchHuntGroupHiPath
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim props As New Meta.DBSchema.MetaSchemaProperties
            props.ActionClass.Add("Switch")
            Return props
        End Function

        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            ' Required key; new rows get a fresh Guid by default.
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid),, DbFieldDefault.NewGuid))
            ' Required, and related to Switch so its values are picked from existing switches.
            m_DbFields.Add(New DBField(TableName, Fields.SwitchGUID.ToString, True, GetType(Guid),,, Switch.SwitchGUIDRelationship,, DBField.SqlAggregateType.None, "Identifies the Switch."))
            ' Required, at most 35 characters.
            m_DbFields.Add(New DBField(TableName, Fields.Hunt_Group_Name.ToString, True, GetType(String), 35,,,, DBField.SqlAggregateType.None, "Provides the Hunt Group Name for the selected Hunt Group."))
            ' Optional, also limited to 35 characters.
            m_DbFields.Add(New DBField(TableName, Fields.ARS_Code.ToString, False, GetType(String), 35,,,, DBField.SqlAggregateType.None, "Provides the ARS code of the Hunt Group."))
            Return m_DbFields
        End Function
        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' Built once on first read, then reused.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property
        Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
            ' A name may repeat across switches but not within one switch.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.SwitchGUID), Fn(Fields.Hunt_Group_Name)})
        End Sub
        Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Uses the Switch schema's helper to relate SwitchGUID to the switch key.
            Switch.RelateToGroupGUID(dsNew, Me.TableName, Fn(Fields.SwitchGUID))
        End Sub
        Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' Speeds up listing the hunt groups of one switch.
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.SwitchGUID)})
        End Sub
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return Me.DBFields(WhichField.ToString)
            End Get
        End Property
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim ret As String = DBFieldItem(WhichField).PermName
                If IncludeTableInName Then ret = TableName & "." & ret
                Return ret
            End Get
        End Property
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            Return Fn(WhichField, True) & [Operator] & Value
        End Function
#Region "Relationships"
        ''' <summary>
        ''' Other schemas call this to make their column a foreign key to this table's GUID. Delete
        ''' and update rules default to Rule.None, so nothing cascades unless the caller asks for
        ''' it.
        ''' </summary>
        Friend Shared Sub RelateToHuntGroupGuid(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_DirectoryHuntGroupGUIDFieldToRelate As String, Optional ByVal deleteRule As System.Data.Rule = Rule.None, Optional ByVal updateRule As System.Data.Rule = Rule.None)
            ' A throwaway instance, used only for its table name and the key's column name.
            Dim DirFile As New SwitchHuntGroupHiPath

            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, DirFile.TableName, p_DirectoryHuntGroupGUIDFieldToRelate, DirFile.Fn(Fields.GUID), deleteRule, "", updateRule)
        End Sub
#End Region
        ''' <summary>
        ''' Each name's ToString is its column name, so renaming a member renames the column.
        ''' </summary>
        Public Enum Fields
            GUID
            SwitchGUID
            Hunt_Group_Name
            ' The hunt group's ARS code; 018's hunt group member sync finds a group by it. Nullable, session-8 ruling.
            ARS_Code
        End Enum
        Public Shared Function GUIDRelationship() As DBField.SchemaRelationship
            ' Keyed on GUID, with Hunt_Group_Name as the text shown for each key.
            Return New DBField.SchemaRelationship(New SwitchHuntGroupHiPath, SwitchHuntGroupHiPath.Fields.GUID.ToString, Fields.Hunt_Group_Name.ToString)
        End Function
        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property
        Public ReadOnly Property Description As String
            Get
                Return "Identifies the Switch.  Provides the Hunt Group Name."

            End Get
        End Property
    End Class

End Namespace
