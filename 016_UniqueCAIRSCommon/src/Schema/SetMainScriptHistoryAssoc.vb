' Defines an association table that links SetMainGUID values to RequestGUID values. GetFields
' builds both Guid columns once and DBFields caches them in m_DbFields. The constraint builders
' make the pair unique through a BuildConstraintArgs placed in the "Sets" file group, index
' SetMainGUID and declare no foreign keys. Fn and DBFieldItem resolve enum members to columns by
' name through the same cache.
Imports Unique.Utilities

Namespace Schema

    Partial Public Class SetMainScriptHistoryAssoc
        Implements IClsDatabaseSchema
        Implements Unique.Utilities.IClsDataDefinition

#Region "MetaProperties"

        Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim oRet As New Unique.Meta.DBSchema.MetaSchemaProperties
            ' Tags the table with the SetManagement action class only, with no fields listed as
            ' needed by sync.
            oRet.ActionClass.Add("SetManagement")

            Return oRet
        End Function
#End Region

#Region "Fields - Overridable To Customize"

        ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
        Private Function GetFields() As Unique.Utilities.DBFieldCollection
            m_DbFields = New Unique.Utilities.DBFieldCollection

            With m_DbFields
                ' Adds only these two Guid columns to the collection.
                .Add(New DBField(Me.TableName, Fields.SetMainGUID.ToString, True, GetType(Guid)))
                .Add(New DBField(Me.TableName, Fields.RequestGUID.ToString, True, GetType(Guid), 0, , , , , ""))
            End With

            Return m_DbFields
        End Function
        Public ReadOnly Property DBFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        'create table constraints
        Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' Uses the argument-object form of CreateUNIQUEConstraint so the file group can be
            ' set. Because the pair is unique, a request can appear only once per SetMainGUID.
            Dim oArgs As New ADOMod.BuildConstraintArgs With {.Table = dsNew.Tables(Me.TableName)}
            oArgs.SetFieldsToIndex(New String() {Fn(Fields.SetMainGUID), Fn(Fields.RequestGUID)})
            oArgs.FileGroup = "Sets"
            ADOMod.CreateUNIQUEConstraint(oArgs)
        End Sub

        'create foreign key constraints
        Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

        End Sub

        'create indexes
        Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' The index is non-unique because one SetMainGUID can have many request rows.
            ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), New String() {Fn(Fields.SetMainGUID)})
        End Sub

#End Region

#Region "Fields - Generated"
        'Default Item is field index
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                ' Finds the column whose name matches the enum member's name among the columns
                ' GetFields added.
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            <DebuggerHidden()> _
            Get
                'used to return only the field name with or wo table qualifier.
                Fn = DBFieldItem(WhichField).PermName
                ' For example, Fn(Fields.RequestGUID, True) returns the table name, a dot and the
                ' PermName of RequestGUID.
                If IncludeTableInName Then Fn = Me.TableName & "." & Fn
            End Get
        End Property

        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            'always include table name with a value
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

#End Region

#Region "VisibleToUser"

        ReadOnly Property VisibleToUser() As Boolean
            Get
                ' Reports this table as not visible to users.
                Return False
            End Get
        End Property

#End Region

#Region "Description"
        ReadOnly Property Description() As String
            Get
                Return ""
            End Get
        End Property

#End Region

        Public Enum Fields
            SetMainGUID
            RequestGUID
            HistoryItemRequestGUID
        End Enum
    End Class

End Namespace
