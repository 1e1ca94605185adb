' Describes how time entries logged against a work ticket appear in an insert/update form and in a
' list, each a nested class bound to Schema.WorkTicketLogTime through DisplayItemBase. The list
' names WorkTicketGUID as its parent field, and both displays sort newest first on Date_Added.
' This is the one file whose sort clause is built as text with a direction, through the inherited
' m_schema rather than SchemaRef.
Namespace Display
Partial Public Class Keys
	''' <summary>
	''' Display settings for time logged against a work ticket.
	''' </summary>
	Public Class WorkTicketLogTime
		Inherits Interfaces.DisplayClassBase

		''' <summary>
		''' Form settings; ParentGUIDFieldName comes from the base class.
		''' </summary>
		Public Class DisplayInsertUpdate
			Inherits Interfaces.DisplayItemBase(Of Schema.WorkTicketLogTime)

            Public Sub New()
            End Sub

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    ' The inherited InsertUpdate key picks this class for the form.
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' Filling is handed to the inherited helper without a readonly argument.
                Fill_SkipGuidField(displaySchema, displayKey)
            End Sub

            ''' <summary>
            ''' The single entry is Fn's name joined with " DESC" by String.Concat: if Fn returns N,
            ''' the array is {"N DESC"}. The space before DESC keeps the name and the direction
            ''' apart.
            ''' </summary>
            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Most recently added entries come first, by Date_Added descending.
                    Return {String.Concat(m_schema.Fn(Schema.WorkTicketLogTime.Fields.Date_Added), " DESC")}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    ' False here and in the list, so both displays fill their schema.
                    Return False
                End Get
            End Property

        End Class

        ''' <summary>
        ''' List settings, the only class here with a parent field.
        ''' </summary>
        Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.WorkTicketLogTime)

            Public Sub New()
            End Sub

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' Same call as the form, so both displays fill alike.
                Fill_SkipGuidField(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' Entries belong to a work ticket through WorkTicketGUID. The insert/update
                    ' form does not override this property.
                    Return SchemaRef(Of Schema.WorkTicketLogTime).Fn(Schema.WorkTicketLogTime.Fields.WorkTicketGUID)
                End Get
            End Property

            ''' <summary>
            ''' Built the same way as the form's clause; a change to one should be copied to the
            ''' other to keep both newest first.
            ''' </summary>
            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Same order as the form, newest first.
                    Return {String.Concat(m_schema.Fn(Schema.WorkTicketLogTime.Fields.Date_Added), " DESC")}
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
