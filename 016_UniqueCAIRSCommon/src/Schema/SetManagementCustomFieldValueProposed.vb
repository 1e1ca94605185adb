' Defines the proposed custom field value table, where each row stores one text value for one
' field definition within one field group. CreateForeignKeyConstraints links a row to the group
' table with cascading rules and to the definition table with Rule.None. CreateIndexes adds a
' non-unique index on each of those two columns. The pair of references is unique, so a group
' holds at most one value per definition.
Imports Unique.Utilities

Namespace Schema

    Public Class SetManagementCustomFieldValueProposed
        Implements IClsDatabaseSchema, Unique.Utilities.IClsDataDefinition, IClsBetaSchema

        ''' <summary>
        ''' Names map to columns through ToString. FieldDefinitionGUID and SetFieldGroupGUID are the
        ''' reference columns used in the keys and indexes below.
        ''' </summary>
        Public Enum Fields
            GUID
            FieldDefinitionGUID
            SetFieldGroupGUID
            Value
        End Enum

        Public Const TblName As String = "SetManagement_Custom_Field_Value_Proposed"
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim Props As New Unique.Meta.DBSchema.MetaSchemaProperties
            Props.ActionClass.Add("Switch")
            Props.ActionClass.Add("SetManagement")
            Return Props
        End Function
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

        ''' <summary>
        ''' Stays Nothing until the first DBFields read.
        ''' </summary>
        Dim m_DbFields As DBFieldCollection

        ''' <summary>
        ''' Also assigns m_DbFields, so calling it again rebuilds and replaces the cache.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New Unique.Utilities.DBFieldCollection
            m_DbFields.Add(New Unique.Utilities.DBField(TableName, SetManagementCustomFieldValueProposed.Fields.GUID.ToString, True, GetType(System.Guid)))

            m_DbFields.Add(New Unique.Utilities.DBField(TableName, SetManagementCustomFieldValueProposed.Fields.FieldDefinitionGUID.ToString, True, GetType(System.Guid), , , , , , "References the field definition that relates to a value entered for a set."))

            m_DbFields.Add(New Unique.Utilities.DBField(TableName, SetManagementCustomFieldValueProposed.Fields.SetFieldGroupGUID.ToString, True, GetType(System.Guid), , , , , , "References the group of fields related to a set that this field is a part of."))

            ' The value is stored as a String column, whatever kind of field the definition
            ' describes.
            m_DbFields.Add(New Unique.Utilities.DBField(TableName, SetManagementCustomFieldValueProposed.Fields.Value.ToString, True, GetType(String), 500, , , , , "The value of the field."))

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
            ' Row identity: GUID alone is unique.
            Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(SetManagementCustomFieldValueProposed.Fields.GUID, False)})

            ' For example, group G may hold one value for definition D. A second D row under G
            ' breaks this constraint, while D under another group is allowed.
            Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(SetManagementCustomFieldValueProposed.Fields.FieldDefinitionGUID, False), Fn(SetManagementCustomFieldValueProposed.Fields.SetFieldGroupGUID, False)})
        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' The group link passes Cascade for both rules, while the definition link below passes
            ' Rule.None for both, so only the group relation is set to cascade.
            SetManagementCustomFieldGroupProposed.RelateToGUID(dsNew, TableName, Fn(SetManagementCustomFieldValueProposed.Fields.SetFieldGroupGUID, False), Data.Rule.Cascade, Data.Rule.Cascade)
            SetManagementCustomFieldDefinition.RelateToGUID(dsNew, TableName, Fn(SetManagementCustomFieldValueProposed.Fields.FieldDefinitionGUID, False), Data.Rule.None, Data.Rule.None)
        End Sub


        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' One single-column index per reference column, matching the two foreign keys.
            Unique.Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(SetManagementCustomFieldValueProposed.Fields.FieldDefinitionGUID, False)})
            Unique.Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(SetManagementCustomFieldValueProposed.Fields.SetFieldGroupGUID, False)})
        End Sub


        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property


        ''' <summary>
        ''' Fn(Fields.Value, True) gives SetManagement_Custom_Field_Value_Proposed.Value; no field
        ''' list lookup is needed.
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

    End Class

End Namespace
