' Defines the table that, for one SwitchSyncProject, maps an internal table and column to an
' external report column, with an optional default value. The column list is built on the first
' DBFields read and reused after that, and Fn and SQLJoin resolve names through it. The Create
' methods expect a table named TableName already in the DataSet. They add two unique keys, a
' foreign key to SwitchSyncProject that cascades deletes, and an index on that same link column.
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema
Imports Unique.Meta.DBSchema
Namespace Schema
    Partial Public Class SwitchSyncFieldAssociation : Implements IClsDatabaseSchema, IClsDataDefinition
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            GetMetaProperties = New MetaSchemaProperties
            GetMetaProperties.ActionClass.Add("Switch")
        End Function
#Region " Table Name "
        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
#End Region
        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' Any call to Fn or DBFieldItem comes through here, so the first name lookup
                ' builds the field list.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
            m_DbFields.Add(New DBField(TableName, Fields.SwitchSyncProjectGUID.ToString, True, GetType(Guid), , , , , , "Foreign key referencing the Switch Sync Project"))
            m_DbFields.Add(New DBField(TableName, Fields.InternalColumnName.ToString, True, GetType(String), 250, , , , , "Internal CAIRS.Net column name"))
            m_DbFields.Add(New DBField(TableName, Fields.InternalTableName.ToString, True, GetType(String), 250, , , , , "Internal CAIRS.Net table name"))
            m_DbFields.Add(New DBField(TableName, Fields.ExternalColumnName.ToString, False, GetType(String), , , , , , "External (Switch Report) column name"))
            m_DbFields.Add(New DBField(TableName, Fields.DefaultValue.ToString, False, GetType(String), , , , , , "Default value"))
            Return m_DbFields
        End Function

#Region " Create Database Objects "

        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            'All unique together field
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), _
                                        New String() {Fn(Fields.GUID)})
            ' Allows each internal table and column pair only once per project. For example,
            ' project A may hold (Orders, Qty) once, and project B may hold its own (Orders, Qty).
            ' ExternalColumnName is not part of this key, so two internal columns of one project
            ' may read from the same external column.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), _
                                          New String() {Fn(Fields.SwitchSyncProjectGUID), Fn(Fields.InternalTableName), Fn(Fields.InternalColumnName)})
        End Sub
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Cascade is the delete rule and None the update rule, the order
            ' RelateToSwitchSyncProjectGuid takes them. Removing a project row in the DataSet
            ' removes its associations, but a changed project GUID is not carried to them.
            SwitchSyncProject.RelateToSwitchSyncProjectGuid(dsNew, TableName, Fn(Fields.SwitchSyncProjectGUID), System.Data.Rule.Cascade, System.Data.Rule.None)
        End Sub
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' Indexes the project link column that the foreign key above uses.
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.SwitchSyncProjectGUID)})
        End Sub
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property
        Public ReadOnly Property Fn(ByVal WhichField As Fields, _
                                    Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                ' Without the table prefix this is just PermName. With it, the result is
                ' "<TableName>.<PermName>", which is the form SQLJoin uses.
                Fn = DBFieldItem(WhichField).PermName
                If IncludeTableInName = True Then
                    Fn = TableName & "." & Fn
                End If
            End Get
        End Property
        ''' <summary>
        ''' The value is appended as given, with no quoting, and the operator supplies any spacing.
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            Return Fn(WhichField, True) & [Operator] & Value
        End Function
        Public ReadOnly Property Description() As String
            Get
                Return "Table for storing Switch Sync external field to internal field associations"
            End Get
        End Property
#End Region

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                VisibleToUser = True
            End Get
        End Property
        ''' <summary>
        ''' Each member's ToString is the key under which GetFields adds the field and DBFieldItem
        ''' finds it.
        ''' </summary>
        Public Enum Fields
            GUID
            SwitchSyncProjectGUID
            InternalColumnName
            InternalTableName
            ExternalColumnName
            DefaultValue
        End Enum
    End Class
End Namespace
