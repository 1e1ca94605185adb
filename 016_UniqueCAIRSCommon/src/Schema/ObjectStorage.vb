' Describes a two-column key/value table, ObjectKey and ObjectValue, to the schema framework
' through IClsDatabaseSchema and IClsDataDefinition. DBFields builds the column list once, on
' first read, and keeps it in m_DbFields. DBFieldItem finds a column by the enum member name, so
' each Fields member needs a matching column added in GetFields. CreateTableConstraints expects
' the table to be in the passed DataSet already, under TableName.
Imports Unique.Utilities

Namespace Schema
	Partial Public Class ObjectStorage
		Implements IClsDatabaseSchema, Unique.Utilities.IClsDataDefinition

        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim ReturnVal As New Unique.Meta.DBSchema.MetaSchemaProperties
            With ReturnVal
                ' Tags the table with the "Maintenance" action class; no other setting on the
                ' returned properties is changed here.
                .ActionClass.Add("Maintenance")
            End With
            Return ReturnVal
        End Function

        Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
            Get
                TableName = TblName
            End Get
        End Property

        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection

            ' The key column gets an extra size argument of 1000; the value column passes no such
            ' argument.
            m_DbFields.Add(New DBField(Me.TableName, Fields.ObjectKey.ToString, True, GetType(String), 1000))
            m_DbFields.Add(New DBField(Me.TableName, Fields.ObjectValue.ToString, True, GetType(String)))

            GetFields = m_DbFields
        End Function

        Public ReadOnly Property DBFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = Me.GetFields()
                Return m_DbFields
            End Get
        End Property


        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' Fn without the table prefix gives the bare name "ObjectKey", which matches the
            ' DataTable column name, so this targets the key column for the unique constraint.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Me.Fn(Fields.ObjectKey))
        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

        End Sub

        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                DBFieldItem = Me.DBFields.Item(WhichField.ToString)
            End Get
        End Property

        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                ' Returns the enum name without reading DBFields; for example,
                ' Fn(Fields.ObjectValue, True) gives TableName & ".ObjectValue".
                Fn = WhichField.ToString
                If IncludeTableInName Then Fn = TableName & "." & Fn
            End Get
        End Property

        Public ReadOnly Property Description As String
            Get
                Return "Object storage"
            End Get
        End Property

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property
        Public Enum Fields
            ObjectKey
            ObjectValue
        End Enum
    End Class
End Namespace
