' Describes the table that logs each automatic control number creation run: a GUID, the run's
' start time, and how many control numbers it created and marked expired. GetFields builds the
' field list, DBFields caches it in m_DbFields, and DBFieldItem looks fields up by name. That
' lookup works because every field is registered under its Fields member's ToString.
' CreateTableConstraints expects dsNew to already hold this table under TableName.
Namespace Schema
    Partial Public Class ControlNumberAutomaticCreationLog
        Implements Unique.Utilities.IClsDataDefinition, IClsDatabaseSchema

        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            ' A new MetaSchemaProperties is built on every call and tagged with the single action
            ' class "ActiveCalls".
            GetMetaProperties = New Unique.Meta.DBSchema.MetaSchemaProperties
            GetMetaProperties.ActionClass.Add("ActiveCalls")
        End Function
        Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
        Public Enum Fields
            GUID
            Process_Start_Date
            Total_Created
            Total_Expired
        End Enum
        Private Function GetFields() As Unique.Utilities.DBFieldCollection
            ' Each field is created with the name Fields.X.ToString, which is the same key
            ' DBFieldItem uses, so renaming an enum member changes the field name passed to
            ' DBField.
            m_DbFields = New Unique.Utilities.DBFieldCollection
            With m_DbFields
                .Add(New Unique.Utilities.DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))

                Dim fdStartDate As New Unique.Utilities.DBField(TableName, Fields.Process_Start_Date.ToString, True, GetType(System.DateTime), , Unique.Utilities.DbFieldDefault.none, , , , "The date that this automatic control number creation process started.")
                .Add(fdStartDate)

                Dim fdTotalCreated As New Unique.Utilities.DBField(TableName, Fields.Total_Created.ToString, True, GetType(Integer), , Unique.Utilities.DbFieldDefault.none, , , , "The total number of control numbers created.")
                .Add(fdTotalCreated)

                Dim fdTotalExpired As New Unique.Utilities.DBField(TableName, Fields.Total_Expired.ToString, True, GetType(Integer), , Unique.Utilities.DbFieldDefault.none, , , , "The total number of control numbers marked as expired.")
                .Add(fdTotalExpired)

            End With
            Return m_DbFields
        End Function

        Public ReadOnly Property DBFields() As Unique.Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
            Get
                ' The collection is built on first access, and later accesses return that same
                ' collection.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' These are two separate unique constraints, one on Process_Start_Date alone and one
            ' on GUID alone, so two log rows with the same start time are rejected even if their
            ' GUIDs differ. dsNew.Tables(TableName) must already exist.
            Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.Process_Start_Date)}) 'Unique Constraints
            Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)}) 'One Each

        End Sub
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

        End Sub
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub
        '****************************************************
        'Mandatory for all table classes for referencing fields
        '****************************************************
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Unique.Utilities.DBField
            Get
                Return Me.DBFields.Item(WhichField.ToString)
            End Get
        End Property

        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                ' Unlike the other schema classes, this returns the enum name itself rather than
                ' the field's PermName, so it does not build DBFields; for example,
                ' Fn(Fields.Total_Created, True) yields TableName & ".Total_Created".
                Dim RetStr As String = WhichField.ToString
                If IncludeTableInName = True Then RetStr = Me.TableName & "." & RetStr
                Return RetStr
            End Get
        End Property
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
