' Describes one database table as a list of typed columns and supplies the DataSet constraints and
' SQL column names derived from it. DBFields builds the column list from the Fields enum on first
' use and caches it, and DBFieldItem, Fn and SQLJoin all read through that cache, so a column's
' name in SQL comes from its DBField's PermName rather than from the enum text.
' CreateTableConstraints expects the table to already exist in the DataSet it is given, while the
' foreign-key and index steps add nothing for this table.
Imports Unique.Utilities

Namespace Schema

    Partial Public Class ArchiveHistory
        Implements IClsDatabaseSchema
        Implements Unique.Utilities.IClsDataDefinition

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Returns a new MetaSchemaProperties on every call, with "ActiveCalls" added to its action
        ''' classes, so changes a caller makes to one result do not carry over to the next call.
        ''' </summary>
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
        ''' Builds the column list in Fields enum order, one DBField per member, each tagged with
        ''' TableName, and stores it in m_DbFields as well as returning it, so calling it again
        ''' replaces the cached collection. The third argument is True for GUID through To_Date and
        ''' False from Is_Aggregated on, and a length is given only for GUID (0), Call_Type (255)
        ''' and Status (100).
        ''' </summary>
        Private Function GetFields() As Utilities.DBFieldCollection
            m_DbFields = New Utilities.DBFieldCollection

            ' GUID is the only column given an explicit default setting,
            ' Field_Has_No_Default_Value, and it has no description text.
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.GUID.ToString(), True, GetType(Guid), 0, Utilities.DbFieldDefault.Field_Has_No_Default_Value))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.User_GUID.ToString(), True, GetType(Guid), , , , , , "Identifies the User."))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Is_Archive.ToString(), True, GetType(Boolean), , , , , , "Is the Archive."))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Archive_Date.ToString(), True, GetType(DateTime), , , , , , "Provides the Date and Time the Archive was created."))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Number_Of_Records.ToString(), True, GetType(Integer), , , , , , "Provides the Number of Records in the Archive History."))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Call_Type.ToString(), False, GetType(String), 255, , , , , "Provides the Call Type for the Achieve file selected."))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.From_Date.ToString(), True, GetType(DateTime), , , , , , "Provides the From Date and Time of the Archive file selected."))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.To_Date.ToString(), True, GetType(DateTime), , , , , , "Provides the To Date and Time of the Archive file selected."))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Is_Aggregated.ToString(), False, GetType(Boolean), , , , , , ""))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Elapsed_Time.ToString(), False, GetType(Double), , , , , , ""))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Status.ToString(), False, GetType(String), 100, , , , , ""))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Error_Message.ToString(), False, GetType(String), , , , , , ""))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Deleted.ToString(), False, GetType(Boolean), , , , , , ""))

            GetFields = m_DbFields

        End Function

        ''' <summary>
        ''' Builds the column collection once per instance; later reads return the same cached
        ''' object, so every lookup through DBFieldItem, Fn and SQLJoin shares it.
        ''' </summary>
        Public ReadOnly Property DBFields As Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                DBFields = m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Adds a unique constraint on the GUID column of the table named TableName, so dsNew must
        ''' already hold that table; the column is named through Fn, so it matches the DBField's
        ''' stored name.
        ''' </summary>
        Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            Utilities.ADOMod.CreateUniqueConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
        End Sub

        Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

        End Sub
        Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub

        ''' <summary>
        ''' Looks a column up by the enum member's text, e.g. Fields.Call_Type looks up "Call_Type",
        ''' the same name GetFields registered it under, so the enum and GetFields must stay in
        ''' step.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
            Get
                Return Me.DBFields.Item(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Gives the column's PermName, prefixed with TableName and a dot when IncludeTableInName
        ''' is True; for example Fn(Fields.Status, True) yields TableName, ".", then the Status
        ''' DBField's PermName.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Fn = Me.DBFieldItem(WhichField).PermName
                If IncludeTableInName Then Fn = TableName & "." & Fn
            End Get
        End Property

        ''' <summary>
        ''' The result is the qualified column, Operator, then Value exactly as passed. For example,
        ''' Operator "=" and Value "'x'" give TableName.PermName='x', so the caller supplies any quoting.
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
                Description = "Identifies the User and the Archive. Provides Date and Time the Archive was created, the Number or Records in Archive History, Call Type, and the From and To for Date and Time for the Search."
            End Get
        End Property
        ''' <summary>
        ''' Each member's text is the column name handed to DBField, and the declaration order
        ''' matches the order in which GetFields adds the columns.
        ''' </summary>
        Public Enum Fields
            GUID
            User_GUID
            Is_Archive
            Archive_Date
            Number_Of_Records
            Call_Type
            From_Date
            To_Date
            Is_Aggregated
            Elapsed_Time
            Status
            Error_Message
            Deleted
        End Enum
    End Class
End Namespace
