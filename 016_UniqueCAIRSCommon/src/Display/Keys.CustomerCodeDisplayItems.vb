' Declares display configurations for customer-code-related records: groups of DisplayItemBase(Of
' T) classes nested under Keys, with each group inheriting DisplayClassBase. In each item, the
' generic type argument picks the schema table or view, and DisplayKey picks the layout key:
' InsertUpdate, List, ListEditByNumber and so on. Fill hands the caller's displaySchema and key to
' an inherited fill helper with a read-only mode, and some items then add a site limit or
' per-field options. ParentGUIDFieldName names the column that ties rows to an owning record, or
' is empty. OrderByFields supplies sort expressions. The items hold no fields, so every answer is
' rebuilt from schema field references on each call; within Fill, the base helper always runs
' before any extra call on the same displaySchema.
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Search

Namespace Display
Partial Public Class Keys
    ''' <summary>
    ''' Pairs an insert/update item over the Schema.BillingCustomerCode table with a list item over
    ''' the CustomerCodeEnhancedAccountHistory view, so editing and listing read different sources.
    ''' </summary>
    Public Class BillingCustomerCode
        Inherits DisplayClassBase

        ''' <summary>
        ''' Has no ParentGUIDFieldName override, so whatever the base class returns applies; the
        ''' list items below override it.
        ''' </summary>
        Public Class DisplayInsertUpdate
            Inherits DisplayItemBase(Of Schema.BillingCustomerCode)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    ' Returns the shared InsertUpdate key name, which every insert/update item in
                    ' this file also returns, so the enclosing group and the generic type are what
                    ' tell them apart.
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' Uses the Editable read-only mode; the sibling list item and several other groups
                ' pass ForExistingRecords instead.
                MyBase.Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Sorting on the GUID column alone gives a repeatable order that does not
                    ' follow any business field.
                    Return {SchemaRef.Fn(Schema.BillingCustomerCode.Fields.GUID)}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    ' Returns False, like the other table-backed items in this file, while most
                    ' view-based lists here return True.
                    Return False
                End Get
            End Property
        End Class

        ''' <summary>
        ''' Bound to the same view type as CustomerCodeEnhancedAccountHistory.DisplayList further
        ''' down; the two differ only in the site limit this one adds in Fill.
        ''' </summary>
        Public Class DisplayList
            Inherits DisplayItemBase(Of Schema.View.CustomerCodeEnhancedAccountHistory)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' Calls the GuidDataType variant of the base fill, not the GuidField variant used
                ' by the insert/update item above; the choice of helper is the only thing the two
                ' items' Fill steps share or differ on.
                MyBase.Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                ' Runs after the base fill on the same displaySchema, passing the view's SiteGUID
                ' field item as the column to limit by, with both flags False; reordering these
                ' two calls changes what the base fill sees.
                displaySchema.SetLimitBySite(SchemaRef.ViewFieldItem(Schema.View.CustomerCodeEnhancedAccountHistory.Fields.SiteGUID), False, False) 'Cairs  1494
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' An empty name means this list is not filtered through a parent-record
                    ' column.
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Customer_Code carries no " DESC" suffix, so it sorts in the default
                    ' ascending direction.
                    Return {SchemaRef.Fn(Schema.View.CustomerCodeEnhancedAccountHistory.Fields.Customer_Code)}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    ' True here, unlike the False returned by the insert/update item of the same
                    ' group.
                    Return True
                End Get
            End Property
        End Class

    End Class

    ''' <summary>
    ''' Groups three items over the customer-code-to-billed-assignment association: insert/update
    ''' and edit-by-number on the table, and a list on its edit view.
    ''' </summary>
    Public Class CustomerCodeRelatedNumber
        Inherits DisplayClassBase

        Public Class DisplayInsertUpdate
            Inherits DisplayItemBase(Of Schema.CustomerCodeBilledAssignmentAssoc)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' ForExistingRecords here, while the list below passes Editable; the same split
                ' appears in CustomerCodeRelatedAccount.
                MyBase.Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' The appended " DESC" makes the sort expression descending, so a row with a
                    ' later billing start date comes before one with an earlier date.
                    Return {SchemaRef.Fn(Schema.CustomerCodeBilledAssignmentAssoc.Fields.Billing_Start_Date) + " DESC"}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

        Public Class DisplayList
            Inherits DisplayItemBase(Of Schema.View.CustomerCodeBilledAssignmentAssocEditView)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' The unqualified call binds to the inherited Fill_SkipGuidWithoutRelationship,
                ' the same target MyBase would reach, because this class declares no method of
                ' that name.
                Fill_SkipGuidWithoutRelationship(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' Takes the parent column from the edit view's CustomerCodeGUID, so the list
                    ' is keyed by customer code.
                    Return SchemaRef.Fn(Schema.View.CustomerCodeBilledAssignmentAssocEditView.Fields.CustomerCodeGUID)
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Two sort expressions: latest Billing_Start_Date first, then ascending
                    ' Item_Number_or_Name to break ties. Two rows with the same start date and
                    ' items "A2" and "B1" come out with A2 first.
                    Return {SchemaRef.Fn(Schema.View.CustomerCodeBilledAssignmentAssocEditView.Fields.Billing_Start_Date) + " DESC", SchemaRef.Fn(Schema.View.CustomerCodeBilledAssignmentAssocEditView.Fields.Item_Number_or_Name)}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class
        ''' <summary>
        ''' Works on the association table itself rather than the edit view, and uses its own
        ''' ListEditByNumber key so it does not collide with the List item of this group.
        ''' </summary>
        Public Class DisplayListEditByNumber
            Inherits DisplayItemBase(Of Schema.CustomerCodeBilledAssignmentAssoc)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return ListEditByNumber
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' Unqualified call to the inherited Fill_SkipGuidField with Editable, the same
                ' helper the insert/update item calls with ForExistingRecords.
                Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' Uses BilledAssignmentGUID as the parent column, so this list is keyed from
                    ' the billed-assignment side of the association, whereas DisplayList is keyed
                    ' from the customer-code side.
                    Return SchemaRef.Fn(Schema.CustomerCodeBilledAssignmentAssoc.Fields.BilledAssignmentGUID)
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Same descending Billing_Start_Date sort as the insert/update item, but
                    ' without the secondary item-name key used by DisplayList.
                    Return {SchemaRef.Fn(Schema.CustomerCodeBilledAssignmentAssoc.Fields.Billing_Start_Date) + " DESC"}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class
    End Class
    ''' <summary>
    ''' Both items here bind to the CustomerCodeAccountAssoc table, so insert/update and list share
    ''' one source and differ only in key, mode, parent column and sort.
    ''' </summary>
    Public Class CustomerCodeRelatedAccount
        Inherits DisplayClassBase

        Public Class DisplayInsertUpdate
            Inherits DisplayItemBase(Of Schema.CustomerCodeAccountAssoc)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' ForExistingRecords for insert/update, while the list passes Editable.
                MyBase.Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' GUID-only sort, matching the other insert/update items that have no business
                    ' ordering.
                    Return {SchemaRef.Fn(Schema.CustomerCodeAccountAssoc.Fields.GUID)}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

        Public Class DisplayList
            Inherits DisplayItemBase(Of Schema.CustomerCodeAccountAssoc)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' Editable mode for the list, the reverse of this group's insert/update item.
                MyBase.Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' Keys the list by CustomerCodeGUID on the association table, so only
                    ' associations of one customer code belong together.
                    Return SchemaRef.Fn(Schema.CustomerCodeAccountAssoc.Fields.CustomerCodeGUID)
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Descending Billing_Start_Date puts the account association that started
                    ' billing most recently at the top.
                    Return {SchemaRef.Fn(Schema.CustomerCodeAccountAssoc.Fields.Billing_Start_Date) + " DESC"}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class
    End Class
    ''' <summary>
    ''' Insert/update uses the CustomerCodeOrganizationAssoc table and the list uses its edit view,
    ''' which supplies Organization_Path for display and sorting.
    ''' </summary>
    Public Class CustomerCodeRelatedOrganization
        Inherits DisplayClassBase

        Public Class DisplayInsertUpdate
            Inherits DisplayItemBase(Of Schema.CustomerCodeOrganizationAssoc)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' Editable mode, the same helper and mode as the CustomerCodeTCOAssoc and
                ' CustomerCodeEmailSendTo insert/update items.
                MyBase.Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Sorts on OrganizationGUID, so rows group by organization rather than by path
                    ' text.
                    Return {SchemaRef.Fn(Schema.CustomerCodeOrganizationAssoc.Fields.OrganizationGUID)}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

        Public Class DisplayList
            Inherits DisplayItemBase(Of Schema.View.CustomerCodeOrganizationAssocEditView)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' Maps a field name, built through SchemaRef.Fn, to the CustomListFieldOptions for
                ' that field; Dictionary.Add throws if the same name is added twice.
                Dim dFields As New Dictionary(Of String, Display.Interfaces.DisplayItemBase.CustomListFieldOptions)
                ' Only Organization_Path gets its own options object, built by
                ' NewHiddenReadOnlyForExisting.
                dFields.Add(SchemaRef.Fn(Schema.View.CustomerCodeOrganizationAssocEditView.Fields.Organization_Path), Interfaces.DisplayItemBase.CustomListFieldOptions.NewHiddenReadOnlyForExisting())
                ' Passes a NewEditable options object alongside the dictionary, so fields not
                ' named in dFields are handled through those options rather than the per-field
                ' entry.
                Fill_CustomList(displaySchema, displayKey, Interfaces.DisplayItemBase.CustomListFieldOptions.NewEditable(), dFields)


            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' Parent column is the edit view's CustomerCodeGUID, matching the other
                    ' customer-code-keyed lists.
                    Return SchemaRef.Fn(Schema.View.CustomerCodeOrganizationAssocEditView.Fields.CustomerCodeGUID)
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Sorts ascending on Organization_Path, the same column Fill gives hidden
                    ' options; the sort expression is set here independently of those options.
                    Return {SchemaRef.Fn(Schema.View.CustomerCodeOrganizationAssocEditView.Fields.Organization_Path)}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class
    End Class

    ''' <summary>
    ''' Both items bind to the WorkOrderMain table and use CustomerCodeGUID, for sorting in both and
    ''' as the parent column in the list.
    ''' </summary>
    Public Class CustomerCodeRelatedOrderTrouble
        Inherits DisplayClassBase

        Public Class DisplayInsertUpdate
            Inherits DisplayItemBase(Of Schema.WorkOrderMain)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' Editable for insert/update, while the list below passes ForExistingRecords.
                MyBase.Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Sorts on CustomerCodeGUID rather than the table's own key.
                    Return {SchemaRef.Fn(Schema.WorkOrderMain.Fields.CustomerCodeGUID)}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

        Public Class DisplayList
            Inherits DisplayItemBase(Of Schema.WorkOrderMain)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                MyBase.Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' Keys the work-order list by the CustomerCodeGUID column of WorkOrderMain.
                    Return SchemaRef.Fn(Schema.WorkOrderMain.Fields.CustomerCodeGUID)
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    Return {SchemaRef.Fn(Schema.WorkOrderMain.Fields.CustomerCodeGUID)}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class
    End Class

    ''' <summary>
    ''' Holds a single list item over a search view; there is no insert/update item in this group.
    ''' </summary>
    Public Class CustomerCodeEnhancedBilledAssignmentSearch
        Inherits DisplayClassBase

        Public Class DisplayList
            Inherits DisplayItemBase(Of Schema.View.CustomerCodeEnhancedBilledAssignmentSearch)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' Uses the WithoutRelationship variant of the base fill, the same one
                ' CustomerCodeRelatedNumber.DisplayList calls, but with ForExistingRecords.
                MyBase.Fill_SkipGuidWithoutRelationship(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' Empty parent column: the search results are not tied to one owning record.
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Orders results ascending by Item_Number_or_Name.
                    Return {SchemaRef.Fn(Schema.View.CustomerCodeEnhancedBilledAssignmentSearch.Fields.Item_Number_or_Name)}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return True
                End Get
            End Property
        End Class
    End Class

    ''' <summary>
    ''' A single list over the CustomerCodeAccountHistory view, limited by site in Fill.
    ''' </summary>
    Public Class CustomerCodeAccountHistory
        Inherits DisplayClassBase

        Public Class DisplayList
            Inherits DisplayItemBase(Of Schema.View.CustomerCodeAccountHistory)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' GuidDataType variant with ForExistingRecords, the same call pattern as the other
                ' history and funding lists.
                MyBase.Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                ' The site limit must follow the base fill, as in BillingCustomerCode.DisplayList;
                ' it names this view's SiteGUID column.
                displaySchema.SetLimitBySite(SchemaRef.ViewFieldItem(Schema.View.CustomerCodeAccountHistory.Fields.SiteGUID), False, False) 'Cairs  1494
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' Not keyed by a parent column, so the list spans all customer codes the view
                    ' returns.
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Ascending Customer_Code sort, shared by all the history, funding and
                    ' active-account lists.
                    Return {SchemaRef.Fn(Schema.View.CustomerCodeAccountHistory.Fields.Customer_Code)}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return True
                End Get
            End Property
        End Class
    End Class

    ''' <summary>
    ''' A single list over the CustomerCodeActiveAccounts view.
    ''' </summary>
    Public Class CustomerCodeActiveAccounts
        Inherits DisplayClassBase

        Public Class DisplayList
            Inherits DisplayItemBase(Of Schema.View.CustomerCodeActiveAccounts)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' Unlike the account history list, this Fill adds no SetLimitBySite call, so no
                ' site column limit is set here.
                MyBase.Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    Return {SchemaRef.Fn(Schema.View.CustomerCodeActiveAccounts.Fields.Customer_Code)}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return True
                End Get
            End Property
        End Class
    End Class


    ''' <summary>
    ''' Two items over the CustomerCodeFunding view: DisplayList adds a site limit and has no parent
    ''' column, while DisplayListGuid has no site limit and uses the view's GUID as its parent
    ''' column.
    ''' </summary>
    Public Class CustomerCodeEnhancedFunding
        Inherits DisplayClassBase

        Public Class DisplayList
            Inherits DisplayItemBase(Of Schema.View.CustomerCodeFunding)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    ' Returns a literal key string rather than a shared key constant;
                    ' DisplayListGuid returns the identical string, so editing one literal without
                    ' the other breaks that match.
                    Return "CustomerCodeEnhancedFunding.List"
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' Same base fill call as DisplayListGuid; only the site limit that follows
                ' differs.
                MyBase.Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                ' Limits by the funding view's SiteGUID column after the base fill, with both
                ' flags False.
                displaySchema.SetLimitBySite(SchemaRef.ViewFieldItem(Schema.View.CustomerCodeFunding.Fields.SiteGUID), False, False) 'Cairs  1494
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    Return {SchemaRef.Fn(Schema.View.CustomerCodeFunding.Fields.Customer_Code)}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return True
                End Get
            End Property
        End Class
        ''' <summary>
        ''' Same view, key string, fill helper, sort and SkipFillSchema as DisplayList; it differs
        ''' only in its parent column and in having no site limit.
        ''' </summary>
        Public Class DisplayListGuid
            Inherits DisplayItemBase(Of Schema.View.CustomerCodeFunding)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    ' Identical to DisplayList's key string, so the key alone does not separate
                    ' these two classes.
                    Return "CustomerCodeEnhancedFunding.List"
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                MyBase.Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' Uses the row's own GUID column as the parent column, unlike DisplayList,
                    ' which returns an empty name.
                    Return SchemaRef.Fn(Schema.View.CustomerCodeFunding.Fields.GUID)
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    Return {SchemaRef.Fn(Schema.View.CustomerCodeFunding.Fields.Customer_Code)}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return True
                End Get
            End Property
        End Class
    End Class


    ''' <summary>
    ''' This is no schema view for cairs 4524 Column base class
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CustomerCodeEnhancedAccountHistory
        Inherits DisplayClassBase

        Public Class DisplayList
            Inherits DisplayItemBase(Of Schema.View.CustomerCodeEnhancedAccountHistory)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' Same view type as BillingCustomerCode.DisplayList, but with no SetLimitBySite
                ' call after the base fill.
                MyBase.Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' Empty parent column, as in the other history lists.
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    Return {SchemaRef.Fn(Schema.View.CustomerCodeEnhancedAccountHistory.Fields.Customer_Code)}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return True
                End Get
            End Property
        End Class
    End Class
    ''' <summary>
    ''' This is no schema view for cairs 4526 Column base class
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CustomerCodeEnhancedAccountOrg
        Inherits DisplayClassBase

        Public Class DisplayList
            Inherits DisplayItemBase(Of Schema.View.CustomerCodeEnhancedAccountOrg)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                MyBase.Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                ' Limits by this view's SiteGUID column after the base fill, the same two-step
                ' pattern as the history and funding lists.
                displaySchema.SetLimitBySite(SchemaRef.ViewFieldItem(Schema.View.CustomerCodeEnhancedAccountOrg.Fields.SiteGUID), False, False) 'Cairs 6687
            End Sub
            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    Return {SchemaRef.Fn(Schema.View.CustomerCodeEnhancedAccountOrg.Fields.Customer_Code)}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return True
                End Get
            End Property
        End Class
    End Class

    ''' <summary>
    ''' A single list over the BilledAssignment table that builds its field options explicitly
    ''' instead of calling a SkipGuid helper.
    ''' </summary>
    Public Class BilledAssignmentUnassignedCustomerCode
        Inherits DisplayClassBase

        Public Class DisplayList
            Inherits DisplayItemBase(Of Schema.BilledAssignment)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' Holds the per-field options, keyed by SchemaRef.Fn field names, for the three
                ' item fields below.
                Dim dFields As New Dictionary(Of String, Display.Interfaces.DisplayItemBase.CustomListFieldOptions)
                ' One options instance is created and then stored under three keys, so all three
                ' entries refer to the same object and any change to it applies to every one.
                Dim crofields As Display.Interfaces.DisplayItemBase.CustomListFieldOptions = Interfaces.DisplayItemBase.CustomListFieldOptions.NewReadOnlyForExisting()
                ' Adding a second field with the same name would make Dictionary.Add throw, so
                ' each field name appears once.
                dFields.Add(SchemaRef.Fn(Schema.BilledAssignment.Fields.Item_Number_or_Name), crofields)
                dFields.Add(SchemaRef.Fn(Schema.BilledAssignment.Fields.Item_Type), crofields)
                dFields.Add(SchemaRef.Fn(Schema.BilledAssignment.Fields.Delete_Date), crofields)
                ' Uses the Fill_CustomList overload that takes a visibility value, a read-only
                ' mode and a flag, passing Visibility.FalseValue, ForExistingRecords and True, and
                ' then dFields for the three named fields.
                Fill_CustomList(displaySchema, displayKey, Schema.BaseDisplayCustomization.Visibility.FalseValue, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, True, dFields)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' Not keyed by a parent column.
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Ascending Item_Number_or_Name, one of the three fields given options in
                    ' Fill.
                    Return {SchemaRef.Fn(Schema.BilledAssignment.Fields.Item_Number_or_Name)}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return True
                End Get
            End Property
        End Class
    End Class

    ''' <summary>
    ''' Two report lists keyed by customer code: billing-run summaries and TCO relationships, each
    ''' with its own key constant.
    ''' </summary>
    Public Class EnhancedCustomerCodeReport
        Inherits DisplayClassBase

        Public Class DisplayListBillingSummary
            Inherits DisplayItemBase(Of Schema.View.BillingRunSummaryMenu)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    ' Uses the ListBillingSummary key rather than List, so it cannot be confused
                    ' with other List items.
                    Return ListBillingSummary
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' Read-only for existing records, while the TCO relationship list below passes
                ' Editable.
                MyBase.Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' Keys summary rows by the view's CustomerCodeGUID.
                    Return SchemaRef.Fn(Schema.View.BillingRunSummaryMenu.Fields.CustomerCodeGUID)
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Ascending Fiscal_Year_Name first, then latest Completion_Date within each
                    ' year. Two runs in the same fiscal year appear with the later completion
                    ' first, and the fiscal year names themselves sort as text.
                    Return {SchemaRef.Fn(Schema.View.BillingRunSummaryMenu.Fields.Fiscal_Year_Name), SchemaRef.Fn(Schema.View.BillingRunSummaryMenu.Fields.Completion_Date) + " DESC"}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return True
                End Get
            End Property
        End Class

        Public Class DisplayListTCORelationship
            Inherits DisplayItemBase(Of Schema.View.CustomerCodeTCORelationship)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    ' ListTCORelationship key, separate from ListBillingSummary within the same
                    ' group.
                    Return ListTCORelationship
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' Editable mode on a view-based list, unlike most other view lists here.
                MyBase.Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' Keys relationship rows by the view's CustomerCodeGUID.
                    Return SchemaRef.Fn(Schema.View.CustomerCodeTCORelationship.Fields.CustomerCodeGUID)
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Three keys: First_Name, then Last_Name, then SubscriberGUID, which separates
                    ' rows that share both names.
                    Return {SchemaRef.Fn(Schema.View.CustomerCodeTCORelationship.Fields.First_Name), SchemaRef.Fn(Schema.View.CustomerCodeTCORelationship.Fields.Last_Name), SchemaRef.Fn(Schema.View.CustomerCodeTCORelationship.Fields.SubscriberGUID)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return True
                End Get
            End Property
        End Class
    End Class
    ''' <summary>
    ''' Both items bind to the TCOCustomerCodeAssoc table and both sort on TCOGUID.
    ''' </summary>
    Public Class CustomerCodeTCOAssoc
        Inherits DisplayClassBase
        Public Class DisplayInsertUpdate
            Inherits DisplayItemBase(Of Schema.TCOCustomerCodeAssoc)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' Editable, matching the list item of this group.
                MyBase.Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' TCOGUID sort, shared with the list item.
                    Return {SchemaRef.Fn(Schema.TCOCustomerCodeAssoc.Fields.TCOGUID)}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

        Public Class DisplayList
            Inherits DisplayItemBase(Of Schema.TCOCustomerCodeAssoc)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                MyBase.Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' Keys the association list by CustomerCodeGUID.
                    Return SchemaRef.Fn(Schema.TCOCustomerCodeAssoc.Fields.CustomerCodeGUID)
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    Return {SchemaRef.Fn(Schema.TCOCustomerCodeAssoc.Fields.TCOGUID)}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class
    End Class
    ''' <summary>
    ''' Both items bind to the CustomerCodeEmailSendTo table, are Editable and sort by Send_To_Type.
    ''' </summary>
    Public Class CustomerCodeEmailSendTo
        Inherits DisplayClassBase
        Public Class DisplayInsertUpdate
            Inherits DisplayItemBase(Of Schema.CustomerCodeEmailSendTo)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                MyBase.Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Ascending Send_To_Type groups recipients of the same type together.
                    Return {SchemaRef.Fn(Schema.CustomerCodeEmailSendTo.Fields.Send_To_Type)}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

        Public Class DisplayList
            Inherits DisplayItemBase(Of Schema.CustomerCodeEmailSendTo)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                MyBase.Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' Keys recipients by the table's CustomerCodeGUID.
                    Return SchemaRef.Fn(Schema.CustomerCodeEmailSendTo.Fields.CustomerCodeGUID)
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    Return {SchemaRef.Fn(Schema.CustomerCodeEmailSendTo.Fields.Send_To_Type)}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class
    End Class

    ''' <summary>
    ''' Insert/update uses the Hardware table and the list uses the HardwareSimpleList view.
    ''' </summary>
    Public Class Hardware
        Inherits DisplayClassBase
        Public Class DisplayInsertUpdate
            Inherits DisplayItemBase(Of Schema.Hardware)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                MyBase.Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' GUID-only sort, as in the other insert/update items.
                    Return {SchemaRef.Fn(Schema.Hardware.Fields.GUID)}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

        ''' <summary>
        ''' Overrides only DisplayKey; Fill, OrderByFields, SkipFillSchema and ParentGUIDFieldName
        ''' come from DisplayItemBase unchanged.
        ''' </summary>
        Public Class DisplayList
            Inherits DisplayItemBase(Of Schema.View.HardwareSimpleList)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property

        End Class
    End Class

End Class
End Namespace
