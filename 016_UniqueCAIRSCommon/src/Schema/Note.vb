' Defines two related tables, Note and NoteCategory, through the schema interfaces each class
' implements: a field list, constraints, indexes and a rename history. In both classes the Fields
' enum names are the column names. Fn and DBFieldItem turn a member into a string with ToString,
' and GetFields uses the same strings to build the cached DBFieldCollection.
' CreateTableConstraints, CreateForeignKeyConstraints and CreateIndexes each look tables up by
' name in the DataSet they are given, so those tables have to be in it already. Note's category
' column is tied to NoteCategory's GUID through NoteCategory.RelateToGUID.
Imports Unique.Utilities

Namespace Schema
    Partial Public Class Note
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition
        Implements IClsChangedSchema

#Region " IClsChangedSchema "
        ''' <summary>
        ''' Each RenamedField entry takes a first name (the table name on the first entry, the
        ''' literal NoteFormat on the second) and a target from Fields.ToString. Renaming an enum
        ''' member therefore also changes the target recorded here.
        ''' </summary>
        Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            Dim lsc As New List(Of Utility.ChangeSchemaItem)

            lsc.Add(Utility.ChangeSchemaItem.RenamedField(TblName, Fields.NoteText.ToString, #4/28/2021#))
            lsc.Add(Utility.ChangeSchemaItem.RenamedField("NoteFormat", Fields.NoteHTML.ToString, #4/28/2021#))

            Return lsc
        End Function
#End Region

#Region "IClsTableConst"
        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
#End Region

#Region " IClsDataDefinition "

        ''' <summary>
        ''' Builds the field list and assigns m_DbFields itself as well as returning it, so the
        ''' assignment in DBFields stores the same object. Only eight of the Fields members get a
        ''' DBField here. The arguments after the type are positional, so inserting one shifts the
        ''' meaning of every later one.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            With m_DbFields
                ' Within Note, only GUID is given DbFieldDefault.None and explicit Nothing and
                ' False trailing arguments.
                .Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), , DbFieldDefault.None, , , , Nothing, False))
                .Add(New DBField(TableName, Fields.NoteText.ToString, False, GetType(String)))
                .Add(New DBField(TableName, Fields.NoteDate.ToString, True, GetType(Date)))
                .Add(New DBField(TableName, Fields.Subject.ToString, False, GetType(String), 1000))
                .Add(New DBField(TableName, Fields.AuthorName.ToString, False, GetType(String), 50, , , , , "Note Authors name and/or username"))
                .Add(New DBField(TableName, Fields.NoteHTML.ToString, False, GetType(String), , , , , , "The rich text of the note, like bold text, font size, etc."))
                .Add(New DBField(TableName, Fields.RelatedRecordGUID.ToString, True, GetType(Guid)))
                .Add(New DBField(TableName, Fields.CategoryGUID.ToString, False, GetType(Guid), , , , , , "Relates to the note category."))
            End With
            Return m_DbFields
        End Function

        ''' <summary>
        ''' Lazily built and cached per instance. A new Note, such as the one RelateToGUID creates,
        ''' builds its own collection on first access.
        ''' </summary>
        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Requires dsNew to hold a table named TableName already. The GUID column made unique here
        ''' is the one RelateToGUID points other tables at.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            'Do not Use PK here
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Points Note's CategoryGUID at NoteCategory's GUID. In ADO.NET, Rule.None means
            ' deleting or changing a category does not cascade to, or null out, the notes that
            ' reference it.
            NoteCategory.RelateToGUID(dsNew, Me.TableName, Fn(Fields.CategoryGUID), Rule.None, Rule.None)
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            'Add Indexes to publicly accessed Add methods in DB Layer
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.CategoryGUID))
            ' RelatedRecordGUID has no foreign key in this class, so this non-unique index is all
            ' that is defined on it. Many notes may share one value.
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.RelatedRecordGUID))
        End Sub

        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim mp As New Meta.DBSchema.MetaSchemaProperties

            ' Registers this table's own name as its action class.
            mp.ActionClass.Add(TblName)

            Return mp

        End Function
#End Region

#Region " Properties for DB Access by Clients "

        ''' <summary>
        ''' This is how you get a DBField in this table
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                ' Looks the field up by the enum name. Members such as TroubleTicketGUID or
                ' Note_Text have no DBField in GetFields, so for them the result depends on how
                ' DBFieldCollection.Item handles an unknown name.
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Example: Fn(Fields.NoteDate) gives NoteDate, while Fn(Fields.NoteDate, True) gives the
        ''' table name, a dot, and then NoteDate.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim sField As String = WhichField.ToString
                If IncludeTableInName Then
                    Return TableName & "." & sField
                Else
                    Return sField
                End If
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return "A new note table to replace all other notes tables."
            End Get
        End Property

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Lets another schema class add a foreign key from one of its own columns to Note's GUID.
        ''' A fresh Note is created only to read TableName and the GUID column name. The caller's
        ''' table and column go to CreateForeignKey first, and Note's table and GUID second.
        ''' </summary>
        Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, _
                                       ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
            Dim cn As New Note
            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, cn.TableName, p_GUIDFieldToRelate, cn.Fn(Fields.GUID), _
                                    DeleteRule, "", UpdateRule)

        End Sub

#End Region

        ''' <summary>
        ''' Members are used only through ToString, so each name is a column name and their order
        ''' has no effect. The members from TroubleTicketGUID on are not among the fields GetFields
        ''' defines.
        ''' </summary>
        Public Enum Fields
            NoteText
            NoteHTML
            GUID
            NoteDate
            Subject
            AuthorName
            RelatedRecordGUID
            CategoryGUID
            TroubleTicketGUID
            Created_Date
            Last_Modified_Date
            Note_Category_GUID
            Note_Subject
            Note_Text
        End Enum
    End Class

    Partial Public Class NoteCategory
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition
        Implements IClsChangedSchema

#Region " IClsChangedSchema "
        ''' <summary>
        ''' Records one rename, pairing the literal NoteTemplateJson with the current
        ''' NoteTemplateHTML name.
        ''' </summary>
        Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            Dim lsc As New List(Of Utility.ChangeSchemaItem)

            lsc.Add(Utility.ChangeSchemaItem.RenamedField("NoteTemplateJson", Fields.NoteTemplateHTML.ToString, #4/28/2021#))

            Return lsc
        End Function
#End Region

#Region "IClsTableConst"
        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
#End Region

#Region " IClsDataDefinition "

        ''' <summary>
        ''' CategoryName and SchemaKey each get a length of 50, while NoteTemplateHTML is given
        ''' none.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            With m_DbFields
                .Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), , DbFieldDefault.None, , , , Nothing, False))
                .Add(New DBField(TableName, Fields.CategoryName.ToString, True, GetType(String), 50, , , , , "The category name for a note."))
                .Add(New DBField(TableName, Fields.SchemaKey.ToString, True, GetType(String), 50, , , , , "The schema this note is related to."))
                .Add(New DBField(TableName, Fields.NoteTemplateHTML.ToString, False, GetType(String), , , , , , "The template for the note, if any."))
            End With
            Return m_DbFields
        End Function

        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            'Do not Use PK here
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
        End Sub

        ''' <summary>
        ''' Empty to satisfy the interface. NoteCategory refers to no other table and is instead the
        ''' parent in Note's CreateForeignKeyConstraints.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

        End Sub

        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub

        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim mp As New Meta.DBSchema.MetaSchemaProperties

            mp.ActionClass.Add(TblName)

            Return mp

        End Function
#End Region

#Region " Properties for DB Access by Clients "

        ''' <summary>
        ''' This is how you get a DBField in this table
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property

        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim sField As String = WhichField.ToString
                If IncludeTableInName Then
                    Return TableName & "." & sField
                Else
                    Return sField
                End If
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return "Category for notes."
            End Get
        End Property

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Called from Note.CreateForeignKeyConstraints to point Note's CategoryGUID at this
        ''' table's GUID, which CreateTableConstraints has made unique.
        ''' </summary>
        Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, _
                                       ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
            Dim cnc As New NoteCategory
            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, cnc.TableName, p_GUIDFieldToRelate, cnc.Fn(Fields.GUID), _
                                    DeleteRule, "", UpdateRule)

        End Sub

#End Region

        ''' <summary>
        ''' Note_Category_Desc has no matching DBField in GetFields, so DBFieldItem for it depends
        ''' on DBFieldCollection.Item.
        ''' </summary>
        Public Enum Fields
            NoteTemplateHTML
            GUID
            CategoryName
            SchemaKey
            Note_Category_Desc
        End Enum
    End Class
End Namespace
