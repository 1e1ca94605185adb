' Describes the WorkTicketNote table, which stores the subject, text, date and creator of notes
' attached to a work ticket. GetFields builds the column definitions once, cached through
' DBFields, and Fn maps each Fields member to its column name. The Fn* properties at the end
' expose those names under the roles IClsHTMLNoteSchema asks for, so code written against that
' interface can use this table without knowing its columns. At install the Create methods add the
' GUID unique constraint, foreign keys to the ticket and subscriber tables, and indexes to the
' table of this name in the supplied DataSet.
Imports Unique.Utilities

Namespace Schema
    Public Class WorkTicketNote
        Inherits Unique.CAIRS.Common.Schema.BaseWorkTicketBetaSchema
        Implements IClsDatabaseSchema, Unique.Utilities.IClsDataDefinition, IClsHTMLNoteSchema
        ' These next fields define the table
        Public Enum Fields
            GUID
            WorkTicketGUID
            Date_Of_Note
            Subject
            Note_Text
            CreatedByUserGUID
            CreatedBySubscriberGUID
        End Enum

        ' Schema Definition Part One
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim RetVal As New Unique.Meta.DBSchema.MetaSchemaProperties()
            RetVal.ActionClass.Add("WorkOrder")
            Return RetVal
        End Function

        ''' <summary>
        ''' Serves as the table name for both interfaces, so both always see the same table.
        ''' </summary>
        Public ReadOnly Property TableName() As String Implements IClsHTMLNoteSchema.TableName, Unique.Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        Private Function GetFields() As Unique.Utilities.DBFieldCollection
            m_DbFields = New Unique.Utilities.DBFieldCollection()
            ' GUID is the only column declared without a default value or a description.
            m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.GUID.ToString(), True, GetType(System.Guid)))
            m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.WorkTicketGUID.ToString(), True, GetType(System.Guid), p_fieldDefaultValue:=Unique.Utilities.DbFieldDefault.DefaultValue, p_fieldDescription:="The work ticket related to this note."))
            m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.Date_Of_Note.ToString(), True, GetType(System.DateTime), p_fieldDefaultValue:=Unique.Utilities.DbFieldDefault.DefaultValue, p_fieldDescription:="The date that the note was created."))
            ' Subject is limited to 150 characters, while Note_Text below is given no length.
            m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.Subject.ToString(), False, GetType(System.String), 150, Unique.Utilities.DbFieldDefault.DefaultValue, p_fieldDescription:="The subject of the note."))
            m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.Note_Text.ToString(), False, GetType(System.String), p_fieldDefaultValue:=Unique.Utilities.DbFieldDefault.DefaultValue, p_fieldDescription:="The text of the note."))
            ' Both creator columns carry relationship metadata from UserLookup and SubscriberMain;
            ' of the two, only the subscriber column also gets a foreign key in
            ' CreateForeignKeyConstraints.
            m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.CreatedByUserGUID.ToString(), False, GetType(System.Guid), p_fieldDefaultValue:=Unique.Utilities.DbFieldDefault.DefaultValue, p_fieldDescription:="The user who created this note.", p_schemaRelationship:=UserLookup.GUIDRelationship(Nothing)))
            m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.CreatedBySubscriberGUID.ToString(), False, GetType(System.Guid), p_fieldDefaultValue:=Unique.Utilities.DbFieldDefault.DefaultValue, p_fieldDescription:="The subscriber who created this note.", p_schemaRelationship:=SubscriberMain.GUIDRelationship(Nothing)))
            Return m_DbFields
        End Function

        Public Overloads ReadOnly Property DBFields() As Unique.Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
            Get
                ' Fields are defined lazily so that they can be customized in other applications
                If m_DbFields Is Nothing Then
                    ' Built on first read and reused afterwards, so edits to the returned
                    ' collection stay with this instance.
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''''''''''''''''''''''''''''''''''
        ' Database schema creation.
        ' Strings (varchars' must have lengths.
        ' Reference the length of existing
        ''''''''''''''''''''''''''''''''''

        ' CreateTableConstraints() primarily handles creating primary key constraints and unique character constraints
        Public Sub CreateTableConstraints(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' Only the GUID is unique; a ticket may hold any number of notes, even notes with
            ' identical subjects and dates.
            Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), {Fn(Fields.GUID)})
        End Sub

        ' Create indexes on any fields that will be foreign keys.
        Public Sub CreateForeignKeyConstraints(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' The ticket link is passed Cascade, so deleting or re-keying a ticket carries through
            ' to its notes; the subscriber link is passed None.
            WorkTicket.RelateToGUID(dsNew, Me.TableName, Fn(Fields.WorkTicketGUID), Rule.Cascade, Rule.Cascade)
            SubscriberMain.RelateToSubscriberMainGuid(dsNew, Me.TableName, Fn(Fields.CreatedBySubscriberGUID), Rule.None, Rule.None)
        End Sub

        Public Sub CreateIndexes(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' Indexes the note date and both creator columns; WorkTicketGUID gets no index here.
            Unique.Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), {Fn(Fields.Date_Of_Note)})
            Unique.Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), {Fn(Fields.CreatedByUserGUID)})
            Unique.Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), {Fn(Fields.CreatedBySubscriberGUID)})
        End Sub

        Default Public ReadOnly Property DBFieldItem(WhichField As WorkTicketNote.Fields) As Unique.Utilities.DBField
            Get
                ' Looks the DBField up by the enum member's name, which is the key GetFields used
                ' when adding it.
                Return Me.DBFields(WhichField.ToString())
            End Get
        End Property

        Public Overloads ReadOnly Property Fn(WhichField As WorkTicketNote.Fields, Optional IncludeTableInName As Boolean = False) As String
            Get
                ' Returns the DBField's PermName; with IncludeTableInName the name is prefixed as
                ' TableName.PermName, the form SQLJoin uses.
                Fn = Me.DBFieldItem(WhichField).PermName
                If IncludeTableInName Then Fn = Me.TableName & "." & Fn
            End Get
        End Property

        ''''''''''''''''''''''''''''''''''
        ' SQL simplifiers 
        ''''''''''''''''''''''''''''''''''

        Overloads Function SQLJoin(WhichField As WorkTicketNote.Fields, [Operator] As String, Value As String) As String
            ' Value is appended with no quoting or spacing, so Operator " = " and Value "'x'" give
            ' <TableName>.<column> = 'x'.
            SQLJoin = Fn(WhichField, True) & [Operator] & Value
        End Function

        Friend Shared Sub RelateNoteGuid(p_dsNew As System.Data.DataSet, p_TableToRelate As String, p_NoteGUIDFieldToRelate As String, Optional deleteRule As Rule = Rule.None, Optional updateRule As Rule = Rule.None)
            ' Exits without creating a foreign key, so all parameters are ignored and callers get
            ' no relationship to this table.
            Return ' nothing should have foreign keys that end up relating back to method please
        End Sub

        Friend Shared Function GUIDRelationship() As Unique.Utilities.DBField.SchemaRelationship
            ' Always returns Nothing, so no relationship object is offered for note GUIDs.
            Return Nothing
        End Function

        ''''''''''''''''''''''''''''''''''
        ' These are only called to install/reinstall CAIRS.
        ''''''''''''''''''''''''''''''''''

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return "Allows Notes to be added to a Work Ticket to describe useful information."
            End Get
        End Property

        ''' <summary>
        ''' The interface's note body is the Note_Text column; this and the following properties
        ''' return column names without the table prefix.
        ''' </summary>
        Public ReadOnly Property FnNoteDocumentBodyHTML() As String Implements IClsHTMLNoteSchema.FnNoteDocumentBodyHTML
            Get
                Return Fn(WorkTicketNote.Fields.Note_Text)
            End Get
        End Property

        Public ReadOnly Property FnNoteRecordGuid() As String Implements IClsHTMLNoteSchema.FnNoteRecordGuid
            Get
                Return Fn(WorkTicketNote.Fields.GUID)
            End Get
        End Property

        Public ReadOnly Property FnNoteTitle() As String Implements IClsHTMLNoteSchema.FnNoteTitle
            Get
                ' The interface's note title maps to Subject, the 150-character column.
                Return Fn(WorkTicketNote.Fields.Subject)
            End Get
        End Property

        Public ReadOnly Property FnNoteParentGUID() As String Implements IClsHTMLNoteSchema.FnNoteParentGUID
            Get
                ' The note's parent is the work ticket, reached through WorkTicketGUID.
                Return Fn(WorkTicketNote.Fields.WorkTicketGUID)
            End Get
        End Property

        Public ReadOnly Property FnNoteCreatedByUserGUID() As String Implements IClsHTMLNoteSchema.FnNoteCreatedByUserGUID
            Get
                Return Fn(WorkTicketNote.Fields.CreatedByUserGUID)
            End Get
        End Property

        Public ReadOnly Property FnNoteDateOfNote() As String Implements IClsHTMLNoteSchema.FnNoteDateOfNote
            Get
                Return Fn(WorkTicketNote.Fields.Date_Of_Note)
            End Get
        End Property
    End Class
End Namespace
