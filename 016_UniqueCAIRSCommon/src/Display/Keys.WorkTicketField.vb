' Describes how work ticket field records appear in an insert/update form and in a list, each a
' nested class bound to Schema.WorkTicketField through DisplayItemBase. Unlike the lookups beside
' it, these rows hang off a work ticket: the list names WorkTicketGUID as its parent field, and
' both displays sort on that same GUID. The form fills through Fill_SkipGuidField alone, while the
' list adds an explicit readonly setting, so the two displays can differ in whether fields are
' editable.
Namespace Display
Partial Public Class Keys
	''' <summary>
	''' Display settings for work ticket field records.
	''' </summary>
	Public Class WorkTicketField
		Inherits Interfaces.DisplayClassBase

		''' <summary>
		''' Form settings; ParentGUIDFieldName is not overridden here, so only the list links rows
		''' to a ticket.
		''' </summary>
		Public Class DisplayInsertUpdate
			Inherits Interfaces.DisplayItemBase(Of Schema.WorkTicketField)

            Public Sub New()
            End Sub

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    ' The inherited InsertUpdate key picks this class for the form.
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' Called without a readonly setting, unlike the list's Fill below.
                Fill_SkipGuidField(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Sorted by parent ticket, so the rows of one ticket sit together.
                    Return {SchemaRef(Of Schema.WorkTicketField).Fn(Schema.WorkTicketField.Fields.WorkTicketGUID)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    ' False in both classes, so neither display is flagged to skip its schema
                    ' fill.
                    Return False
                End Get
            End Property

        End Class

        ''' <summary>
        ''' List settings, with a parent link and an explicit editable setting.
        ''' </summary>
        Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.WorkTicketField)

            Public Sub New()
            End Sub

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    ' The inherited List key picks this class for the list.
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' This is the only Fill_SkipGuidField call here that passes a readonly setting. It
                ' passes Editable explicitly.
                Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' Rows belong to a work ticket through WorkTicketGUID.
                    Return SchemaRef(Of Schema.WorkTicketField).Fn(Schema.WorkTicketField.Fields.WorkTicketGUID)
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' One sort field only, so rows that share a WorkTicketGUID get no further
                    ' order from this class.
                    Return {SchemaRef(Of Schema.WorkTicketField).Fn(Schema.WorkTicketField.Fields.WorkTicketGUID)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property

        End Class

    End Class
End Class
End Namespace
