' Describes the SwitchSpeedDialGroup table: per-switch speed dial groups identified by a
' GroupNumber string, with Begin_Range and End_Range strings. GetFields builds the column list
' once into a shared field that DBFields, the indexer, Fn and SQLJoin read. Constraints make GUID
' unique and GroupNumber unique within a switch, and SwitchGUID gets a foreign key through
' Switch.RelateToGroupGUID and a plain index. Each of these steps finds its table in the passed
' DataSet by TableName. Child tables use GUIDRelationship for schema metadata and
' RelateToSwitchSpeedDialGroupGuid for the DataSet foreign key, as SwitchSpeedDialGroupMember
' does.
Imports Unique.Utilities
Imports System.Data
Imports Unique.Meta

Namespace Schema
    Public Class SwitchSpeedDialGroup
        Implements IClsDatabaseSchema, IClsDataDefinition

        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim DBSchemaProperties As New Unique.Meta.DBSchema.MetaSchemaProperties

            DBSchemaProperties.ActionClass.Add("Switch")

            Return DBSchemaProperties
        End Function

        Public Shared ReadOnly Property TblName() As String
            Get
                Return "SwitchSpeedDialGroup"
            End Get
        End Property

        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return SwitchSpeedDialGroup.TblName
            End Get
        End Property

        ''' <summary>
        ''' The local collection shadows the shared m_DbFields, and storing it is left to DBFields.
        ''' Each entry is keyed by its Fields member name.
        ''' </summary>
        Private Function GetFields() As Utilities.DBFieldCollection
            Dim m_DbFields As New DBFieldCollection
            '========================================================================================
            m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.GUID.ToString, True, GetType(Guid)))
            m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.SwitchGUID.ToString, True, GetType(Guid), , Utilities.DbFieldDefault.ContextDependant, Switch.SwitchGUIDRelationship, , , "Identifies the Switch."))
            ' GroupNumber is the column other schemas show for a group: GUIDRelationship lists it,
            ' and SwitchSpeedDialGroupMember's dropdown displays it.
            m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.GroupNumber.ToString, True, GetType(System.String), 50, Utilities.DbFieldDefault.ContextDependant, , , , ""))
            ' Begin_Range and End_Range are stored as strings, and this class sets no rule
            ' relating one to the other.
            m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.Begin_Range.ToString, Nothing, GetType(System.String), 5, Utilities.DbFieldDefault.ContextDependant, , , , ""))
            m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.End_Range.ToString, Nothing, GetType(System.String), 5, Utilities.DbFieldDefault.ContextDependant, , , , ""))
            Return m_DbFields
        End Function

        Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' The first access fills the shared cache, and every later instance gets the same
                ' collection.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Fn(Fields.GUID))
            ' Composite key: a switch cannot have two groups with the same GroupNumber, though two
            ' different switches may both use that number.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Fn(Fields.SwitchGUID), Fn(Fields.GroupNumber))
        End Sub
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            Switch.RelateToGroupGUID(dsNew, Me.TableName, Fn(Fields.SwitchGUID))
        End Sub
        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), Fn(Fields.SwitchGUID))
        End Sub

        ''' <summary>
        ''' Creates a foreign key from p_FieldToRelate in p_TableToRelate to this table's GUID.
        ''' customFKName defaults to Nothing, where SpeedDialGroup passes an empty string. Both
        ''' rules default to Rule.None, so nothing cascades unless a caller asks for it.
        ''' </summary>
        Public Shared Sub RelateToSwitchSpeedDialGroupGuid(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_FieldToRelate As String, Optional DeleteRule As System.Data.Rule = System.Data.Rule.None, Optional UpdateRule As System.Data.Rule = System.Data.Rule.None, Optional customFKName As String = Nothing)
            Dim ParentSchema As New SwitchSpeedDialGroup
            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, ParentSchema.TableName, p_FieldToRelate, ParentSchema.Fn(Fields.GUID), DeleteRule, customFKName, UpdateRule)
        End Sub

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
            Get
                ' Calls .Item explicitly, which is the same default lookup the sibling classes
                ' call implicitly, keyed by the enum name.
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Field Name
        ''' </summary>
        Public Overloads ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                ' Example: Fn(Fields.GroupNumber, True) returns "SwitchSpeedDialGroup." plus the
                ' GroupNumber field's PermName.
                Dim fld_name As String = DBFieldItem(WhichField).PermName

                If IncludeTableInName Then
                    Return TableName & "." & fld_name
                Else
                    Return fld_name
                End If
            End Get
        End Property

        ''' <summary>
        ''' Operator is joined in without spaces, for example "=" placed straight between the
        ''' qualified column and Value.
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            ' Builds a comparison with Operator, with Value appended as given.
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

        ''' <summary>
        ''' Unlike SpeedDialGroup.GUIDRelationship, this one also passes GroupNumber in a string
        ''' array and takes an optional custom translated name. When no argument is given,
        ''' CustomTranslatedFieldName is set to Nothing.
        ''' </summary>
        Public Shared Function GUIDRelationship(Optional customName As String = Nothing) As DBField.SchemaRelationship
            Dim ChildSchema As New SwitchSpeedDialGroup
            Dim schemaRelationship As New DBField.SchemaRelationship(ChildSchema, Fields.GUID.ToString, New String() {Fields.GroupNumber.ToString})
            schemaRelationship.CustomTranslatedFieldName = customName
            Return schemaRelationship
        End Function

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
            ''' Names double as the column keys used by GetFields, DBFieldItem and the member
            ''' table's dropdown, so renaming one breaks those lookups.
            ''' </summary>
            GUID
            ''' <summary>
            ''' Id that identifies the switch
            ''' </summary>
            SwitchGUID
            ''' <summary>
            ''' Number pertaining to the SpeedDialGroup
            ''' </summary>
            GroupNumber
            ''' <summary>
            ''' The lowest number of the block.
            ''' </summary>
            Begin_Range
            ''' <summary>
            ''' The highest number of the block.
            ''' </summary>
            End_Range
        End Enum
    End Class
End Namespace
