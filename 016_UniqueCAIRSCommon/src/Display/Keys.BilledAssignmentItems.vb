' Declares the display screens for recurring and one-time billed assignment items, each with an
' insert/update screen, a list screen and a list-details screen. The insert/update and details
' screens read the shared EquipmentServiceAssignedList view and fill in two steps: required values
' first, then the details view. The list screens read the recurring or one-time billed schema and
' fill every field except the GUID. Every screen reports SkipFillSchema as True and an empty sort
' order, and each list and details screen has an empty parent field name. The DisplayKey value
' tells the screens of one class apart.
Namespace Display
Partial Public Class Keys

    Partial Public Class BilledAssignmentItemRecurring
        Inherits Interfaces.DisplayClassBase

        ''' <summary>
        ''' Insert/update screen for recurring billed items. It reads the
        ''' EquipmentServiceAssignedList view, while DisplayList reads the
        ''' EquipmentServiceBilledRecurring schema, so field names on the two screens come from
        ''' different schemas.
        ''' </summary>
        Public Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.View.EquipmentServiceAssignedList)

            ''' <summary>
            ''' Returns the InsertUpdate key, which separates this screen from DisplayListDetails
            ''' because the two share the same view and Fill steps.
            ''' </summary>
            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Required values are set first, then the details view is built. SkipFillSchema
                ' (True) is passed to DoDetailsView.
                Fill__SetRequiredValues(displaySchema, displayKey)
                ' DoDetailsView reads the SkipFillSchema property rather than a fixed True, so a
                ' change to that property also changes this call.
                DoDetailsView(displaySchema, displayKey, Me.SkipFillSchema)
            End Sub

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' An empty array means no sort order is set for this screen.
                    Return {}
                End Get
            End Property

            ''' <summary>
            ''' Fill hands this value to DoDetailsView, so it affects how the details view is built
            ''' as well as what callers read here.
            ''' </summary>
            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return True
                End Get
            End Property
        End Class

        ''' <summary>
        ''' Reads the EquipmentServiceBilledRecurring schema instead of the view, and fills in one
        ''' step with Fill_SkipGuidField rather than the two-step Fill of the other screens.
        ''' </summary>
        Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.EquipmentServiceBilledRecurring)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property

            ''' <summary>
            ''' Unlike the view-based screens, this Fill calls neither Fill__SetRequiredValues nor
            ''' DoDetailsView.
            ''' </summary>
            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' The GUID field is skipped, and the other fields are filled as
                ' IsReadonly.ForExistingRecords.
                Me.Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub

            ''' <summary>
            ''' With no parent field name, no column ties the list rows to a parent record.
            ''' </summary>
            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    Return String.Empty
                End Get
            End Property

            ''' <summary>
            ''' An empty array, so this list names no sort fields of its own.
            ''' </summary>
            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    Return {}
                End Get
            End Property

            ''' <summary>
            ''' This Fill never reads this property. The value is only reported through the
            ''' property.
            ''' </summary>
            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return True
                End Get
            End Property
        End Class

        ''' <summary>
        ''' Details screen. It uses the same view and the same two-step Fill as DisplayInsertUpdate
        ''' and differs only in DisplayKey and the empty ParentGUIDFieldName.
        ''' </summary>
        Public Class DisplayListDetails
            Inherits Interfaces.DisplayItemBase(Of Schema.View.EquipmentServiceAssignedList)

            ''' <summary>
            ''' The ListDetails key is the only thing, apart from the empty ParentGUIDFieldName,
            ''' that separates this screen from DisplayInsertUpdate.
            ''' </summary>
            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return ListDetails
                End Get
            End Property

            ''' <summary>
            ''' Keep these two steps in the same order as in DisplayInsertUpdate so the two screens
            ''' built on the view stay alike.
            ''' </summary>
            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Fill__SetRequiredValues(displaySchema, displayKey)
                DoDetailsView(displaySchema, displayKey, Me.SkipFillSchema)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    Return {}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return True
                End Get
            End Property
        End Class
    End Class


    Partial Public Class BilledAssignmentItemOneTime
        Inherits Interfaces.DisplayClassBase

        ''' <summary>
        ''' One-time items mirror the recurring classes above. Only DisplayList's schema differs:
        ''' EquipmentServiceBilledOneTime instead of EquipmentServiceBilledRecurring.
        ''' </summary>
        Public Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.View.EquipmentServiceAssignedList)

            ''' <summary>
            ''' Same key as the recurring insert/update screen. The two are told apart by their
            ''' enclosing class, BilledAssignmentItemOneTime.
            ''' </summary>
            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' The same order as the recurring screens applies: required values first, then
                ' DoDetailsView with SkipFillSchema True.
                Fill__SetRequiredValues(displaySchema, displayKey)
                DoDetailsView(displaySchema, displayKey, Me.SkipFillSchema)
            End Sub

            ''' <summary>
            ''' An empty sort order, matching the recurring insert/update screen.
            ''' </summary>
            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    Return {}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return True
                End Get
            End Property
        End Class

        ''' <summary>
        ''' The only schema that differs from the recurring classes is
        ''' EquipmentServiceBilledOneTime, so a field added to the recurring list may not exist
        ''' here.
        ''' </summary>
        Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.EquipmentServiceBilledOneTime)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property

            ''' <summary>
            ''' Every field except the GUID is filled as IsReadonly.ForExistingRecords, the same
            ''' setting the recurring list uses.
            ''' </summary>
            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Me.Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub

            ''' <summary>
            ''' Empty, as on the recurring list, so no parent column ties these rows to a parent
            ''' record.
            ''' </summary>
            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    Return {}
                End Get
            End Property

            ''' <summary>
            ''' As on the recurring list, this Fill never passes this value on.
            ''' </summary>
            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return True
                End Get
            End Property
        End Class

        ''' <summary>
        ''' Details screen on the shared EquipmentServiceAssignedList view. It differs from
        ''' DisplayInsertUpdate only in DisplayKey.
        ''' </summary>
        Public Class DisplayListDetails
            Inherits Interfaces.DisplayItemBase(Of Schema.View.EquipmentServiceAssignedList)

            ''' <summary>
            ''' The ListDetails key separates this details screen from the one-time
            ''' DisplayInsertUpdate, which shares its view and Fill.
            ''' </summary>
            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return ListDetails
                End Get
            End Property

            ''' <summary>
            ''' Required values are set before DoDetailsView runs, in the same order as every other
            ''' screen built on the view.
            ''' </summary>
            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Fill__SetRequiredValues(displaySchema, displayKey)
                DoDetailsView(displaySchema, displayKey, Me.SkipFillSchema)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    Return {}
                End Get
            End Property

            ''' <summary>
            ''' True, and DoDetailsView receives this value through Fill above.
            ''' </summary>
            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return True
                End Get
            End Property
        End Class
    End Class


End Class
End Namespace
