' Describes how the severity lookup appears in an insert/update form and in a list, each a nested
' class bound to Schema.WorkTicketSeverity through DisplayItemBase. Both classes sort on
' Severity_Priority alone, fill through the inherited Fill_SkipGuidField without a readonly
' argument and return False for SkipFillSchema. Only the list overrides ParentGUIDFieldName, and
' its empty result leaves severities as a flat list, in the same way as categories, statuses and
' groups.
Namespace Display
Partial Public Class Keys
	''' <summary>
	''' Display settings for the severity lookup.
	''' </summary>
	Public Class WorkTicketSeverity
		Inherits Interfaces.DisplayClassBase

		''' <summary>
		''' Form settings; ParentGUIDFieldName is left to the base class.
		''' </summary>
		Public Class DisplayInsertUpdate
			Inherits Interfaces.DisplayItemBase(Of Schema.WorkTicketSeverity)

            Public Sub New()
            End Sub

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    ' The inherited InsertUpdate key picks this class for the form.
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' No field gets its own setting here; the inherited helper does all the filling.
                Fill_SkipGuidField(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Ascending by Severity_Priority, so the lowest priority value is listed
                    ' first.
                    Return {SchemaRef(Of Schema.WorkTicketSeverity).Fn(Schema.WorkTicketSeverity.Fields.Severity_Priority)}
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
        ''' List settings; the only class in this file that overrides ParentGUIDFieldName.
        ''' </summary>
        Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.WorkTicketSeverity)

            Public Sub New()
            End Sub

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    ' The inherited List key picks this class for the list.
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' Same call as the form.
                Fill_SkipGuidField(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' Empty, so severities have no parent link.
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Same order as the insert/update form.
                    Return {SchemaRef(Of Schema.WorkTicketSeverity).Fn(Schema.WorkTicketSeverity.Fields.Severity_Priority)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    ' Matches the form's value.
                    Return False
                End Get
            End Property

        End Class

    End Class
End Class
End Namespace
