' Defines one table of the Switch schema, where each row ties a SwitchScriptActionAssoc record to
' a named parameter of a script and may name a related field. GetFields builds the column list
' once, and DBFields caches it. DBFieldItem, Fn and SQLJoin all resolve names through that cached
' list, so the first name lookup is what builds it. The three Create methods add a unique key on
' GUID, two foreign keys and one non-unique index. They work on the table named TableName, which
' must already be in the DataSet passed in.
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema
Imports Unique.Meta.DBSchema
Namespace Schema
    Partial Public Class SwitchScriptActionArgAssoc : Implements IClsDatabaseSchema, IClsDataDefinition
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
                ' GetFields fills m_DbFields itself and returns the same collection, so later
                ' reads reuse it and the column list is not rebuilt.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            ' GUID is the only column here given a default, DbFieldDefault.NEWID.
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.NEWID))
            m_DbFields.Add(New DBField(TableName, Fields.SwitchScriptActnAssocGUID.ToString, True, GetType(Guid), 0))
            m_DbFields.Add(New DBField(TableName, Fields.ScriptGUID.ToString, True, GetType(Guid), 0))
            m_DbFields.Add(New DBField(TableName, Fields.Parameter_Name.ToString, True, GetType(String), 255))
            m_DbFields.Add(New DBField(TableName, Fields.Related_Field.ToString, False, p_dataType:=GetType(String), p_maxLength:=255))
            Return m_DbFields
        End Function
#Region " Create Database Objects "

        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            'All unique together field
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), _
                                        New String() {Fn(Fields.GUID)})
        End Sub
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            SwitchScriptActionAssoc.RelateToGUID(dsNew, TableName, Fn(Fields.SwitchScriptActnAssocGUID))
            ' ScriptGUID and Parameter_Name, in that order, together match SwitchScriptParameter's
            ' primary key. Both rules are None, so no deletes or updates cascade from a parameter
            ' row to these rows.
            SwitchScriptParameter.RelateToPrimaryKey(dsNew, TableName, _
                                                     New String() {Fn(Fields.ScriptGUID), Fn(Fields.Parameter_Name)}, System.Data.Rule.None, System.Data.Rule.None)
        End Sub
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' Indexes the column that the first foreign key links to SwitchScriptActionAssoc.
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.SwitchScriptActnAssocGUID)})

        End Sub
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property
        Public ReadOnly Property Fn(ByVal WhichField As Fields, _
                                    Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                ' PermName is the stored column name. When IncludeTableInName is True, a PermName
                ' of P becomes "<TableName>.P".
                Fn = DBFieldItem(WhichField).PermName
                If IncludeTableInName = True Then
                    Fn = TableName & "." & Fn
                End If
            End Get
        End Property
        ''' <summary>
        ''' Joins the qualified name, the operator and the value with nothing between them, so the
        ''' operator must carry its own spaces. For example, SQLJoin(Fields.GUID, " = ", "x") gives
        ''' "&lt;TableName&gt;.&lt;PermName&gt; = x". The value is appended as given, not quoted.
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            Return Fn(WhichField, True) & [Operator] & Value
        End Function
        Public ReadOnly Property Description() As String
            Get
                Return "Enter table description"
            End Get
        End Property
#End Region

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                VisibleToUser = True
            End Get
        End Property
        ''' <summary>
        ''' Each member's ToString is the key that GetFields stores a field under and DBFieldItem
        ''' looks it up by, so renaming a member changes that key.
        ''' </summary>
        Public Enum Fields
            GUID
            SwitchScriptActnAssocGUID
            ScriptGUID
            Parameter_Name
            Related_Field
        End Enum
    End Class
End Namespace
