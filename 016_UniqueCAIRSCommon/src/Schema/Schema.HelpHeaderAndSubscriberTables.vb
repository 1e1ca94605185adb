' Three table definitions (HelpHeader, SubscriberJobDescription and SubscriberDirectoryAssoc) each
' describe their columns, their uniqueness rules and their links to other tables. Each class
' builds its DBField list on the first read of DBFields and keeps it for the rest of the
' instance's life; DBFieldItem and Fn look fields up by the enum member's name, so they depend on
' that list. The constraint methods take a DataSet that must already hold the table named by
' TableName. Foreign keys are created through shared Relate helpers on the referenced class, so
' the referenced table must also be in the DataSet when CreateForeignKeyConstraints runs.
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod

Namespace Schema

    ''' <summary>
    ''' Has no foreign keys of its own; other tables link to it through RelateToGUID.
    ''' </summary>
    Public Class HelpHeader
        Implements IClsDatabaseSchema
        Implements Utilities.IClsDataDefinition

        ''' <summary>
        ''' Each of the three classes tags itself with the same "Subscribers" action class.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
            Dim objMeta As New MetaSchemaProperties
            objMeta.ActionClass.Add("Subscribers")
            Return objMeta
        End Function

        Public ReadOnly Property TableName As String Implements Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return HelpHeader.TblName
            End Get
        End Property

        Public Shared ReadOnly Property TblName As String
            Get
                Return "HelpHeader"
            End Get
        End Property

        ''' <summary>
        ''' Columns are added in enum order, and each column name is the enum member's ToString, so
        ''' renaming an enum member renames the column. The method also assigns m_DbFields itself,
        ''' so calling it again replaces the cached list.
        ''' </summary>
        Private Function GetFields() As Utilities.DBFieldCollection
            m_DbFields = New Utilities.DBFieldCollection
            m_DbFields.Add(New DBField(Me.TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Header.ToString, False, GetType(String), , DbFieldDefault.EmptyString))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Body.ToString, False, GetType(String), , DbFieldDefault.EmptyString))
            m_DbFields.Add(New DBField(Me.TableName, Fields.HeaderVisible.ToString, False, GetType(Boolean), , DbFieldDefault.EmptyString))
            m_DbFields.Add(New DBField(Me.TableName, Fields.BodyVisible.ToString, False, GetType(Boolean), , DbFieldDefault.EmptyString))
            Return m_DbFields
        End Function


        ReadOnly Property DBFields As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
            Get
                ' The list is built only once per instance; later reads return the same
                ' collection, so changes made to it are seen by every later lookup.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property


        Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' GUID is the only uniqueness rule for this table. dsNew must already contain a table
            ' named "HelpHeader".
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Me.Fn(Fields.GUID)})
        End Sub

        ''' <summary>
        ''' Left empty because HelpHeader references no other table.
        ''' </summary>
        Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

        End Sub

        Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub

        ''' <summary>
        ''' Builds a throwaway instance only to read the table name and the GUID column name. The
        ''' given table and column are paired with HelpHeader's GUID column, and both rules are
        ''' passed through unchanged to ADOMod.CreateForeignKey.
        ''' </summary>
        Friend Shared Sub RelateToGUID(p_dsNew As DataSet, p_TableToRelate As String, p_GUIDFieldToRelate As String, DeleteRule As Rule, UpdateRule As Rule)
            Dim ItemToRelate As New HelpHeader
            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, ItemToRelate.TableName, p_GUIDFieldToRelate, ItemToRelate.Fn(Fields.GUID), DeleteRule, , UpdateRule)
        End Sub


#Region " DATA FIELDS "

        ''' <summary>
        ''' Member names double as column names and as lookup keys in DBFields, so this list must
        ''' stay in step with GetFields.
        ''' </summary>
        Public Enum Fields
            GUID
            Header
            Body
            HeaderVisible
            BodyVisible
        End Enum

        ''' <summary>
        ''' Default property, so instance(Fields.Body) returns that field's DBField. The lookup key
        ''' is the enum name, so it finds a field only if GetFields added one under that exact name.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(WhichField As Fields) As DBField
            Get
                Return Me.DBFields.Item(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Returns the field's PermName. With IncludeTableInName, Fields.Body gives "HelpHeader."
        ''' followed by that PermName, which helps qualify columns in joined queries.
        ''' </summary>
        Public ReadOnly Property Fn(WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Fn = Me.DBFieldItem(WhichField).PermName
                If IncludeTableInName Then Fn = Me.TableName & "." & Fn
            End Get
        End Property

        Private m_DbFields As Utilities.DBFieldCollection
#End Region

        ''' <summary>
        ''' Fixed at False.
        ''' </summary>
        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return False
            End Get
        End Property

        Public ReadOnly Property Description As String
            Get
                Return "Contains header for Help Page in Subscriber Portal"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Holds job descriptions, each tied to one subscriber row.
    ''' </summary>
    Public Class SubscriberJobDescription
        Implements IClsDatabaseSchema
        Implements Utilities.IClsDataDefinition

        Public Function GetMetaProperties() As MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
            Dim objMeta As New MetaSchemaProperties
            objMeta.ActionClass.Add("Subscribers")
            Return objMeta
        End Function

        Public ReadOnly Property TableName As String Implements Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return SubscriberJobDescription.TblName
            End Get
        End Property

        Public Shared ReadOnly Property TblName As String
            Get
                Return "SubscriberJobDescription"
            End Get
        End Property

        Private Function GetFields() As Utilities.DBFieldCollection
            m_DbFields = New Utilities.DBFieldCollection
            m_DbFields.Add(New DBField(Me.TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
            ' A subscriber key defaults to an empty Guid when no value is supplied.
            m_DbFields.Add(New DBField(Me.TableName, Fields.SubscriberGUID.ToString, True, GetType(System.Guid), , DbFieldDefault.EmptyGuid))
            ' Job descriptions are limited to 50 characters and default to an empty string.
            m_DbFields.Add(New DBField(Me.TableName, Fields.JobDescription.ToString, True, GetType(String), 50, DbFieldDefault.EmptyString, , , , "Provides the Subscriber Job Description."))
            Return m_DbFields
        End Function

        ReadOnly Property DBFields As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property


        Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Me.Fn(Fields.GUID)})
            ' The pair rule lets one subscriber hold several different descriptions and lets
            ' several subscribers share a description, but it rejects the same description twice
            ' for one subscriber.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Me.Fn(Fields.SubscriberGUID), Fn(Fields.JobDescription)})
        End Sub


        Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Asks for cascade on both delete and update, so removing a SubscriberMain row, or
            ' changing its key, carries through to that subscriber's job descriptions.
            SubscriberMain.RelateToSubscriberMainGuid(dsNew, Me.TableName, Me.Fn(Fields.SubscriberGUID), Rule.Cascade, Rule.Cascade)
        End Sub


        Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub

#Region " DATA FIELDS "

        Public Enum Fields
            GUID
            SubscriberGUID
            JobDescription
        End Enum

        Default Public ReadOnly Property DBFieldItem(WhichField As Fields) As DBField
            Get
                Return Me.DBFields.Item(WhichField.ToString)
            End Get
        End Property

        Public ReadOnly Property Fn(WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Fn = Me.DBFieldItem(WhichField).PermName
                If IncludeTableInName Then Fn = Me.TableName & "." & Fn
            End Get
        End Property

        ''' <summary>
        ''' Value is appended verbatim after Operator, so it must already be a valid SQL expression or
        ''' quoted literal.
        ''' </summary>
        Public Function SQLJoin(WhichField As Fields, [Operator] As String, Value As String) As String
            ' No spaces are added around Operator. For example, SQLJoin(Fields.SubscriberGUID, " =
            ' ", "@id") gives "SubscriberJobDescription." followed by the column's PermName, then
            ' " = @id"; passing "=" gives the same text with no spaces.
            SQLJoin = Fn(WhichField, True) & [Operator] & Value
        End Function

        Private m_DbFields As Utilities.DBFieldCollection
#End Region

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                ' This is the only one of the three tables marked as visible to the user.
                Return True
            End Get
        End Property

        Public ReadOnly Property Description As String
            Get
                Return "Identifies the Subscriber and provides a Job Description."
            End Get
        End Property


    End Class


    ''' <summary>
    ''' Link table: each row pairs one subscriber with one directory line, so a subscriber can be
    ''' linked to many lines and a line to many subscribers.
    ''' </summary>
    Public Class SubscriberDirectoryAssoc
        Implements IClsDatabaseSchema
        Implements Utilities.IClsDataDefinition

        Public Function GetMetaProperties() As MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
            Dim objMeta As New MetaSchemaProperties
            objMeta.ActionClass.Add("Subscribers")
            Return objMeta
        End Function

        Public ReadOnly Property TableName As String Implements Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return SubscriberDirectoryAssoc.TblName
            End Get
        End Property

        Public Shared ReadOnly Property TblName As String
            Get
                Return "SubscriberDirectoryAssoc"
            End Get
        End Property


        Private Function GetFields() As Utilities.DBFieldCollection
            m_DbFields = New Utilities.DBFieldCollection
            m_DbFields.Add(New DBField(Me.TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
            ' Both key columns default to empty values when no value is supplied.
            m_DbFields.Add(New DBField(Me.TableName, Fields.SubscriberMainGUID.ToString, True, GetType(System.Guid), , DbFieldDefault.EmptyGuid))
            m_DbFields.Add(New DBField(Me.TableName, Fields.DirectoryLineGUID.ToString, True, GetType(System.Guid), , DbFieldDefault.EmptyString))
            Return m_DbFields
        End Function

        ReadOnly Property DBFields As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property


        Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Me.Fn(Fields.GUID)})
            ' Each subscriber and directory line pair can appear only once; the row's own GUID is
            ' unique as well.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Me.Fn(Fields.SubscriberMainGUID), Fn(Fields.DirectoryLineGUID)})
        End Sub


        Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Both links cascade, so an association row follows whichever side is deleted or
            ' re-keyed.
            SubscriberMain.RelateToSubscriberMainGuid(dsNew, Me.TableName, Me.Fn(Fields.SubscriberMainGUID), Rule.Cascade, Rule.Cascade)
            ' Relies on DirectoryLine.RelateToDirectoryMainGuid to add the link to the directory
            ' line table; that table must also be in dsNew.
            DirectoryLine.RelateToDirectoryMainGuid(dsNew, Me.TableName, Me.Fn(Fields.DirectoryLineGUID), Rule.Cascade, Rule.Cascade)
        End Sub


        Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub

#Region " DATA FIELDS "

        Public Enum Fields
            GUID
            SubscriberMainGUID
            DirectoryLineGUID
        End Enum

        Default Public ReadOnly Property DBFieldItem(WhichField As Fields) As DBField
            Get
                Return Me.DBFields.Item(WhichField.ToString)
            End Get
        End Property

        Public ReadOnly Property Fn(WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Fn = Me.DBFieldItem(WhichField).PermName
                If IncludeTableInName Then Fn = Me.TableName & "." & Fn
            End Get
        End Property

        ''' <summary>
        ''' Produces "SubscriberDirectoryAssoc.&lt;field&gt;" followed by Operator and Value as given, so Value
        ''' must already be a valid SQL expression.
        ''' </summary>
        Public Function SQLJoin(WhichField As Fields, [Operator] As String, Value As String) As String
            ' Gives the same text as SubscriberJobDescription.SQLJoin, except that the table
            ' prefix is "SubscriberDirectoryAssoc.".
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

        Private m_DbFields As Utilities.DBFieldCollection
#End Region

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                ' Fixed at False, like HelpHeader.
                Return False
            End Get
        End Property

        Public ReadOnly Property Description As String
            Get
                Return "Identifies the Subscriber and Directory. Establishes an Association."
            End Get
        End Property


    End Class

End Namespace
