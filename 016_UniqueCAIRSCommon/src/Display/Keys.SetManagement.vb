' Defines set management display keys over the SetManagementList view, plus one key over
' ConfiguredSetsLocationMisc. DisplayList builds its rows field by field from the view, then turns
' on ownership and site limits on the display schema. DisplayListByOrg reuses all of that and
' changes only the key and the parent field. The insert/update key uses Fill_SkipGuidField, the
' simple misc list uses Fill_SkipGuidDataType, and DisplayListSP overrides nothing but its key.
Imports Unique.CAIRS.Common.Display.Interfaces

Namespace Display
Partial Public Class Keys
    Partial Public Class SetManagement
        Inherits DisplayClassBase

        Public Class DisplayInsertUpdate
            Inherits DisplayItemBase(Of Schema.View.SetManagementList)

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Display.Defaults.DisplaySchemaData, displayKey As String)
                ' Editable even for existing records. Rows sort by port number, unlike the list,
                ' which sorts by number.
                Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    Return New String() {SchemaRef(Schema.View.SetManagementList.Fields.Port_Number, False)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

        Public Class DisplayList
            Inherits DisplayItemBase(Of Schema.View.SetManagementList)

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Display.Defaults.DisplaySchemaData, displayKey As String)
                ' Read once into a local, so the schema assigned as SourceSchema is the same one
                ' walked below.
                Dim viewSchema = SchemaRef
                displaySchema.SourceSchema = viewSchema
                For Each _DBField As Unique.Utilities.DBField In viewSchema.ViewFields
                    ' Each field's NameInView is matched against the enum member's ToString.
                    ' Renaming a view column without renaming its enum member therefore sends that
                    ' field to Case Else.
                    Select Case _DBField.NameInView
                        ' The three hunt and speed-dial flag fields are added but hidden,
                        ' read-only for existing records.
                        Case Schema.View.SetManagementList.Fields.IsMultiLineHuntMember.ToString, Schema.View.SetManagementList.Fields.IsMultiLineHuntPrimary.ToString, Schema.View.SetManagementList.Fields.IsSpeedDialGroup.ToString
                            Fill__SingleField(displaySchema.DisplayTable, displayKey, _DBField, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, viewSchema.ViewName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
                        ' LineClassCodeGUID is forced visible, so it never reaches the Guid-type
                        ' test in Case Else.
                        Case Schema.View.SetManagementList.Fields.LineClassCodeGUID.ToString
                            Fill__SingleField(displaySchema.DisplayTable, displayKey, _DBField, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, viewSchema.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                        Case Else
                            ' Every other field is visible unless its type is Guid. A String
                            ' column gives True and is shown; a Guid column gives False and is
                            ' hidden.
                            Fill__SingleField(displaySchema.DisplayTable, displayKey, _DBField, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, viewSchema.ViewName, FillVisibleBooleanToEnum(_DBField.DataType IsNot GetType(Guid)))

                    End Select
                Next

                ' Ownership limiting is keyed on the view's SubscriberGUID and TCOGuidResolved
                ' columns, and is set only after every field row exists.
                displaySchema.SetLimitByOwnership(viewSchema.ViewFieldItem(Schema.View.SetManagementList.Fields.SubscriberGUID), viewSchema.ViewFieldItem(Schema.View.SetManagementList.Fields.TCOGuidResolved))
                'set the table name
                displaySchema.DisplayTable.TableName = viewSchema.ViewName
                'skip fill schema
                displaySchema.SkipFillSchema = True
                ' These flags are set on the display schema passed in, apart from this class's
                ' SkipFillSchema property, which returns False.
                displaySchema.LimitBySite = True
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' Sorted by the view's Number column.
                    Return New String() {SchemaRef(Schema.View.SetManagementList.Fields.Number, False)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

        ''' <summary>
        ''' Inherits Fill, OrderByFields and SkipFillSchema from DisplayList, so the
        ''' per-organization list has the same rows, limits and sort.
        ''' </summary>
        Public Class DisplayListByOrg
            Inherits Keys.SetManagement.DisplayList

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return ListByOrg
                End Get
            End Property


            Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                Get
                    ' DisplayList returns an empty parent field; this key names OrganizationGUID
                    ' instead, scoping the same list to one organization.
                    Return SchemaRef(Schema.View.SetManagementList.Fields.OrganizationGUID, False)
                End Get
            End Property

        End Class

        ''' <summary>
        ''' Simple list over the ConfiguredSetsLocationMisc view.
        ''' </summary>
        Public Class DisplayListSimpleMisc
            Inherits DisplayItemBase(Of Schema.View.ConfiguredSetsLocationMisc)

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return ListSimpleMisc
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Display.Defaults.DisplaySchemaData, displayKey As String)
                ' Calls Fill_SkipGuidDataType rather than the Fill_SkipGuidField helper the other
                ' keys use; fields are read-only for existing records.
                Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub


            Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' Sorted by primary number; no parent field is named, and SkipFillSchema
                    ' returns True.
                    Return New String() {SchemaRef.Fn(Schema.View.ConfiguredSetsLocationMisc.Fields.Primary_Number)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return True
                End Get
            End Property
        End Class

        ''' <summary>
        ''' Overrides only DisplayKey; Fill, the parent field, ordering and SkipFillSchema come from
        ''' DisplayItemBase unchanged.
        ''' </summary>
        Public Class DisplayListSP
            Inherits DisplayItemBase(Of Schema.View.SetManagementList)

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return ListSP
                End Get
            End Property
        End Class

    End Class

End Class
End Namespace
