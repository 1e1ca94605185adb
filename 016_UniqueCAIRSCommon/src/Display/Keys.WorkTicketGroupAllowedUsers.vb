' Describes how the users allowed in a work ticket group appear in an insert/update form and in a
' list, each a nested class bound to Schema.WorkTicketGroupAllowedUsers through DisplayItemBase.
' The list names GroupGUID as its parent field, tying each row to a WorkTicketGroup record, and
' both displays sort on ProfileGUID alone. Each fills through the inherited Fill_SkipGuidField
' without a readonly argument, and neither is flagged to skip its schema fill.
Namespace Display
Partial Public Class Keys
	''' <summary>
	''' Display settings for the users allowed in a work ticket group.
	''' </summary>
	Public Class WorkTicketGroupAllowedUsers
		Inherits Interfaces.DisplayClassBase

		''' <summary>
		''' Form settings; only the list below gives a parent field.
		''' </summary>
		Public Class DisplayInsertUpdate
			Inherits Interfaces.DisplayItemBase(Of Schema.WorkTicketGroupAllowedUsers)

            Public Sub New()
            End Sub

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    ' The inherited InsertUpdate key picks this class for the form.
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' Passes the schema and key through unchanged; no field gets its own setting here.
                Fill_SkipGuidField(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Ordered by the ProfileGUID value, not by any name.
                    Return {SchemaRef(Of Schema.WorkTicketGroupAllowedUsers).Fn(Schema.WorkTicketGroupAllowedUsers.Fields.ProfileGUID)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    ' False in both classes, so neither display skips its schema fill.
                    Return False
                End Get
            End Property

        End Class

        ''' <summary>
        ''' List settings; the class that links each row to its group.
        ''' </summary>
        Public Class DisplayList
			Inherits Interfaces.DisplayItemBase(Of Schema.WorkTicketGroupAllowedUsers)

            Public Sub New()
            End Sub

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    ' The inherited List key picks this class for the list.
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' Same call as the form, without the readonly argument.
                Fill_SkipGuidField(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' Rows belong to a group through GroupGUID. The insert/update form does not
                    ' override this property.
                    Return SchemaRef(Of Schema.WorkTicketGroupAllowedUsers).Fn(Schema.WorkTicketGroupAllowedUsers.Fields.GroupGUID)
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Same order as the insert/update form.
                    Return {SchemaRef(Of Schema.WorkTicketGroupAllowedUsers).Fn(Schema.WorkTicketGroupAllowedUsers.Fields.ProfileGUID)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    ' Kept equal to the form's value.
                    Return False
                End Get
            End Property

        End Class

    End Class
End Class
End Namespace
