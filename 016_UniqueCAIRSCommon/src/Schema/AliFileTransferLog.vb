' Defines the schema of the log table for ALI file transfers: each row ties a timestamped, typed
' message collection to one AliFileTransfer record through AliFileTransferGUID. The constructor
' sets the table name. GetFields fills the cached m_DbFields collection on the first DBFields
' read, and Fn and SQLJoin resolve column names through it. During schema creation the GUID gets a
' unique constraint, AliFileTransferGUID gets a foreign key to AliFileTransfer's GUID, and
' Date_Time gets a descending non-unique index.
Imports Unique.Utilities
Imports Unique.Meta

Namespace Schema
    Partial Public Class AliFileTransferLog
        Implements IClsDataDefinition, IClsDatabaseSchema

        ''' <summary>
        ''' TableName reads TblName, so the name is in place before any field, constraint or index
        ''' is built from this instance.
        ''' </summary>
        Public Sub New()
            TblName = "AliFileTransferLog"
        End Sub

#Region "Structure"

        Public Enum Fields
            Guid
            AliFileTransferGUID
            Date_Time
            Log_Type
            Messages
        End Enum
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim p_SchemaProperties As New Meta.DBSchema.MetaSchemaProperties
            p_SchemaProperties.ActionClass.Add("SwitchSyncProject")
            Return p_SchemaProperties
        End Function

        Private Function GetFields() As DBFieldCollection
            '-----
            'Returns all Fields for the table (Sequence is Important)
            '-----

            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, Fields.Guid.ToString, True, GetType(Guid)))
            ' The relationship object links each log row to its transfer; the DataSet foreign key
            ' itself comes from CreateForeignKeyConstraints.
            m_DbFields.Add(New DBField(TableName, Fields.AliFileTransferGUID.ToString, True, GetType(Guid), Nothing, DbFieldDefault.DefaultNull, AliFileTransfer.GUIDRelationship, Nothing, DBField.SqlAggregateType.None, "The ALI File Transfer that created these logs"))
            m_DbFields.Add(New DBField(TableName, Fields.Date_Time.ToString, True, GetType(DateTime), Nothing, DbFieldDefault.DefaultNull, Nothing, Nothing, DBField.SqlAggregateType.None, "The Date and Time the log was created"))
            ' Ten characters hold the longest listed type, Warning, with room to spare.
            m_DbFields.Add(New DBField(TableName, Fields.Log_Type.ToString, True, GetType(String), 10, DbFieldDefault.DefaultNull, Nothing, Nothing, DBField.SqlAggregateType.None, "The type of log: Error, Warning, Info"))
            ' No length is given here, unlike the other text fields.
            m_DbFields.Add(New DBField(TableName, Fields.Messages.ToString, True, GetType(String), Nothing, DbFieldDefault.DefaultNull, Nothing, Nothing, DBField.SqlAggregateType.None, "The collection of messages in the log"))

            Return m_DbFields
        End Function

        Public ReadOnly Property Description() As String
            Get
                Return "Contains the logs for the ALI File Transfer CES process"
            End Get
        End Property

        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Uses the default Rule.None for both delete and update, so changes to a transfer take
            ' no action on its log rows through this key.
            AliFileTransfer.RelateToAliFileTransferMainGuid(dsNew, TableName, Fn(Fields.AliFileTransferGUID))
        End Sub

        Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.Guid)})
        End Sub
        ''' <summary>
        ''' Default property: log(Fields.Date_Time) returns that field's DBField from the cached
        ''' collection.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Returns the PermName, prefixed by TableName and a dot when IncludeTableInName is True.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim p_FieldName As String = DBFieldItem(WhichField).PermName

                If IncludeTableInName Then
                    p_FieldName = TableName & "." & p_FieldName
                End If
                Return p_FieldName
            End Get
        End Property

        ''' <summary>
        ''' Plain concatenation of the qualified column, operator and value; callers supply spacing
        ''' and quoting.
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
            Dim p_BuildArgs As New ADOMod.BuildIndexArgs
            ' The single sort item is Date_Time descending, using the field's PermName resolved
            ' through Fn.
            Dim p_IndexSort As ADOMod.SortedIndexItem = ADOMod.SortedIndexItem.NewDescending(Fn(Fields.Date_Time))
            p_BuildArgs.Table = dsNew.Tables(TableName)
            p_BuildArgs.LstSortedIndex = New List(Of ADOMod.SortedIndexItem)
            p_BuildArgs.LstSortedIndex.Add(p_IndexSort)
            ' Non-unique, so several log rows with equal Date_Time values are allowed.
            ADOMod.CreateIndexNonUnique(p_BuildArgs)
        End Sub

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property

#End Region


    End Class
End Namespace
