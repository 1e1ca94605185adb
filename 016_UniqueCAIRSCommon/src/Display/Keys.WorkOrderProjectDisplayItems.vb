' Defines how record types and views in the work-project area are shown and edited, one nested
' class per screen, each tied to a table or view through the type given to DisplayItemBase. Each
' class returns a display key and fills the DisplaySchemaData it is handed, by calling one of the
' inherited Fill_ helpers with visibility and read-only settings. Every Fill override calls its
' helper first, and only then adds organization, site, account or ownership limits or sets flags
' on the same displaySchema. Sort order comes back as an array of column names from SchemaRef,
' with " DESC" appended where newest-first is wanted. The classes keep no fields, so all of their
' behaviour lives in these overrides.
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.Interfaces
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Common.Display.Interfaces

Namespace Display

    Partial Public Class Keys


#Region " WorkOrderProject "
        Partial Public Class WorkOrderProject
            Inherits DisplayClassBase


            'this one is used when inserting or updating a work project
            Public Class DisplayInsertUpdate
                Inherits DisplayItemBase(Of WorkProject)

                ''' <summary>
                ''' Does no work; the class has no fields to set up, so any instance behaves the
                ''' same as any other.
                ''' </summary>
                Public Sub New()
                End Sub

                ''' <summary>
                ''' The key is one of the shared names rather than a per-class value.
                ''' </summary>
                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        ' InsertUpdate is the same key returned by the insert/update classes for
                        ' resource approvals, land radios, service manager configuration and
                        ' service manager status, so those classes differ by their enclosing class
                        ' and by the record type passed to DisplayItemBase, not by this string.
                        Return InsertUpdate
                    End Get
                End Property


                Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                    ' Uses the field variant of the fill helper with IsReadonly.Editable, whereas
                    ' the WorkProject list classes below use the data-type variant.
                    Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
                    ' Assigned after the fill helper call, so any value that call leaves in
                    ' OverrideProfileLimitByFilters is replaced with True; no other class in this
                    ' file sets this flag.
                    displaySchema.OverrideProfileLimitByFilters = True
                End Sub


                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        ' One sort term: the Project_Open_Date column name from SchemaRef.Fn
                        ' followed by " DESC", so the most recently opened projects come first.
                        ' The same term is used by DisplayListSummarySP further down.
                        Return New String() {SchemaRef.Fn(WorkProject.Fields.Project_Open_Date, False) & " DESC"}
                    End Get
                End Property


                ''' <summary>
                ''' Returns False, unlike WorkOrderProject.DisplayList, which returns True.
                ''' </summary>
                Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                    Get
                        Return False
                    End Get
                End Property


                ''' <summary>
                ''' Builds a new dictionary on every call, keyed by the column names SchemaRef.Fn
                ''' gives for 27 WorkProject fields (account, building, site, switch, subscriber,
                ''' organization and TCO identifiers, contact details, description, notes, and the
                ''' five General_Order_Date and ten General_Order_Miscellaneous fields).
                ''' </summary>
                Public Overrides Function GetAutoFillFields() As System.Collections.Generic.Dictionary(Of String, AutoFillField)
                    Dim autofillflds As New System.Collections.Generic.Dictionary(Of String, AutoFillField)
                    ' A single AutoFillField made with FillOption.Always and False, used as the
                    ' value for every key added below.
                    Dim afC As New AutoFillField(AutoFillField.FillOption.Always, False)
                    ' Dictionary.Add throws an ArgumentException when the key is already present,
                    ' so each field added here must yield a distinct name from SchemaRef.Fn;
                    ' listing a column twice fails at runtime instead of being ignored.
                    autofillflds.Add(SchemaRef.Fn(WorkProject.Fields.AccountGUID, False), afC)
                    autofillflds.Add(SchemaRef.Fn(WorkProject.Fields.Alternate_Project_Name, False), afC)
                    autofillflds.Add(SchemaRef.Fn(WorkProject.Fields.BuildingGUID, False), afC)
                    autofillflds.Add(SchemaRef.Fn(WorkProject.Fields.Contact_Name, False), afC)
                    autofillflds.Add(SchemaRef.Fn(WorkProject.Fields.Contact_Phone, False), afC)
                    autofillflds.Add(SchemaRef.Fn(WorkProject.Fields.Description, False), afC)
                    autofillflds.Add(SchemaRef.Fn(WorkProject.Fields.General_Order_Date_1, False), afC)
                    autofillflds.Add(SchemaRef.Fn(WorkProject.Fields.General_Order_Date_2, False), afC)
                    autofillflds.Add(SchemaRef.Fn(WorkProject.Fields.General_Order_Date_3, False), afC)
                    autofillflds.Add(SchemaRef.Fn(WorkProject.Fields.General_Order_Date_4, False), afC)
                    autofillflds.Add(SchemaRef.Fn(WorkProject.Fields.General_Order_Date_5, False), afC)
                    autofillflds.Add(SchemaRef.Fn(WorkProject.Fields.General_Order_Miscellaneous_1, False), afC)
                    autofillflds.Add(SchemaRef.Fn(WorkProject.Fields.General_Order_Miscellaneous_2, False), afC)
                    autofillflds.Add(SchemaRef.Fn(WorkProject.Fields.General_Order_Miscellaneous_3, False), afC)
                    autofillflds.Add(SchemaRef.Fn(WorkProject.Fields.General_Order_Miscellaneous_4, False), afC)
                    autofillflds.Add(SchemaRef.Fn(WorkProject.Fields.General_Order_Miscellaneous_5, False), afC)
                    autofillflds.Add(SchemaRef.Fn(WorkProject.Fields.General_Order_Miscellaneous_6, False), afC)
                    autofillflds.Add(SchemaRef.Fn(WorkProject.Fields.General_Order_Miscellaneous_7, False), afC)
                    autofillflds.Add(SchemaRef.Fn(WorkProject.Fields.General_Order_Miscellaneous_8, False), afC)
                    autofillflds.Add(SchemaRef.Fn(WorkProject.Fields.General_Order_Miscellaneous_9, False), afC)
                    autofillflds.Add(SchemaRef.Fn(WorkProject.Fields.General_Order_Miscellaneous_10, False), afC)
                    autofillflds.Add(SchemaRef.Fn(WorkProject.Fields.Notes, False), afC)
                    autofillflds.Add(SchemaRef.Fn(WorkProject.Fields.OrganizationGUID, False), afC)
                    autofillflds.Add(SchemaRef.Fn(WorkProject.Fields.SiteGUID, False), afC)
                    autofillflds.Add(SchemaRef.Fn(WorkProject.Fields.SubscriberGUID, False), afC)
                    autofillflds.Add(SchemaRef.Fn(WorkProject.Fields.SwitchGUID, False), afC)
                    autofillflds.Add(SchemaRef.Fn(WorkProject.Fields.TCOGuid, False), afC)


                    ' A fresh dictionary is returned on each call, so a caller that adds or
                    ' removes entries does not change what the next call returns.
                    Return autofillflds
                End Function

            End Class

            'this one is used for the list by project function
            Public Class DisplayList
                Inherits DisplayItemBase(Of View.WorkProjectFullApprovalStatus)

                Public Sub New()
                End Sub

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        ' List is also the key of the resource-approval, land-radio,
                        ' land-radio-type, service manager configuration and off-time list
                        ' classes.
                        Return List
                    End Get
                End Property


                Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                    ' Data-type variant of the fill helper with Editable. Limits are applied only
                    ' after it returns.
                    Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
                    ' Limits rows by the view's OrganizationGUID column, then by SiteGUID. The
                    ' site call passes False, True, the same pair every site limit in this file
                    ' uses except the safety-stock list, which passes True, True.
                    displaySchema.SetLimitByOrg(SchemaRef.ViewFieldItem(View.WorkProjectFullApprovalStatus.Fields.OrganizationGUID))
                    displaySchema.SetLimitBySite(SchemaRef.ViewFieldItem(View.WorkProjectFullApprovalStatus.Fields.SiteGUID), False, True)
                End Sub


                Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                    Get
                        ' An empty string names no parent GUID column. This differs from
                        ' DisplaySelectForWorkOrder and the two service-manager classes at the
                        ' end, which return a column name here.
                        Return String.Empty
                    End Get
                End Property


                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        ' Sorts by the view's Open_Date column, newest first.
                        Return New String() {SchemaRef.Fn(WorkProjectFullApprovalStatus.Fields.Open_Date, False) & " DESC"}
                    End Get
                End Property


                Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                    Get
                        ' Returns True. DisplayListSummary fills from the same view type with the
                        ' same helper and limits, yet returns False, so this property is one of
                        ' the two things that separate the classes.
                        Return True
                    End Get
                End Property

            End Class

            'this one is used for the list of components for the project function
            Public Class DisplayListComponents
                Inherits DisplayItemBase(Of View.WorkProjectFullApprovalStatusComponents)

                Public Sub New()
                End Sub

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return ListComponents
                    End Get
                End Property


                Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                    ' fnsW is the explicit list of column names handed to Fill_CustomList. Six
                    ' names are added, all taken from the components view's Fields through
                    ' SchemaRef.Fn.
                    Dim fnsW As New List(Of String)
                    'make small, using custom list and studying which fields are actually used on screen.
                    'if the field is visible then make it editable. There will be no inline editing done on these fields
                    'before display in grid so make all editable for read but not write
                    'the below fields are needed for the data entry screen
                    fnsW.Add(SchemaRef.Fn(WorkProjectFullApprovalStatusComponents.Fields.ComponentType, False))
                    fnsW.Add(SchemaRef.Fn(WorkProjectFullApprovalStatusComponents.Fields.SubscriberGUID, False))
                    fnsW.Add(SchemaRef.Fn(WorkProjectFullApprovalStatusComponents.Fields.BuildingGUID, False))
                    fnsW.Add(SchemaRef.Fn(WorkProjectFullApprovalStatusComponents.Fields.SiteGUID, False))
                    fnsW.Add(SchemaRef.Fn(WorkProjectFullApprovalStatusComponents.Fields.OrganizationGUID, False))
                    'the below is needed when the form cache logic is used (search for the call to FormKeys())
                    fnsW.Add(SchemaRef.Fn(WorkProjectFullApprovalStatusComponents.Fields.ResourceManagerGUID, False))

                    ' The visibility (FalseValue) and read-only (Editable) settings are passed
                    ' once for the whole fnsW list rather than per field, unlike the
                    ' dictionary-based Fill_CustomList calls later in the file. The names keep the
                    ' order of the Add calls above.
                    Fill_CustomList(displaySchema, displayKey, fnsW, BaseDisplayCustomization.Visibility.FalseValue, BaseDisplayCustomization.IsReadonly.Editable)
                    ' The organization and site limits use the same component view columns that
                    ' were placed in fnsW above.
                    displaySchema.SetLimitByOrg(SchemaRef.ViewFieldItem(WorkProjectFullApprovalStatusComponents.Fields.OrganizationGUID))
                    displaySchema.SetLimitBySite(SchemaRef.ViewFieldItem(WorkProjectFullApprovalStatusComponents.Fields.SiteGUID), False, True)
                End Sub


                Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                    Get
                        Return String.Empty
                    End Get
                End Property


                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        ' Newest-first by the components view's Open_Date, matching the project
                        ' list's sort.
                        Return New String() {SchemaRef.Fn(WorkProjectFullApprovalStatusComponents.Fields.Open_Date, False) & " DESC"}
                    End Get
                End Property


                Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                    Get
                        ' Returns False, unlike the project list over the parent view.
                        Return False
                    End Get
                End Property

            End Class

            'this one is used for the list of TCOs for the project function
            Public Class DisplayListTCO
                Inherits DisplayItemBase(Of View.WorkProjectFullApprovalStatusTCO)

                Public Sub New()
                End Sub

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return ListTCO
                    End Get
                End Property


                Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                    ' Built like the components list but from the TCO view with four names.
                    ' OrderGUID takes the place that ResourceManagerGUID has there as the name the
                    ' existing comment ties to the form cache.
                    Dim fnsW As New List(Of String)
                    'make small, using custom list and studying which fields are actually used on screen.
                    'if the field is visible then make it editable. There will be no inline editing done on these fields
                    'before display in grid so make all editable for read but not write
                    'the below fields are needed for the data entry screen
                    fnsW.Add(SchemaRef.Fn(WorkProjectFullApprovalStatusTCO.Fields.SubscriberGUID, False))
                    'the below is needed when the form cache logic is used (search for the call to FormKeys())
                    fnsW.Add(SchemaRef.Fn(WorkProjectFullApprovalStatusTCO.Fields.OrderGUID, False))
                    fnsW.Add(SchemaRef.Fn(WorkProjectFullApprovalStatusTCO.Fields.SiteGUID, False))
                    fnsW.Add(SchemaRef.Fn(WorkProjectFullApprovalStatusTCO.Fields.OrganizationGUID, False))

                    ' Same enum arguments as the components list, applied to the four names in
                    ' fnsW.
                    Fill_CustomList(displaySchema, displayKey, fnsW, BaseDisplayCustomization.Visibility.FalseValue, BaseDisplayCustomization.IsReadonly.Editable)
                    ' Besides the organization and site limits shared with the other project
                    ' lists, this view also gets an ownership limit built from two of its own
                    ' columns, SubscriberGUID and TCOGuid. This is the only SetLimitByOwnership
                    ' call in the file.
                    displaySchema.SetLimitByOwnership(SchemaRef.ViewFieldItem(WorkProjectFullApprovalStatusTCO.Fields.SubscriberGUID), _
                                                      SchemaRef.ViewFieldItem(WorkProjectFullApprovalStatusTCO.Fields.TCOGuid))
                    displaySchema.SetLimitByOrg(SchemaRef.ViewFieldItem(WorkProjectFullApprovalStatusTCO.Fields.OrganizationGUID))
                    displaySchema.SetLimitBySite(SchemaRef.ViewFieldItem(WorkProjectFullApprovalStatusTCO.Fields.SiteGUID), False, True)
                End Sub


                Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                    Get
                        Return String.Empty
                    End Get
                End Property


                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        ' Newest-first by the TCO view's Open_Date.
                        Return New String() {SchemaRef.Fn(WorkProjectFullApprovalStatusTCO.Fields.Open_Date, False) & " DESC"}
                    End Get
                End Property


                Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                    Get
                        Return False
                    End Get
                End Property

            End Class

        End Class
#End Region


#Region " WorkOrderProjectResourceApproval "

        Partial Public Class WorkOrderProjectResourceApproval
            Inherits DisplayClassBase

            ''' <summary>
            ''' Insert/update screen for WorkProjectRMApproval records. Its Fill only calls the
            ''' field variant of the fill helper with Editable and adds no organization or site
            ''' limits.
            ''' </summary>
            Public Class DisplayInsertUpdate
                Inherits DisplayItemBase(Of WorkProjectRMApproval)

                Public Sub New()
                End Sub

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return InsertUpdate
                    End Get
                End Property


                Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                    Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
                End Sub


                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        ' The only sort term is the GUID column, ascending because no " DESC" is
                        ' appended, so rows are ordered by identifier value rather than by any
                        ' date.
                        Return New String() {SchemaRef.Fn(Schema.WorkProjectRMApproval.Fields.GUID, False)}
                    End Get
                End Property


                Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                    Get
                        Return False
                    End Get
                End Property
            End Class

            'this one is used for the list of resource approvals for a work package
            Public Class DisplayList
                Inherits DisplayItemBase(Of View.WorkPackageRMApprovalDetailList)

                Public Sub New()
                End Sub

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return List
                    End Get
                End Property


                Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                    ' No organization, site or account limit follows the fill, unlike the
                    ' work-project lists in this file.
                    Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
                End Sub


                Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                    Get
                        Return String.Empty
                    End Get
                End Property


                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        ' The sort term is the Review_Date field name followed by " DESC". This is
                        ' the one call in the file that passes Fn only the field, so whatever that
                        ' overload does by default applies.
                        Return New String() {SchemaRef.Fn(Schema.WorkProjectRMApproval.Fields.Review_Date) & " DESC"}
                    End Get
                End Property


                Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                    Get
                        ' Returns True, as the other plain list classes over views do.
                        Return True
                    End Get
                End Property

            End Class
            'this one is used for the list of work projects and their resource approvals
            Public Class DisplayListSummary
                Inherits DisplayItemBase(Of View.WorkProjectFullApprovalStatus)

                Public Sub New()
                End Sub

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        ' ListSummary is returned only here; the summary screen is told apart from
                        ' WorkOrderProject.DisplayList by this key even though both use
                        ' WorkProjectFullApprovalStatus.
                        Return ListSummary
                    End Get
                End Property


                Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                    ' Same fill helper and the same organization-then-site limits as
                    ' WorkOrderProject.DisplayList over the same view type.
                    Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
                    displaySchema.SetLimitByOrg(SchemaRef.ViewFieldItem(View.WorkProjectFullApprovalStatus.Fields.OrganizationGUID))
                    displaySchema.SetLimitBySite(SchemaRef.ViewFieldItem(View.WorkProjectFullApprovalStatus.Fields.SiteGUID), False, True)
                End Sub


                Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                    Get
                        Return String.Empty
                    End Get
                End Property


                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        ' Same newest-first Open_Date term as the project list over this view.
                        Return New String() {SchemaRef.Fn(WorkProjectFullApprovalStatus.Fields.Open_Date, False) & " DESC"}
                    End Get
                End Property


                Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                    Get
                        ' Returns False, while the project list over the same view returns True.
                        Return False
                    End Get
                End Property

            End Class

        End Class
#End Region

#Region " WorkOrderProjaectResourceApproval "

        Partial Public Class WorkOrderProjectResourceApproval
            Inherits DisplayClassBase

            'This one is used for the summary list of resource approvals
            Public Class DisplayListSummarySP
                Inherits DisplayItemBase(Of View.WorkProjectRMPendingApproval)

                Public Sub New()
                End Sub

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        ' ListSummarySP is returned only by this class.
                        Return ListSummarySP
                    End Get
                End Property


                Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                    ' cfgs maps view column names to per-field options. The loop below fills it
                    ' only with the GUID-typed columns.
                    Dim cfgs As New System.Collections.Generic.Dictionary(Of String, CustomListFieldOptions)
                    ' One options object (FalseValue, ForExistingRecords, True) is built once and
                    ' shared as the value of every GUID entry.
                    Dim cfgGuid As New CustomListFieldOptions(BaseDisplayCustomization.Visibility.FalseValue, BaseDisplayCustomization.IsReadonly.ForExistingRecords, True)
                    ' Walks every field SchemaRef reports for the view and keeps only those whose
                    ' DataType is exactly System.Guid.
                    For Each fld As DBField In SchemaRef.ViewFields
                        ' Is compares Type objects by reference, which matches only Guid itself,
                        ' so a field typed as Nullable(Of Guid) would not be added to cfgs.
                        If fld.DataType Is GetType(Guid) Then
                            ' Keyed by NameInView. Add throws if two fields report the same
                            ' NameInView, so the view's names must be unique.
                            cfgs.Add(fld.NameInView, cfgGuid)
                        End If
                    Next

                    ' Uses the overload that takes general settings (TrueValue,
                    ' ForExistingRecords, True) together with the cfgs dictionary, whose GUID
                    ' entries carry the hidden settings from cfgGuid.
                    Fill_CustomList(displaySchema, displayKey, BaseDisplayCustomization.Visibility.TrueValue, BaseDisplayCustomization.IsReadonly.ForExistingRecords, True, cfgs)
                    ' The limit columns are looked up through WorkProject.Fields. Site is limited
                    ' first, then organization, then account. This is the only SetLimitByAccount
                    ' call in the file.
                    displaySchema.SetLimitBySite(SchemaRef.ViewFieldItem(WorkProject.Fields.SiteGUID), False, True)
                    displaySchema.SetLimitByOrg(SchemaRef.ViewFieldItem(WorkProject.Fields.OrganizationGUID))
                    displaySchema.SetLimitByAccount(SchemaRef.ViewFieldItem(WorkProject.Fields.AccountGUID))
                End Sub


                Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                    Get
                        Return String.Empty
                    End Get
                End Property


                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        ' Sorts newest-first by the Project_Open_Date name, the same term
                        ' WorkOrderProject.DisplayInsertUpdate uses.
                        Return New String() {SchemaRef.Fn(WorkProject.Fields.Project_Open_Date, False) & " DESC"}
                    End Get
                End Property


                Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                    Get
                        Return False
                    End Get
                End Property

            End Class
        End Class

#End Region

#Region " EquipmentAndServiceSafetyStock "

        Partial Public Class EquipmentAndServiceSafetyStock
            Inherits DisplayClassBase

            'this one is used to display services or equipment below their safety stock level
            Public Class DisplayList(Of S As {View.BaseEquipmentAndServicesBelowSafetyStockLevel, New})
                Inherits DisplayItemBase(Of S)

                ''' <summary>
                ''' The New constraint on S requires the view type to have a public parameterless
                ''' constructor. S must also derive from
                ''' BaseEquipmentAndServicesBelowSafetyStockLevel, which is why the field names
                ''' below can come from that base view's Fields for any S.
                ''' </summary>
                Public Sub New()
                End Sub

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        ' Unlike every other class here, the key is not a fixed shared name but
                        ' SchemaRef.RelatedDisplayKey, read on each access.
                        Return SchemaRef.RelatedDisplayKey
                    End Get
                End Property


                Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                    ' Per-field overrides keyed by column name. Only two columns get them:
                    ' Is_Service_Type through the hidden, read-only-for-existing factory and
                    ' SiteGUID through the hidden factory.
                    Dim cflds As New System.Collections.Generic.Dictionary(Of String, CustomListFieldOptions)
                    cflds.Add(SchemaRef.Fn(BaseEquipmentAndServicesBelowSafetyStockLevel.Fields.Is_Service_Type, False), CustomListFieldOptions.NewHiddenReadOnlyForExisting)
                    cflds.Add(SchemaRef.Fn(BaseEquipmentAndServicesBelowSafetyStockLevel.Fields.SiteGUID, False), CustomListFieldOptions.NewHidden)

                    ' General settings TrueValue, ForExistingRecords and True are passed together
                    ' with the two overrides in cflds.
                    Fill_CustomList(displaySchema, displayKey, BaseDisplayCustomization.Visibility.TrueValue, BaseDisplayCustomization.IsReadonly.ForExistingRecords, True, cflds)
                    ' The only site limit in the file whose first flag is True; the rest pass
                    ' False, True.
                    displaySchema.SetLimitBySite(SchemaRef.ViewFieldItem(BaseEquipmentAndServicesBelowSafetyStockLevel.Fields.SiteGUID), True, True)
                    ' Sets the schema data's own SkipFillSchema flag to True after the fill, while
                    ' this class's SkipFillSchema property below returns False. The two are
                    ' separate values, and both are set by this class.
                    displaySchema.SkipFillSchema = True
                End Sub


                Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                    Get
                        Return String.Empty
                    End Get
                End Property


                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        ' Sorted ascending by Equipment_or_Service_Name, with no " DESC" appended.
                        Return New String() {SchemaRef.Fn(BaseEquipmentAndServicesBelowSafetyStockLevel.Fields.Equipment_or_Service_Name, False)}
                    End Get
                End Property


                Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                    Get
                        Return False
                    End Get
                End Property

            End Class
        End Class

#End Region

#Region " WorkProjectNote "

        Partial Public Class WorkProjectNote
            Inherits DisplayClassBase

            ''' <summary>
            ''' Note list over WorkProjectNoteList. Unlike the project lists it passes
            ''' ForExistingRecords instead of Editable and limits only by site, not by organization.
            ''' </summary>
            Public Class DisplayMenuList
                Inherits DisplayItemBase(Of View.WorkProjectNoteList)

                Public Sub New()
                End Sub

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return MenuList
                    End Get
                End Property


                Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                    Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                    displaySchema.SetLimitBySite(SchemaRef.ViewFieldItem(View.WorkProjectNoteList.Fields.SiteGUID), False, True)
                End Sub


                Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                    Get
                        Return String.Empty
                    End Get
                End Property


                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        ' Newest notes first, by Note_Date_and_Time.
                        Return New String() {SchemaRef.Fn(View.WorkProjectNoteList.Fields.Note_Date_and_Time, False) & " DESC"}
                    End Get
                End Property


                Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                    Get
                        Return True
                    End Get
                End Property

            End Class

        End Class

#End Region

#Region " LandRadio "

        Partial Public Class LandRadio
            Inherits DisplayClassBase

            ''' <summary>
            ''' Insert/update screen for LandRadio records. It uses the field variant of the fill
            ''' helper with Editable and sorts by GUID ascending.
            ''' </summary>
            Public Class DisplayInsertUpdate
                Inherits DisplayItemBase(Of Schema.LandRadio)

                Public Sub New()
                End Sub

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return InsertUpdate
                    End Get
                End Property


                Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                    Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
                End Sub


                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        Return New String() {SchemaRef.Fn(Schema.LandRadio.Fields.GUID, False)}
                    End Get
                End Property


                Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                    Get
                        Return False
                    End Get
                End Property

            End Class

            ''' <summary>
            ''' Read list over LandRadioSimpleList using ForExistingRecords, with no organization or
            ''' site limits.
            ''' </summary>
            Public Class DisplayList
                Inherits DisplayItemBase(Of View.LandRadioSimpleList)

                Public Sub New()
                End Sub

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return List
                    End Get
                End Property


                Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                    Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                End Sub


                Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                    Get
                        Return String.Empty
                    End Get
                End Property


                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        ' Uses FnLandRadio instead of Fn to get the Radio_Serial_Number name from
                        ' the LandRadio table's fields, sorted ascending.
                        Return New String() {SchemaRef.FnLandRadio(Schema.LandRadio.Fields.Radio_Serial_Number, False)}
                    End Get
                End Property


                Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                    Get
                        Return True
                    End Get
                End Property

            End Class
            ''' <summary>
            ''' Uses the same view as DisplayList above but passes Editable instead of
            ''' ForExistingRecords and names a parent column.
            ''' </summary>
            Public Class DisplaySelectForWorkOrder
                Inherits DisplayItemBase(Of Schema.View.LandRadioSimpleList)

                Public Sub New()
                End Sub

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return SelectForWorkOrder
                    End Get
                End Property

                Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                    Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                    Get
                        ' The parent column is the LandRadio GUID name from FnLandRadio, the same
                        ' name used as the sort term below.
                        Return SchemaRef.FnLandRadio(Schema.LandRadio.Fields.GUID, False)
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        Return New String() {SchemaRef.FnLandRadio(Schema.LandRadio.Fields.GUID, False)}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                    Get
                        Return True
                    End Get
                End Property

            End Class
        End Class

#End Region

#Region " LandRadioType "

        Partial Public Class LandRadioType
            Inherits DisplayClassBase

            ''' <summary>
            ''' Unlike most lists here it is based on the LandRadioType table type rather than a
            ''' view, and it uses the field variant of the fill helper with Editable.
            ''' </summary>
            Public Class DisplayList
                Inherits DisplayItemBase(Of Schema.LandRadioType)

                Public Sub New()
                End Sub

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return List
                    End Get
                End Property


                Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                    Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
                End Sub


                Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                    Get
                        Return String.Empty
                    End Get
                End Property


                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        ' Sorted ascending by Radio_Type.
                        Return New String() {SchemaRef.Fn(Schema.LandRadioType.Fields.Radio_Type, False)}
                    End Get
                End Property


                Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                    Get
                        Return False
                    End Get
                End Property

            End Class

        End Class

#End Region

#Region "Service Manager Configuration "

        Partial Public Class ServiceManagerConfiguration
            Inherits DisplayClassBase

            ' Add Update Delete
            Public Class DisplayInsertUpdate
                Inherits DisplayItemBase(Of Schema.ServiceManagerConfiguration)

                ' Default Constructor
                Public Sub New()
                End Sub

                ' Display Key
                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return InsertUpdate

                    End Get
                End Property

                ' Fill
                Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                    ' Only Service_Action_Name gets its own options, made read-only for existing
                    ' records through NewReadOnlyForExisting.
                    Dim customList As Dictionary(Of String, CustomListFieldOptions) = New Dictionary(Of String, CustomListFieldOptions)
                    customList.Add(SchemaRef.Fn(Schema.ServiceManagerConfiguration.Fields.Service_Action_Name, False), CustomListFieldOptions.NewReadOnlyForExisting)

                    ' This overload takes an options object, NewEditable, as the general setting,
                    ' instead of the separate visibility and read-only enums used by the other
                    ' Fill_CustomList calls in this file.
                    Fill_CustomList(displaySchema, displayKey, CustomListFieldOptions.NewEditable, customList)

                End Sub
                ' OrderByFields
                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        ' Ascending by Service_Action_Name, the column made read-only for existing
                        ' records above.
                        Return New String() {SchemaRef.Fn(Schema.ServiceManagerConfiguration.Fields.Service_Action_Name, False)}
                    End Get
                End Property
                ' skip Fill Schema
                Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                    Get
                        Return False

                    End Get
                End Property

            End Class

            'List
            Public Class DisplayList
                Inherits DisplayItemBase(Of View.ServiceManagerStatusView)

                ' Default Constructor
                Public Sub New()
                End Sub

                ' Dispaly Key
                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return List
                    End Get
                End Property

                ' Fill
                Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                    ' List over ServiceManagerStatusView using the field variant of the fill
                    ' helper with ForExistingRecords.
                    Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)

                End Sub

                ' parentGuidField See IParentField
                Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                    Get
                        Return String.Empty
                    End Get
                End Property

                ' OrderByFields
                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        ' Sorted by the view's Service_Action_Name, the same column the
                        ' configuration insert/update screen sorts by.
                        Return New String() {SchemaRef.Fn(View.ServiceManagerStatusView.Fields.Service_Action_Name, False)}
                    End Get
                End Property

                ' SkipFillSchema
                Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                    Get
                        Return True
                    End Get
                End Property


            End Class

        End Class
#End Region

#Region "Service Manager Status"


        Partial Public Class ServiceManagerStatus
            Inherits DisplayClassBase

            ' Add Update Delete
            Public Class DisplayInsertUpdate
                Inherits DisplayItemBase(Of Schema.ServiceManagerStatus)

                ' Default Constructor
                Public Sub New()

                End Sub

                ' parentGuid field See IParentField
                Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                    Get
                        ' Names ServiceManagerGUID as the parent column. The same column is the
                        ' only sort term below, so no ordering is given here among rows that share
                        ' a parent.
                        Return SchemaRef.Fn(Schema.ServiceManagerStatus.Fields.ServiceManagerGUID, False)
                    End Get
                End Property

                ' Dispaly Key
                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return InsertUpdate

                    End Get
                End Property

                ' Fill
                Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                    ' Field variant of the fill helper with ForExistingRecords, while the
                    ' configuration insert/update screen above uses NewEditable.
                    Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)

                End Sub
                ' OrderByFields
                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        Return New String() {SchemaRef.Fn(Schema.ServiceManagerStatus.Fields.ServiceManagerGUID, False)}
                    End Get
                End Property
                ' skip Fill Schema
                Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                    Get
                        Return False

                    End Get
                End Property

            End Class

        End Class
#End Region

#Region "Service Manager Off Time"

        Partial Public Class ServiceManagerOffTime
            Inherits DisplayClassBase

            Partial Public Class DisplayList
                Inherits DisplayItemBase(Of Schema.ServiceManagerOffTime)

                ' Default Constructor
                Public Sub New()
                End Sub


                ' Dispaly Key
                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return List

                    End Get
                End Property

                ' Fill
                Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                    ' Field variant of the fill helper with Editable.
                    Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)

                End Sub
                ' parentGuid field See IParentField
                Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                    Get
                        ' The parent column is ServiceGUID from the ServiceManagerOffTime fields.
                        Return SchemaRef.Fn(Schema.ServiceManagerOffTime.Fields.ServiceGUID, False)
                    End Get
                End Property

            End Class

        End Class


#End Region

    End Class

End Namespace
