' Defines the proposed custom field group table, which holds only a GUID key. The value table
' points at a row here through its SetFieldGroupGUID column. The class follows the same pattern as
' its siblings: a field list cached on first use, a unique constraint on GUID, and no foreign keys
' or indexes of its own. Other tables reference it through the Shared RelateToGUID.
Imports Unique.Utilities

Namespace Schema

    Public Class SetManagementCustomFieldGroupProposed
        Implements IClsDatabaseSchema, Unique.Utilities.IClsDataDefinition, IClsBetaSchema

        ''' <summary>
        ''' Single member, so Fn and the indexer accept only GUID.
        ''' </summary>
        Public Enum Fields
            GUID
        End Enum

        Public Const TblName As String = "SetManagement_Custom_Field_Group_Proposed"
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim Props As New Unique.Meta.DBSchema.MetaSchemaProperties
            Props.ActionClass.Add("Switch")
            Props.ActionClass.Add("SetManagement")
            Return Props
        End Function

        ''' <summary>
        ''' Same SetDevice category string as the other set tables.
        ''' </summary>
        Public ReadOnly Property Category As String Implements IClsBetaSchema.Category
            Get
                Return "SetDevice"
            End Get
        End Property

        Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
        Dim m_DbFields As DBFieldCollection

        ''' <summary>
        ''' Builds a one-column collection and also writes m_DbFields, so calling it again replaces
        ''' the cached list.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New Unique.Utilities.DBFieldCollection
            m_DbFields.Add(New Unique.Utilities.DBField(TableName, SetManagementCustomFieldGroupProposed.Fields.GUID.ToString, True, GetType(System.Guid)))

            Return m_DbFields

        End Function


        Public ReadOnly Property DBFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' GUID is the only column and is unique.
            Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(SetManagementCustomFieldGroupProposed.Fields.GUID, False)})
        End Sub

        ''' <summary>
        ''' No outgoing keys. The link runs from the value table to this GUID and is created by that
        ''' table's CreateForeignKeyConstraints.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        End Sub


        ''' <summary>
        ''' Adds no indexes.
        ''' </summary>
        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Fn(Fields.GUID, True) returns SetManagement_Custom_Field_Group_Proposed.GUID without
        ''' reading the field list.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Fn = WhichField.ToString
                If IncludeTableInName Then
                    Fn = TableName & "." & Fn
                End If
            End Get
        End Property

        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            SQLJoin = Fn(WhichField, True) & [Operator] & Value
        End Function

        Public ReadOnly Property Description() As String
            Get
                Return "Enter table description"
            End Get
        End Property

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property


        ''' <summary>
        ''' Creates a temporary instance only to read the table and GUID names.
        ''' SetManagementCustomFieldValueProposed calls this with Cascade for both rules.
        ''' </summary>
        Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As Data.Rule, ByVal UpdateRule As Data.Rule)
            Dim myTable As New SetManagementCustomFieldGroupProposed
            Unique.Utilities.ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, myTable.TableName, p_GUIDFieldToRelate, myTable.Fn(Fields.GUID, False), DeleteRule, , UpdateRule)
        End Sub

    End Class

End Namespace
