' Describes the SpeedDialGroup table to the schema framework: its columns, its uniqueness
' constraints, its foreign keys to the switch and directory-line tables, and an index on the
' switch column. GetFields builds the column list once and DBFields caches it in a field shared by
' every instance. DBFields, the default indexer, Fn and SQLJoin all resolve column names through
' that one collection. CreateTableConstraints, CreateForeignKeyConstraints and CreateIndexes each
' find their table in the passed DataSet by TableName, so the table has to be in it already. Other
' schemas link to this table through GUIDRelationship and RelateToSpeedDialGroupGuid.
Imports Unique.Utilities
Imports System.Data
Imports Unique.Meta

Namespace Schema
    Public Class SpeedDialGroup
        Implements IClsDatabaseSchema, IClsDataDefinition

        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            ' Only the "Switch" action class is registered, the same single entry each schema
            ' class in this set adds.
            Dim DBSchemaProperties As New Unique.Meta.DBSchema.MetaSchemaProperties

            DBSchemaProperties.ActionClass.Add("Switch")

            Return DBSchemaProperties
        End Function

        Public Shared ReadOnly Property TblName() As String
            Get
                Return "SpeedDialGroup"
            End Get
        End Property

        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return SpeedDialGroup.TblName
            End Get
        End Property

        ''' <summary>
        ''' Each column is keyed by the ToString of its Fields member, which is what DBFieldItem
        ''' later looks up, so an enum member and its DBField entry must be renamed together. The
        ''' local collection shadows the shared m_DbFields; caching happens only in DBFields.
        ''' </summary>
        Private Function GetFields() As Utilities.DBFieldCollection
            Dim m_DbFields As New DBFieldCollection
            '========================================================================================
            m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.GUID.ToString, True, GetType(Guid)))
            ' SwitchGUID carries the relationship object from Switch.SwitchGUIDRelationship as
            ' schema metadata; the DataSet foreign key itself is added separately in
            ' CreateForeignKeyConstraints.
            m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.SwitchGUID.ToString, True, GetType(Guid), , Utilities.DbFieldDefault.ContextDependant, Switch.SwitchGUIDRelationship, , , "Identifies the Switch."))
            m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.DirectoryLineGUID.ToString, True, GetType(Guid), , Utilities.DbFieldDefault.ContextDependant, , , , ""))
            m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.Description.ToString, Nothing, GetType(System.String), , Utilities.DbFieldDefault.ContextDependant, , , , ""))
            ' Columns the client's SpeedDialGroupManagment names (the set and the button the group belongs to); nullable, session-8 ruling.
            m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.DevGuidFK.ToString, False, GetType(Guid), p_fieldDescription:="The Dev Guid FK of the speed dial group (named by the client's set management)."))
            m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.MapButtonFK.ToString, False, GetType(Guid), p_fieldDescription:="The Map Button FK of the speed dial group (named by the client's set management)."))
            Return m_DbFields
        End Function

        ''' <summary>
        ''' Built on the first access and kept in the shared field, so every SpeedDialGroup instance
        ''' returns the same collection afterwards; nothing here resets it.
        ''' </summary>
        Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' The second constraint makes the pair (SwitchGUID, DirectoryLineGUID) unique, so a
        ''' directory line can appear in at most one row per switch; a second row with the same
        ''' switch and line violates it.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Fn(Fields.GUID))
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Fn(Fields.SwitchGUID), Fn(Fields.DirectoryLineGUID))
        End Sub
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            Switch.RelateToGroupGUID(dsNew, Me.TableName, Fn(Fields.SwitchGUID))
            DirectoryLine.RelateToDirectoryMainGuid(dsNew, Me.TableName, Fn(Fields.DirectoryLineGUID))
        End Sub
        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), Fn(Fields.SwitchGUID))
        End Sub

        ''' <summary>
        ''' Looks a column up by the enum member's name, relying on GetFields having added an entry
        ''' under exactly that name.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Field Name
        ''' </summary>
        Public Overloads ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                ' The name comes from the DBField's PermName rather than from the enum. Example:
                ' if the GUID field's PermName is GUID, Fn(Fields.GUID, True) returns
                ' SpeedDialGroup.GUID and Fn(Fields.GUID) returns GUID.
                Dim fld_name As String = DBFieldItem(WhichField).PermName

                If IncludeTableInName Then
                    Return TableName & "." & fld_name
                Else
                    Return fld_name
                End If
            End Get
        End Property


        ''' <summary>
        ''' No spaces are inserted, so SQLJoin(Fields.SwitchGUID, "=", "'abc'") gives the qualified
        ''' column name, then =, then 'abc' run together.
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            ' Joins with Operator. Value is appended as given, so the caller must supply any
            ' quoting.
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

        ''' <summary>
        ''' Returns a relationship aimed at the GUID column of a fresh SpeedDialGroup instance;
        ''' SpeedDialGroupMember attaches it to its SpeedDialGroupGUID column.
        ''' </summary>
        Public Shared Function GUIDRelationship() As DBField.SchemaRelationship
            Dim ChildSchema As New SpeedDialGroup
            Return New DBField.SchemaRelationship(ChildSchema, Fields.GUID.ToString)
        End Function

        ''' <summary>
        ''' Adds a foreign key from p_IntercomGroupGUIDFieldToRelate in p_TableToRelate to this
        ''' table's GUID column, passing an empty string as the key name. Both rules default to
        ''' Rule.None, so parent deletes and updates do not cascade unless a caller passes another
        ''' rule.
        ''' </summary>
        Friend Shared Sub RelateToSpeedDialGroupGuid(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_IntercomGroupGUIDFieldToRelate As String, Optional ByVal deleteRule As System.Data.Rule = System.Data.Rule.None, Optional ByVal updateRule As System.Data.Rule = System.Data.Rule.None)
            Dim ParentSchema As New SpeedDialGroup
            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, ParentSchema.TableName, p_IntercomGroupGUIDFieldToRelate, ParentSchema.Fn(Fields.GUID), deleteRule, "", updateRule)
        End Sub

        ''' <summary>
        ''' Constant: the table is always reported as visible, and Description below is always
        ''' empty.
        ''' </summary>
        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return ""
            End Get
        End Property

        '========================================================================================
        Private Shared m_DbFields As DBFieldCollection
        '========================================================================================
        ''' <summary>
        ''' Technical Description
        ''' </summary>
        Public Enum Fields
            ''' <summary>
            ''' Member names double as the column keys in GetFields and DBFieldItem, so renaming one
            ''' changes the name that is looked up.
            ''' </summary>
            GUID
            ''' <summary>
            ''' Id that identifies the switch
            ''' </summary>
            SwitchGUID
            DirectoryLineGUID
            Description
            ' Columns the client's SpeedDialGroupManagment names (the set and the button the group belongs to); nullable, session-8 ruling.
            DevGuidFK
            MapButtonFK
        End Enum
    End Class
End Namespace
