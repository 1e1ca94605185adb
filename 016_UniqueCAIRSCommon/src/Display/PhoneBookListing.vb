' Declares five layouts for phone book listings, each selected by its own display key.
' InsertUpdate and ListBySection work on the PhoneBookListing table, while List, ListNotInSection
' and ListCompact read views. Most layouts fill their fields with one helper call. ListBySection
' instead walks the source fields itself to hide the GUID and section link while showing
' everything else. Sort orders build on Sort_Order, Telephone_Number, Job_Title and GUID, with
' section order placed ahead of them in List and ListCompact. ListCompact also limits rows by
' organization and site once its fields are filled.
Namespace Display
Partial Public Class Keys
    Public Class PhoneBookListing
        Inherits Interfaces.DisplayClassBase

        Public Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.PhoneBookListing)

            Public Sub New()
            End Sub

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Every field this helper fills is Editable on the form.
                Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' Listings sort by Sort_Order, then Telephone_Number, then Job_Title, with
                    ' GUID last. For example, two entries with Sort_Order 1 are ordered by number,
                    ' and only identical numbers fall through to job title.
                    Return New String() {m_schema.Fn(Schema.PhoneBookListing.Fields.Sort_Order), _
                                                               m_schema.Fn(Schema.PhoneBookListing.Fields.Telephone_Number), _
                                                               m_schema.Fn(Schema.PhoneBookListing.Fields.Job_Title), _
                                                               m_schema.Fn(Schema.PhoneBookListing.Fields.GUID)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

        Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.View.PhoneBookListingView)

            Public Sub New()
            End Sub

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' The view's fields are filled by Fill_SkipGuidDataType with ForExistingRecords,
                ' unlike the Editable form layout.
                Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' Section_Sort_Order comes from the view's AdditionalFields through
                    ' FnAdditional, so listings group by section order first. The remaining four
                    ' keys repeat the form's order.
                    Return New String() {m_schema.FnAdditional(Schema.View.PhoneBookListingView.AdditionalFields.Section_Sort_Order), _
                                            m_schema.Fn(Schema.PhoneBookListing.Fields.Sort_Order), _
                                            m_schema.Fn(Schema.PhoneBookListing.Fields.Telephone_Number), _
                                            m_schema.Fn(Schema.PhoneBookListing.Fields.Job_Title), _
                                            m_schema.Fn(Schema.PhoneBookListing.Fields.GUID)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return True
                End Get
            End Property
        End Class

        Public Class DisplayListNotInSection
            Inherits Interfaces.DisplayItemBase(Of Schema.View.PhoneBookListingNotInSection)

            Public Sub New()
            End Sub

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return ListNotInSection
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' This is the same fill as the List layout, applied to the view of listings not in
                ' a section.
                Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub

            ''' <summary>
            ''' Returns an empty name instead of a parent field, as the ServiceManagerRuntime
            ''' ListAll and PhoneBookSwitchDirectoryDifference layouts also do.
            ''' </summary>
            Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' Telephone_Number is the only sort key. No further tie-break is given for
                    ' listings with the same number.
                    Return New String() {m_schema.Fn(Schema.PhoneBookListing.Fields.Telephone_Number)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

        Public Class DisplayListBySection
            Inherits Interfaces.DisplayItemBase(Of Schema.PhoneBookListing)

            Public Sub New()
            End Sub

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return ListBySection
                End Get
            End Property


            ''' <summary>
            ''' Fills the fields one at a time instead of through a single helper, so each field can
            ''' get its own visibility and read-only setting.
            ''' </summary>
            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                'since we are filling in the dictionary with generic values for all colun we need to pass defaults inorder to fill in the fields correctly
                Fill__SetRequiredValues(displaySchema, displayKey) 'Required for custom list
                ' The table/view name and the display table are read once and reused for every
                ' field the loop adds.
                Dim tableOrViewName_Local As String = displaySchema.SourceSchema.TableOrViewName
                Dim dtDisplay_Local As DataTable = displaySchema.DisplayTable
                ' Each source field is passed to Fill__SingleField once. For example, GUID becomes
                ' hidden with ForExistingRecords, PhoneBookSectionGUID becomes hidden and
                ' Editable, and Telephone_Number becomes visible and Editable.
                For Each field In displaySchema.SourceSchema.DataFields
                    'Design Doc Modifications To Data Fields
                    Dim nameInView As String = field.NameInView

                    Dim visibility As Schema.BaseDisplayCustomization.Visibility
                    Dim isReadOnly_Local As Schema.BaseDisplayCustomization.IsReadonly

                    ' Matches on the literal text "GUID", so a key field named any other way would
                    ' fall to the visible Else branch.
                    If nameInView = "GUID" Then
                        visibility = Schema.BaseDisplayCustomization.Visibility.FalseValue
                        isReadOnly_Local = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords

                    ElseIf nameInView = Schema.PhoneBookListing.Fields.PhoneBookSectionGUID.ToString Then
                        ' Reached only when NameInView equals the text of the PhoneBookSectionGUID
                        ' member. The section link is hidden like GUID, but it stays Editable
                        ' instead of ForExistingRecords.
                        visibility = Schema.BaseDisplayCustomization.Visibility.FalseValue
                        isReadOnly_Local = Schema.BaseDisplayCustomization.IsReadonly.Editable

                    Else
                        ' Every other field is shown and editable.
                        visibility = Schema.BaseDisplayCustomization.Visibility.TrueValue
                        isReadOnly_Local = Schema.BaseDisplayCustomization.IsReadonly.Editable
                    End If

                    ' Each field is passed with the display table, key and source name cached
                    ' above, plus the visibility and read-only setting chosen in this pass.
                    Fill__SingleField(dtDisplay_Local, displayKey, field, isReadOnly_Local, tableOrViewName_Local, visibility)
                Next

                ' Runs after every field has been filled, storing this layout's SkipFillSchema
                ' value (False) on displaySchema.
                DirectCast(displaySchema, Defaults.DisplaySchemaData).SkipFillSchema = SkipFillSchema

            End Sub

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    Return New String() {m_schema.Fn(Schema.PhoneBookListing.Fields.Sort_Order), _
                                                               m_schema.Fn(Schema.PhoneBookListing.Fields.Telephone_Number), _
                                                               m_schema.Fn(Schema.PhoneBookListing.Fields.Job_Title), _
                                                               m_schema.Fn(Schema.PhoneBookListing.Fields.GUID)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

        Public Class DisplayListCompact
            Inherits Interfaces.DisplayItemBase(Of Schema.View.PhoneBookListingCompact)

            Public Sub New()
            End Sub

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return ListCompact
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)

                'set the limit by org/site
                displaySchema.SetLimitByOrg(Schema.View.PhoneBookListingCompact.Fields.OrganizationGUID)
                ' The organization and site limits are set after the fields are filled, using the
                ' view's OrganizationGUID and SiteGUID fields. Here SetLimitBySite takes only the
                ' field, unlike the named-argument call in PhoneBookSwitchDirectoryDifference.
                displaySchema.SetLimitBySite(Schema.View.PhoneBookListingCompact.Fields.SiteGUID)
            End Sub

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' There are five keys: section order, listing order, number, job title and
                    ' GUID. For example, two listings whose Section_Sort_Order is 2 and whose
                    ' Listing_Sort_Order values are 5 and 1 come out with the 1 first.
                    Return New String() {m_schema.Fn(Schema.View.PhoneBookListingCompact.Fields.Section_Sort_Order), _
                                            m_schema.Fn(Schema.View.PhoneBookListingCompact.Fields.Listing_Sort_Order), _
                                            m_schema.Fn(Schema.View.PhoneBookListingCompact.Fields.Telephone_Number), _
                                            m_schema.Fn(Schema.View.PhoneBookListingCompact.Fields.Job_Title), _
                                            m_schema.Fn(Schema.View.PhoneBookListingCompact.Fields.GUID)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return True
                End Get
            End Property
        End Class
    End Class

End Class
End Namespace
