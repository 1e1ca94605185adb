' Stores the HTML document body for a customer code notice template, with at most one body per
' template. That limit comes from the unique constraint on NoticeTemplateGUID, and a cascading
' foreign key ties each body to its CustomerCodeNoticeMain row. The IClsHTMLNoteSchema members map
' note roles onto columns: the body is DocumentBodyHTML, the record is GUID and the parent is the
' template. Title, creator and date return empty strings. Unlike some sibling schemas, Fn resolves
' names through DBFieldItem(...).PermName, so it builds and reads the cached field collection.
Imports Unique.Utilities

Namespace Schema
	Partial Public Class CustomerCodeNoticeBody
		Implements IClsDatabaseSchema
		Implements IClsDataDefinition
		Implements IClsHTMLNoteSchema


		Enum Fields

			'''''''''''''''''''''''''''''''''''''''
			' Codes in the following range are RESERVED for the system, DO NOT CHANGE.
			'''''''''''''''''''''''''''''''''''''''
			GUID
			'''''''''''''''''''''''''''''''''''''''
			' Codes 1-500 are available
			'''''''''''''''''''''''''''''''''''''''
			NoticeTemplateGUID
			DocumentBodyHTML

		End Enum

		Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			GetMetaProperties = New Meta.DBSchema.MetaSchemaProperties
			GetMetaProperties.ActionClass.Add("BillingAccount")
			GetMetaProperties.ActionClass.Add("BillingCustomerCode")
		End Function


		''' <summary>
		''' One property satisfies both the HTML note interface and the data definition interface.
		''' </summary>
		Public ReadOnly Property TableName As String Implements IClsHTMLNoteSchema.TableName, IClsDataDefinition.TableOrViewName
			Get
				TableName = TblName
			End Get
		End Property

		Private Function GetFields() As Utilities.DBFieldCollection
			' Initialize the field items 
			m_DbFields = New Utilities.DBFieldCollection

			m_DbFields.Add(New Utilities.DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))

			m_DbFields.Add(New Utilities.DBField(TableName, Fields.NoticeTemplateGUID.ToString, True, GetType(Guid), 0, _
				Utilities.DbFieldDefault.Required, , , , "Reference to the notice template that this document body relates to."))

			' The body has size 0, and an extra False argument follows its description.
			m_DbFields.Add(New Utilities.DBField(TableName, Fields.DocumentBodyHTML.ToString, False, GetType(String), 0, _
				Utilities.DbFieldDefault.Required, , , , "The actual document body text.", False))

			Return m_DbFields
		End Function

		Private m_DbFields As Utilities.DBFieldCollection
        Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

		Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
			Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
			' Together with the GUID key, this makes the relation to notice templates one-to-one
			' from the body's side: a second body for the same template fails the constraint.
			Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.NoticeTemplateGUID))
		End Sub

		Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
			' With Cascade for both rules, deleting a template deletes its body, and changing a
			' template's GUID updates NoticeTemplateGUID to match.
			CustomerCodeNoticeMain.RelateToNoticeGUID(dsNew, TableName, Fn(Fields.NoticeTemplateGUID), Rule.Cascade, Rule.Cascade)
		End Sub

		Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
		End Sub

		Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
			Get
				Return DBFields.Item(WhichField.ToString)
			End Get
		End Property

		''''''''''''''''''''''''''''''''''''''''''''''''''''''''' 
		' Description: Property that returns the unique name of 
		'   the field.
		Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
			Get
				' The name returned is the field's PermName, not necessarily the enum text, and
				' the first call fills m_DbFields.
				Fn = DBFieldItem(WhichField).PermName
				If IncludeTableInName Then Fn = TableName & "." & Fn
			End Get
		End Property

		Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
			' For example, SQLJoin(Fields.GUID, " = ", v) yields the qualified GUID column, then "
			' = ", then v; no spaces or quoting are added, so the caller supplies both.
			SQLJoin = Fn(WhichField, True) & [Operator] & Value
		End Function

		Public ReadOnly Property Description() As String
			Get
				Return "Stores the document body for Customer Code notices."
			End Get
		End Property

		Public ReadOnly Property VisibleToUser() As Boolean
			Get
				' The body table is hidden from users, while the main notice table returns True.
				Return False
			End Get
		End Property

		Public ReadOnly Property FnNoteDocumentBodyHTML() As String Implements IClsHTMLNoteSchema.FnNoteDocumentBodyHTML
			Get
				Return Me.Fn(Fields.DocumentBodyHTML)
			End Get
		End Property

		Public ReadOnly Property FnNoteRecordGuid() As String Implements IClsHTMLNoteSchema.FnNoteRecordGuid
			Get
				Return Me.Fn(Fields.GUID)
			End Get
		End Property

		Public ReadOnly Property FnNoteTitle() As String Implements IClsHTMLNoteSchema.FnNoteTitle
			Get
				' This table has no title column, so an empty string is returned; the same holds
				' for creator and date below.
				Return String.Empty
			End Get
		End Property

		Public ReadOnly Property FnNoteParentGUID() As String Implements IClsHTMLNoteSchema.FnNoteParentGUID
			Get
				Return Me.Fn(Fields.NoticeTemplateGUID)
			End Get
		End Property

		Public ReadOnly Property FnNoteCreatedByUserGUID() As String Implements IClsHTMLNoteSchema.FnNoteCreatedByUserGUID
			Get
				Return String.Empty
			End Get
		End Property

		Public ReadOnly Property FnNoteDateOfNote() As String Implements IClsHTMLNoteSchema.FnNoteDateOfNote
			Get
				Return String.Empty
			End Get
		End Property

	End Class

End Namespace
