' Defines three work ticket displays: an insert/update form over the WorkTicket table, a list over
' the WorkTicketList view, and a list over WorkTicketListEditByGroup. Each one pairs a display key
' constant with a Fill routine, a parent field and a sort order. The insert/update and group lists
' pass the whole field setup to base helpers. The plain list chooses visibility and read-only
' state for each column itself and then limits rows to a site. The form and the plain list both
' sort by Open_Date, newest first.
Namespace Display
Partial Public Class Keys
	Public Class WorkTicket
		Inherits Interfaces.DisplayClassBase

		Public Class DisplayInsertUpdate
			Inherits Interfaces.DisplayItemBase(Of Schema.WorkTicket)

            Public Sub New()
			End Sub

			Public Overrides ReadOnly Property DisplayKey As String
				Get
					Return InsertUpdate
				End Get
			End Property

			Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
				' Hands the whole field setup to the base helper, so no per-field rules from this
				' file apply to the form.
				Fill_SkipGuidField(displaySchema, displayKey)
			End Sub

			Public Overrides ReadOnly Property OrderByFields As String()
				Get
					' Appending " DESC" to the Open_Date name sorts the most recently opened
					' tickets first.
					Return {String.Concat(m_schema.Fn(Schema.WorkTicket.Fields.Open_Date), " DESC")}
				End Get
			End Property

			Public Overrides ReadOnly Property SkipFillSchema As Boolean
				Get
					Return False
				End Get
			End Property

		End Class

		Public Class DisplayList
			Inherits Interfaces.DisplayItemBase(Of Schema.View.WorkTicketList)

			Public Sub New()
			End Sub

			Public Overrides ReadOnly Property DisplayKey As String
				Get
					Return List
				End Get
			End Property

            ''' <summary>
            ''' Runs Fill__SetRequiredValues before the loop, then walks every data field of the
            ''' source view and writes one display row per kept field through Fill__SingleField.
            ''' </summary>
            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Fill__SetRequiredValues(displaySchema, displayKey)

                Dim sourceName As String = displaySchema.SourceSchema.TableOrViewName
                Dim displayTable As DataTable = displaySchema.DisplayTable
                Dim dbFields As Unique.Utilities.DBFieldCollection = displaySchema.SourceSchema.DataFields
                For Each dbField As Unique.Utilities.DBField In dbFields

                    ' These start unassigned; every Select branch either sets both values or skips
                    ' the field, so Fill__SingleField is never reached with a value left over from
                    ' an earlier pass.
                    Dim visibleInView As Schema.BaseDisplayCustomization.Visibility, readonlyInView As Schema.BaseDisplayCustomization.IsReadonly

                    ' The cases are matched against WorkTicket table field names even though the
                    ' source is the WorkTicketList view, so GUID and SiteGUID are hidden only if
                    ' the view's columns carry those same names.
                    Select Case dbField.NameInView
                        Case SchemaRef(Of Schema.WorkTicket).Fn(Schema.WorkTicket.Fields.GUID)
                            visibleInView = Schema.BaseDisplayCustomization.Visibility.FalseValue
                            readonlyInView = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
                        Case SchemaRef(Of Schema.WorkTicket).Fn(Schema.WorkTicket.Fields.SiteGUID)
                            visibleInView = Schema.BaseDisplayCustomization.Visibility.FalseValue
                            readonlyInView = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
                        Case Else
                            ' Any other Guid-typed column gets no display row at all, while GUID
                            ' and SiteGUID keep hidden rows. For example, a Guid column not named
                            ' in a case is skipped, and a text column becomes visible and
                            ' read-only for existing records.
                            If (dbField.DataType Is GetType(Guid)) Then
                                Continue For
                            Else
                                readonlyInView = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
                                visibleInView = Schema.BaseDisplayCustomization.Visibility.TrueValue
                            End If
                    End Select

                    Fill__SingleField(displayTable, displayKey, dbField, readonlyInView, sourceName, visibleInView)
                Next

                ' Copies this class's True into the schema only after all field rows are written.
                displaySchema.SkipFillSchema = SkipFillSchema
                ' Turns on site limiting and takes the site field from WorkTicket's SiteGUID,
                ' which is the same column hidden in the loop above.
                displaySchema.LimitBySite = True
                displaySchema.SiteField = SchemaRef(Of Schema.WorkTicket).DBFieldItem(Schema.WorkTicket.Fields.SiteGUID)
            End Sub

			Public Overrides ReadOnly Property ParentGUIDFieldName As String
				Get
					' An empty parent field name leaves this list with no parent key.
					Return String.Empty
				End Get
			End Property

			Public Overrides ReadOnly Property OrderByFields As String()
				Get
					Return {String.Concat(m_schema.Fn(Schema.WorkTicket.Fields.Open_Date), " DESC")}
				End Get
			End Property

			Public Overrides ReadOnly Property SkipFillSchema As Boolean
				Get
					Return True
				End Get
			End Property


		End Class

		Public Class DisplayListEditableByGroup
            Inherits Interfaces.DisplayItemBase(Of Schema.View.WorkTicketListEditByGroup)

            Public Sub New()
            End Sub

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return ListEditByGroup
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' Passes setup to Fill_SkipGuidField, as the insert/update form does, instead of
                ' using the hand-written loop that DisplayList uses.
                Fill_SkipGuidField(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' The parent key is the group GUID, taken from the view's additional fields
                    ' rather than its regular fields.
                    Return SchemaRef(Of Schema.View.WorkTicketListEditByGroup).FnAdditional(Schema.View.WorkTicketListEditByGroup.AdditionalFields.WorkTicketGroupGUID)
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Sorts ascending, first by group GUID and then by Order_Number, so each
                    ' group's tickets appear together in order-number sequence.
                    Return {SchemaRef(Of Schema.View.WorkTicketListEditByGroup).FnAdditional(Schema.View.WorkTicketListEditByGroup.AdditionalFields.WorkTicketGroupGUID), SchemaRef(Of Schema.WorkTicket).Fn(Schema.WorkTicket.Fields.Order_Number)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property

            ''' <summary>
            ''' Returns False for the group GUID column, which here is both the parent field and the
            ''' first sort key.
            ''' </summary>
            Public Overrides ReadOnly Property ShowParentGUIDField As Boolean
                Get
                    Return False
                End Get
            End Property

        End Class

    End Class
End Class
End Namespace
