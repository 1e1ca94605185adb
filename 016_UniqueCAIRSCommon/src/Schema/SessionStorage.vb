Imports Unique.Utilities

Namespace Schema
	Partial Public Class SessionStorage
		Implements IClsDatabaseSchema, Unique.Utilities.IClsDataDefinition

        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim ReturnVal As New Unique.Meta.DBSchema.MetaSchemaProperties
            With ReturnVal
                .ActionClass.Add("Maintenance")
            End With
            Return ReturnVal
        End Function

        Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
            Get
                TableName = TblName
            End Get
        End Property

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                DBFieldItem = Me.DBFields.Item(WhichField.ToString)
            End Get
        End Property


        Public ReadOnly Property DBFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
            Get
                ' GetFields also assigns m_DbFields itself, so the cache is filled either way;
                ' calling GetFields again replaces the collection with a new one.
                If m_DbFields Is Nothing Then m_DbFields = Me.GetFields()
                Return m_DbFields
            End Get
        End Property

        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                ' The name comes from the DBField's PermName rather than the enum text, so the
                ' enum member must have a column registered in GetFields.
                Fn = DBFieldItem(WhichField).PermName
                If IncludeTableInName Then Fn = TableName & "." & Fn
            End Get
        End Property

        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            ' The parts are joined with no spaces or quoting. For example, SQLJoin(Fields.GUID, "
            ' = ", "@id") gives the qualified GUID column name followed by " = @id", so the caller
            ' supplies spacing in Operator and any quoting in Value.
            SQLJoin = Fn(WhichField, True) & [Operator] & Value
        End Function

        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection

            ' The key column gets the NewGUID default and is the column made unique in
            ' CreateTableConstraints.
            m_DbFields.Add(New DBField(Me.TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.NewGUID))
            m_DbFields.Add(New DBField(Me.TableName, Fields.LastUpdate.ToString, True, GetType(Date), , DbFieldDefault.GetDate, , , , "The last date and time this data was changed."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Description.ToString, True, GetType(String), , , , , , "The human readable description of what the serialized data is."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.JsonData.ToString, True, GetType(String), , , , , , "Any serialized JSON object."))

            GetFields = m_DbFields
        End Function

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

        End Sub

        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Me.Fn(Fields.GUID))
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property Description As String
            Get
                Return "Table for session storage.  Particularly when data needs to persist over multiple client/server posts/gets. DELETE RECORDS AFTER YOU'RE FINISHED!"
            End Get
        End Property
        Public Enum Fields
            GUID
            LastUpdate
            Description
            JsonData
        End Enum
    End Class
End Namespace
