' Describes the email template table to the schema layer: the Fields enum names each column,
' GetFields turns those names into a DBField collection that DBFields builds once and then caches,
' and CreateTableConstraints adds a unique rule on GUID to a DataSet table. Fn and the default
' DBFieldItem property both key on the enum member name. Other code can therefore refer to columns
' by enum member instead of by literal string.
Imports Unique.Utilities
Imports Unique.Meta

Namespace Schema

    Partial Public Class EmailTemplate : Implements IClsDatabaseSchema, IClsDataDefinition

        ''' <summary>
        ''' Each member's ToString is used as the column name in GetFields, Fn and DBFieldItem. The
        ''' members must keep matching the names the DBField collection is built with.
        ''' </summary>
        Public Enum Fields
            GUID
            ''' <summary>
            ''' Bracketed because Event is a Visual Basic keyword. The column name is still Event.
            ''' </summary>
            [Event]
            Subject
            Body
            Variables
            Enabled
        End Enum

        ''' <summary>
        ''' A new MetaSchemaProperties object is built on each call, with "WorkFlow" as its only
        ''' ActionClass entry.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim p As New Meta.DBSchema.MetaSchemaProperties
            With p
                .ActionClass.Add("WorkFlow")
            End With
            Return p
        End Function

        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Assigns a fresh collection to m_DbFields and returns that same object, so each call
        ''' replaces any collection built before. DBFields calls this only while m_DbFields is
        ''' Nothing.
        ''' </summary>
        Private Function GetFields() As Utilities.DBFieldCollection
            m_DbFields = New Utilities.DBFieldCollection
            With m_DbFields
                .Add(New Utilities.DBField(TableName, EmailTemplate.Fields.GUID.ToString, True, GetType(Guid)))
                ' Event is not part of any unique constraint, so more than one template can exist
                ' for the same event.
                .Add(New Utilities.DBField(TableName, EmailTemplate.Fields.[Event].ToString, True, GetType(String), 100, Utilities.DbFieldDefault.Null, Nothing, Nothing, Utilities.DBField.SqlAggregateType.None, "Action that causes an email to be sent."))
                ' Subject is limited to 255 characters and Event to 100. Body, Variables and
                ' Enabled pass 0 as their length.
                .Add(New Utilities.DBField(TableName, EmailTemplate.Fields.Subject.ToString, True, GetType(String), 255, Utilities.DbFieldDefault.Null, Nothing, Nothing, Utilities.DBField.SqlAggregateType.None, "The email subject"))
                .Add(New Utilities.DBField(TableName, EmailTemplate.Fields.Body.ToString, True, GetType(String), 0, Utilities.DbFieldDefault.Null, Nothing, Nothing, Utilities.DBField.SqlAggregateType.None, "The email body"))
                .Add(New Utilities.DBField(TableName, EmailTemplate.Fields.Variables.ToString, False, GetType(String), 0, Utilities.DbFieldDefault.Null, Nothing, Nothing, Utilities.DBField.SqlAggregateType.None, "A list of possible values for the subject and body of the email."))
                .Add(New Utilities.DBField(TableName, EmailTemplate.Fields.Enabled.ToString, False, GetType(Boolean), 0, Utilities.DbFieldDefault.Null, Nothing, Nothing, Utilities.DBField.SqlAggregateType.None, "When enabled the system will attempt to send this email."))
            End With
            Return m_DbFields
        End Function
        ''' <summary>
        ''' The first read builds the collection, and every later read returns the same cached
        ''' instance.
        ''' </summary>
        Public ReadOnly Property DBFields As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' GUID is the only uniqueness rule on this table. No foreign keys or indexes are defined.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' Throws unless dsNew already holds a table named TableName with a column named GUID.
            ' Fn without a table prefix supplies that bare column name.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(EmailTemplate.Fields.GUID)})
        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

        End Sub

        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub

        ''' <summary>
        ''' Acts as the default property, so template(Fields.Subject) looks up the item keyed
        ''' "Subject". The first use also builds DBFields.
        ''' </summary>
        Default Public Overloads ReadOnly Property DBFieldItem(ByVal WhichField As EmailTemplate.Fields) As DBField
            Get
                Return DBFields.Item(WhichField.ToString)

            End Get
        End Property

        ''' <summary>
        ''' Returns the enum member name, not the DBField PermName. Renaming a member therefore
        ''' changes the column name this returns.
        ''' </summary>
        Public Overloads Function Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            ' For example, Fn(Fields.Body, True) returns TableName followed by ".Body", while
            ' Fn(Fields.Body) returns just "Body".
            Dim ReturnValue As String = WhichField.ToString
            If IncludeTableInName Then
                ReturnValue = TableName & "." & ReturnValue
            End If
            Return ReturnValue
        End Function

        Public ReadOnly Property Description As String
            Get
                ' A fixed display label, the same for every instance.
                Return "Email Templates"
            End Get
        End Property

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                ' Always False for this table.
                Return False
            End Get
        End Property

    End Class

End Namespace
