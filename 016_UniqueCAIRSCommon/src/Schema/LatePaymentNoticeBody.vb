' Defines the schema for a table holding an HTML document body for a late payment notice template.
' A unique constraint on NoticeTemplateGUID allows at most one body per template. A cascading
' foreign key ties each body's lifetime to its template. The class also implements the HTML note
' schema, mapping note roles to columns and returning empty strings for roles with no column.
' Field metadata is built lazily through DBFields, and all name lookups go through it.
Imports System.Runtime.InteropServices
Imports Unique.Utilities
Imports Unique.Utilities.Search
Namespace Schema
''' <summary>
''' Stores the document body for late payment notices.
''' </summary>
Partial Public Class LatePaymentNoticeBody
    Implements IClsDatabaseSchema, IClsDataDefinition, IClsChangedSchema, IClsHTMLNoteSchema

    ''' <summary>
    ''' Member names serve as field keys through ToString in GetFields and DBFieldItem.
    ''' </summary>
    Public Enum Fields
        ''' <summary>
        ''' The unique ID of the Notice History record.
        ''' </summary>
        GUID
        ''' <summary>
        ''' Reference to the notice template that this document body relates to.
        ''' </summary>
        NoticeTemplateGUID
        ''' <summary>
        ''' The actual document body text.
        ''' </summary>
        <ShowInGridView(, , ), FieldSpecialTypeInfo(FieldSpecialType.HTMLNote)>
        DocumentBodyHTML
    End Enum

    ''' <summary>
    ''' Builds a new properties object listing BillingAccount and BillingCycleHistory as action
    ''' classes.
    ''' </summary>
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim retProperties As New Meta.DBSchema.MetaSchemaProperties
        retProperties.ActionClass.Add("BillingAccount")
        retProperties.ActionClass.Add("BillingCycleHistory")
        Return retProperties
    End Function

    ''' <summary>
    ''' Reports a single change item that pairs the name DocumentBody with the current
    ''' DocumentBodyHTML field name.
    ''' </summary>
    Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        Dim objChanges As New List(Of Utility.ChangeSchemaItem)

        objChanges.Add(New Utility.ChangeSchemaItem("DocumentBody", Fields.DocumentBodyHTML.ToString, New Date(2009, 5, 11)))

        Return objChanges
    End Function

    ''' <summary>
    ''' Satisfies both the HTML note interface and the data definition interface with a single
    ''' value.
    ''' </summary>
    Public ReadOnly Property TableName() As String Implements IClsHTMLNoteSchema.TableName, IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Fills and returns m_DbFields. DocumentBodyHTML is a string with no length argument.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.NewGUID))
        m_DbFields.Add(New DBField(TableName, Fields.NoticeTemplateGUID.ToString, True, GetType(Guid), , , , , , "Reference to the notice template that this document body relates to."))
        m_DbFields.Add(New DBField(TableName, Fields.DocumentBodyHTML.ToString, False, GetType(String), , , , , , "The actual document body text."))
        Return m_DbFields
    End Function
    ''' <summary>
    ''' The first access builds the collection; later accesses return the same instance.
    ''' </summary>
    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

    ''' <summary>
    ''' The unique constraint on NoticeTemplateGUID makes the link to a template one-to-one.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.NoticeTemplateGUID))
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' With Cascade for both rules, deleting a template deletes its body row, and a changed
        ' template GUID is carried into NoticeTemplateGUID.
        LatePaymentNoticeMain.RelateToNoticeGUID(dsNew, TableName, Fn(Fields.NoticeTemplateGUID), Rule.Cascade, Rule.Cascade)
    End Sub


    ''' <summary>
    ''' Adds no indexes; the table's columns are covered only by the unique constraints.
    ''' </summary>
    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub

    '*****************************************************
    '********   Support functions
    '*****************************************************
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            ' Returns the PermName, prefixed with TableName and a dot when IncludeTableInName is
            ' True.
            Dim strRet As String = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then
                strRet = TableName & "." & strRet
            End If
            Return strRet
        End Get
    End Property
    ''' <summary>
    ''' Result is the qualified field, Operator, then Value exactly as passed, so Value must already be a
    ''' valid SQL expression.
    ''' </summary>
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        Return Fn(WhichField, True) & [Operator] & Value
    End Function
    Public ReadOnly Property Description() As String
        Get
            Return "Stores the document body for late payment notices."
        End Get
    End Property
    ''' <summary>
    ''' Returns False, whereas AccountStatusConfiguration returns True.
    ''' </summary>
    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return False
        End Get
    End Property

#Region "IClsHTMLNoteSchema Implementation"
    ''' <summary>
    ''' Points the note body at the HTML column.
    ''' </summary>
    Public ReadOnly Property FnNoteDocumentBodyHTML As String Implements IClsHTMLNoteSchema.FnNoteDocumentBodyHTML
        Get
            Return Fn(Fields.DocumentBodyHTML)
        End Get
    End Property

    Public ReadOnly Property FnNoteRecordGuid As String Implements IClsHTMLNoteSchema.FnNoteRecordGuid
        Get
            Return Fn(Fields.GUID)
        End Get
    End Property

    ''' <summary>
    ''' Returns an empty string because the table has no title column; the creator and date roles
    ''' below do the same.
    ''' </summary>
    Public ReadOnly Property FnNoteTitle As String Implements IClsHTMLNoteSchema.FnNoteTitle
        Get
            Return String.Empty
        End Get
    End Property

    ''' <summary>
    ''' Uses the template reference as the note's parent, so each note belongs to one template.
    ''' </summary>
    Public ReadOnly Property FnNoteParentGUID As String Implements IClsHTMLNoteSchema.FnNoteParentGUID
        Get
            Return Fn(Fields.NoticeTemplateGUID)
        End Get
    End Property

    Public ReadOnly Property FnNoteCreatedByUserGUID As String Implements IClsHTMLNoteSchema.FnNoteCreatedByUserGUID
        Get
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property FnNoteDateOfNote As String Implements IClsHTMLNoteSchema.FnNoteDateOfNote
        Get
            Return String.Empty
        End Get
    End Property
#End Region


End Class
End Namespace
