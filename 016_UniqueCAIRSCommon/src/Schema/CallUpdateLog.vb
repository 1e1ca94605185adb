' Defines a two-column table of Guid pairs and applies one unique constraint across the pair.
' Columns are built on the first read of DBFields and cached; Fn here forms names straight from
' the enum text rather than from the cached DBField entries, so it works without building the
' column list.
Namespace Schema
    Partial Public Class CallUpdateLog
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

        Private Function GetFields() As Utilities.DBFieldCollection
            m_DbFields = New Utilities.DBFieldCollection

            ' Both columns are registered under their enum text with the third argument True, a
            ' length of 0 and no description.
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.GUID.ToString(), True, GetType(Guid), 0))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.TransactionGUID.ToString(), True, GetType(Guid), 0))

            GetFields = m_DbFields

        End Function

        Public ReadOnly Property DBFields As Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                DBFields = m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' The constraint spans both columns together, so one GUID may repeat with different
        ''' TransactionGUID values but the same pair may not appear twice; dsNew must already
        ''' contain the table named TableName.
        ''' </summary>
        Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            Utilities.ADOMod.CreateUniqueConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID), Fn(Fields.TransactionGUID)})
        End Sub

        Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

        End Sub

        Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
            Get
                Return Me.DBFields.Item(WhichField.ToString)
            End Get
        End Property
        ''' <summary>
        ''' Unlike DBFieldItem, this returns WhichField.ToString directly, e.g.
        ''' Fn(Fields.TransactionGUID, True) gives TableName &amp; ".TransactionGUID", so it agrees
        ''' with the registered columns only while GetFields names them from the same enum text.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Fn = WhichField.ToString
                If IncludeTableInName Then Fn = TableName & "." & Fn
            End Get
        End Property

        Public ReadOnly Property Description As String
            Get
                Description = "Keeps track of which call existed before a call record update."
            End Get
        End Property

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property
        ''' <summary>
        ''' Member text doubles as the column name in both GetFields and Fn.
        ''' </summary>
        Public Enum Fields
            GUID
            TransactionGUID
        End Enum
    End Class
End Namespace
