' Describes how work ticket category records appear in two displays, an insert/update form and a
' list, each a nested class bound to Schema.WorkTicketCategory through DisplayItemBase. Each class
' answers the base class through overrides: which display key it serves, how its schema is filled,
' which field sorts its rows and, for the list alone, which field links rows to a parent. Both
' forms fill through the inherited Fill_SkipGuidField and sort on the same single field, so a
' change to one usually belongs in the other too.
Namespace Display
Partial Public Class Keys
	''' <summary>
	''' Display settings for work ticket categories.
	''' </summary>
	Public Class WorkTicketCategory
		Inherits Interfaces.DisplayClassBase

		''' <summary>
		''' Settings for the insert/update display; it does not override ParentGUIDFieldName, so
		''' that value comes from the base class.
		''' </summary>
		Public Class DisplayInsertUpdate
			Inherits Interfaces.DisplayItemBase(Of Schema.WorkTicketCategory)

            Public Sub New()
            End Sub

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    ' The inherited InsertUpdate key is what ties these settings to the form
                    ' rather than to the list.
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' Filling is handed straight to the inherited helper without the readonly argument
                ' that the WorkTicketField list passes.
                Fill_SkipGuidField(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Ascending by the Work_Ticket_Category value itself.
                    Return {SchemaRef(Of Schema.WorkTicketCategory).Fn(Schema.WorkTicketCategory.Fields.Work_Ticket_Category)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    ' False here and in DisplayList, so neither display is flagged to skip filling
                    ' its schema.
                    Return False
                End Get
            End Property

        End Class

        ''' <summary>
        ''' Settings for the list display, the only class in this file that overrides
        ''' ParentGUIDFieldName.
        ''' </summary>
        Public Class DisplayList
			Inherits Interfaces.DisplayItemBase(Of Schema.WorkTicketCategory)

            Public Sub New()
            End Sub

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Fill_SkipGuidField(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' Empty, so categories have no parent link.
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Same order as the insert/update form.
                    Return {SchemaRef(Of Schema.WorkTicketCategory).Fn(Schema.WorkTicketCategory.Fields.Work_Ticket_Category)}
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
