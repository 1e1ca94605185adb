' Describes a table that groups duplicate call records: each row pairs a group identifier with one
' call in that group, a bill-processed flag, the owning duplicate-search project and a delete
' flag. Columns are built lazily from the Fields enum and cached in m_DbFields, and Fn and SQLJoin
' resolve names through that cache. The only relation is a foreign key from projectGUID to the
' DuplicateCallProject table, whose GUID column DuplicateCallProject.CreateTableConstraints makes
' unique, so that table must already be in the DataSet before CreateForeignKeyConstraints runs.
Imports Unique.Utilities

Namespace Schema
    Partial Public Class DuplicateCall
        Implements IClsDatabaseSchema
        Implements Unique.Utilities.IClsDataDefinition


        Public Sub New()
        End Sub


        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            GetMetaProperties = New Meta.DBSchema.MetaSchemaProperties
            GetMetaProperties.ActionClass.Add("ActiveCalls")
        End Function

        Public ReadOnly Property TableName As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
            Get
                TableName = TblName
            End Get
        End Property


        ''' <summary>
        ''' Adds columns for the first five Fields members only, in enum order; the first four are
        ''' passed True as the third argument and shouldDelete False, and none is given a length.
        ''' </summary>
        Private Function GetFields() As Utilities.DBFieldCollection
            m_DbFields = New Utilities.DBFieldCollection

            m_DbFields.Add(New Utilities.DBField(TableName, Fields.topGUID.ToString(), True, GetType(Guid), , , , , , "Identifies the each group of duplicate Calls."))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.currentGUID.ToString(), True, GetType(Guid), , , , , , "Identifies the each  duplicate Call under topGUID."))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.BillProcessed.ToString(), True, GetType(Boolean), , , , , , "True if the call has been bill processed."))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.projectGUID.ToString(), True, GetType(Guid), , , , , , "Identifies the find duplicate call project."))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.shouldDelete.ToString(), False, GetType(Boolean), , , , , , "if true then delete the record."))
            GetFields = m_DbFields

        End Function

        Public ReadOnly Property DBFields As Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                DBFields = m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' No unique constraint is added, so repeated topGUID and currentGUID pairs are not
        ''' rejected at the DataSet level.
        ''' </summary>
        Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        End Sub

        Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Links projectGUID to the project table's GUID with Cascade for both rules, so in the
            ' DataSet deleting a project row, or changing its GUID, carries through to its
            ' duplicate rows.
            DuplicateCallProject.RelateToDuplicateProject(dsNew, TableName, Fn(Fields.projectGUID), Rule.Cascade, Rule.Cascade)
        End Sub
        Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
            Get
                Return Me.DBFields.Item(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Resolves through DBFieldItem, so only members that GetFields registered have a stored
        ''' name to return.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Fn = Me.DBFieldItem(WhichField).PermName
                If IncludeTableInName Then Fn = TableName & "." & Fn
            End Get
        End Property

        ''' <summary>
        ''' The result is the qualified column, Operator, then Value exactly as passed, so the caller
        ''' supplies any quoting.
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            SQLJoin = Fn(WhichField, True) & [Operator] & Value
        End Function

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property Description As String
            Get
                Description = "Finding duplicate calls and remove them unless it is billprocessed"
            End Get
        End Property
        ''' <summary>
        ''' PrjGUID, CurrGUID, Status and ShouldGo are not added by GetFields; DBFieldItem and Fn
        ''' look names up in DBFields, which holds entries only for the first five members.
        ''' </summary>
        Public Enum Fields
            topGUID
            currentGUID
            BillProcessed
            projectGUID
            shouldDelete
            PrjGUID
            CurrGUID
            Status
            ShouldGo
        End Enum
    End Class
End Namespace
