' Defines the displays for links between work tickets and work centers. Both the form and the list
' read the WorkTicketWorkCenterAssoc table. The form's Fill walks every source field. It hides
' GUID and PositionInTimeFrame, lets ShowParentGUIDField decide the parent's visibility, and
' leaves every field except GUID editable. The list passes its setup to a base helper. Both use
' WorkTicketGUID as the parent and sort by Time_Frame and then PositionInTimeFrame.
Namespace Display
Partial Public Class Keys
	Public Class WorkTicketWorkCenterAssoc
		Inherits Interfaces.DisplayClassBase

		Public Class DisplayInsertUpdate
			Inherits Interfaces.DisplayItemBase(Of Schema.WorkTicketWorkCenterAssoc)

            Public Sub New()
            End Sub

            Public Overrides ReadOnly Property DisplayKey As String
				Get
                    Return InsertUpdate
                End Get
            End Property

            ''' <summary>
            ''' Runs Fill__SetRequiredValues, then writes one row per source field through
            ''' Fill__SingleField, then copies SkipFillSchema, the same order used by
            ''' WorkTicketNote's form.
            ''' </summary>
            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Fill__SetRequiredValues(displaySchema, displayKey)

                Dim displayTable As DataTable = displaySchema.DisplayTable
                Dim sourceName As String = displaySchema.SourceSchema.TableOrViewName

                For Each dbField As Unique.Utilities.DBField In displaySchema.SourceSchema.DataFields
                    ' Both values are set in every branch below, so each field reaches
                    ' Fill__SingleField with values chosen for that field.
                    Dim visibleInView As Schema.BaseDisplayCustomization.Visibility, readonlyInView As Schema.BaseDisplayCustomization.IsReadonly

                    Select Case dbField.NameInView
                        Case "GUID"
                            visibleInView = Schema.BaseDisplayCustomization.Visibility.FalseValue
                            readonlyInView = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
                        Case ParentGUIDFieldName
                            visibleInView = ShowParentGUIDField
                            ' Unlike the note form, the parent WorkTicketGUID stays editable on
                            ' existing records, so a link can be moved to another ticket.
                            readonlyInView = Schema.BaseDisplayCustomization.IsReadonly.Editable
                        Case SchemaRef(Of Schema.WorkTicketWorkCenterAssoc).Fn(Schema.WorkTicketWorkCenterAssoc.Fields.PositionInTimeFrame)
                            ' PositionInTimeFrame is hidden but editable, so its value stays in
                            ' the row even though it is never shown. It is also the second sort
                            ' key below.
                            visibleInView = Schema.BaseDisplayCustomization.Visibility.FalseValue
                            readonlyInView = Schema.BaseDisplayCustomization.IsReadonly.Editable
                        ' One Case can list two field names separated by a comma.
                        ' Attention_Message and Notes end up visible and editable, the same result
                        ' as the Case Else branch.
                        Case SchemaRef(Of Schema.WorkTicketWorkCenterAssoc).Fn(Schema.WorkTicketWorkCenterAssoc.Fields.Attention_Message), SchemaRef(Of Schema.WorkTicketWorkCenterAssoc).Fn(Schema.WorkTicketWorkCenterAssoc.Fields.Notes)
                            visibleInView = Schema.BaseDisplayCustomization.Visibility.TrueValue
                            readonlyInView = Schema.BaseDisplayCustomization.IsReadonly.Editable
                        Case Else
                            visibleInView = Schema.BaseDisplayCustomization.Visibility.TrueValue
                            readonlyInView = Schema.BaseDisplayCustomization.IsReadonly.Editable
                    End Select

                    Fill__SingleField(displayTable, displayKey, dbField, readonlyInView, sourceName, visibleInView)

                Next

                ' The False from this class reaches the schema only after the loop has finished.
                displaySchema.SkipFillSchema = SkipFillSchema

            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    Return m_schema.Fn(Schema.WorkTicketWorkCenterAssoc.Fields.WorkTicketGUID)
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Both keys sort ascending. For example, two links in the same Time_Frame with
                    ' positions 2 and 1 are listed as 1 and then 2.
                    Return {m_schema.Fn(Schema.WorkTicketWorkCenterAssoc.Fields.Time_Frame), m_schema.Fn(Schema.WorkTicketWorkCenterAssoc.Fields.PositionInTimeFrame)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property

        End Class

        Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.WorkTicketWorkCenterAssoc)

            Public Sub New()
            End Sub

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' Field setup goes to Fill_SkipGuidField, so the form's rules, such as hiding
                ' PositionInTimeFrame, are not applied to the list.
                Fill_SkipGuidField(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' Uses the same WorkTicketGUID parent as the form, read through SchemaRef
                    ' rather than m_schema.
                    Return SchemaRef(Of Schema.WorkTicketWorkCenterAssoc).Fn(Schema.WorkTicketWorkCenterAssoc.Fields.WorkTicketGUID)
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Uses the same two sort keys as the form, so a ticket's links appear in the
                    ' same order in both displays.
                    Return {m_schema.Fn(Schema.WorkTicketWorkCenterAssoc.Fields.Time_Frame), m_schema.Fn(Schema.WorkTicketWorkCenterAssoc.Fields.PositionInTimeFrame)}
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
