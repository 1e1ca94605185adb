' Supplies per-screen display settings for phone-switch records, configured base sets, sites, site
' levels, subscriber orders, supervising managers, direct-account and customer-code associations,
' menu management and subscriber contacts, each as nested classes of partial Keys types. Every
' nested class inherits DisplayItemBase over one schema table or view and answers the same set of
' questions: which display key it serves, how its Fill call shapes the DisplaySchemaData, which
' field links rows to a parent, which fields order the rows, and whether SkipFillSchema is set.
' Fill either calls a base helper with a single read-only mode, or builds a dictionary of
' per-field CustomListFieldOptions and passes it to Fill_CustomList along with a default. Several
' classes reuse the same settings with only the key or base type changed.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Display.Defaults
Imports Unique.Framework

Namespace Display


  Partial Public Class Keys


#Region " AS5300Phone "
    Partial Public Class AS5300Phone
      Inherits DisplayClassBase

      ''' <summary>
      ''' Insert/update screen for AS5300 phone rows. It has no DisplayKey override, so the key
      ''' comes from DisplayItemBase. It also has no ParentGUIDFieldName override, unlike the list
      ''' classes below, which return an empty string.
      ''' </summary>
      Public Class DisplayInsertUpdate
        Inherits DisplayItemBase(Of Schema.AS5300Phone)
        ''' <summary>
        ''' Sets options field by field. Identity-like fields (switch, domain, type) become
        ''' read-only once a record exists. Site, organization, port, pickup group, the five misc
        ''' fields and publishing stay editable. Every field not named here gets the hidden,
        ''' read-only-for-existing default passed at the end.
        ''' </summary>
        Public Overrides Sub Fill(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
          ' Three option objects are created up front and shared across dictionary entries. Each
          ' entry that uses the same mode points to the same instance rather than a fresh one.
          Dim contentsHiddenReadOnlyForExisting = CustomListFieldOptions.NewHiddenReadOnlyForExisting
          Dim contentsReadOnlyForExisting = CustomListFieldOptions.NewReadOnlyForExisting
          Dim contentsEditable = CustomListFieldOptions.NewEditable
          Dim fields As New Dictionary(Of String, CustomListFieldOptions)
          ' Dictionary.Add throws on a duplicate key, so each field name may appear only once in
          ' this list.
          fields.Add(Fn(Schema.AS5300Phone.Fields.SwitchGUID), contentsReadOnlyForExisting)
          fields.Add(Fn(Schema.AS5300Phone.Fields.SiteGUID), contentsEditable)
          fields.Add(Fn(Schema.AS5300Phone.Fields.OrganizationGUID), contentsEditable)
          fields.Add(Fn(Schema.AS5300Phone.Fields.Domain), contentsReadOnlyForExisting)
          fields.Add(Fn(Schema.AS5300Phone.Fields.Type), contentsReadOnlyForExisting)
          fields.Add(Fn(Schema.AS5300Phone.Fields.AS5300_Port), contentsEditable)
          fields.Add(Fn(Schema.AS5300Phone.Fields.AS5300_Call_Pickup_Group), contentsEditable)
          fields.Add(Fn(Schema.AS5300Phone.Fields.AS5300_Misc_1), contentsEditable)
          fields.Add(Fn(Schema.AS5300Phone.Fields.AS5300_Misc_2), contentsEditable)
          fields.Add(Fn(Schema.AS5300Phone.Fields.AS5300_Misc_3), contentsEditable)
          fields.Add(Fn(Schema.AS5300Phone.Fields.AS5300_Misc_4), contentsEditable)
          fields.Add(Fn(Schema.AS5300Phone.Fields.AS5300_Misc_5), contentsEditable)
          fields.Add(Fn(Schema.AS5300Phone.Fields.Publishing), contentsEditable)
          ' The default comes before the dictionary. For example, User_Directory_Number is not
          ' listed, so it is governed by contentsHiddenReadOnlyForExisting.
          Fill_CustomList(displaySchema, displayKey, contentsHiddenReadOnlyForExisting, fields)
        End Sub
        ''' <summary>
        ''' Rows sort by directory number even though that field is not among the explicitly
        ''' configured ones above.
        ''' </summary>
        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            Return New String() {Fn(Schema.AS5300Phone.Fields.User_Directory_Number)}
          End Get
        End Property
        Public Overrides ReadOnly Property SkipFillSchema() As Boolean
          Get
            Return False
          End Get
        End Property
      End Class
      ''' <summary>
      ''' List screen for AS5300 phones. It reads from the AS5300MenuList view rather than the table
      ''' the insert/update screen uses, so its ordering field comes from the view's field set.
      ''' </summary>
      Public Class DisplayList
        Inherits DisplayItemBase(Of Schema.View.AS5300MenuList)
        ''' <summary>
        ''' List is resolved from the enclosing DisplayClassBase scope. The same name is used by the
        ''' other list classes in this file.
        ''' </summary>
        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            Return List
          End Get
        End Property
        ''' <summary>
        ''' No per-field dictionary here. The helper receives only the read-only mode,
        ''' ForExistingRecords, which the other AS5300 views below also use.
        ''' </summary>
        Public Overrides Sub Fill(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
          Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
        End Sub
        ''' <summary>
        ''' An empty string means no parent-link field for this list. The association lists further
        ''' down return a real field name instead.
        ''' </summary>
        Public Overrides ReadOnly Property ParentGUIDFieldName() As String
          Get
            Return String.Empty
          End Get
        End Property
        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            Return New String() {Fn(Schema.View.AS5300MenuList.Fields.User_Directory_Number)}
          End Get
        End Property
        Public Overrides ReadOnly Property SkipFillSchema() As Boolean
          Get
            Return True
          End Get
        End Property
      End Class
      ''' <summary>
      ''' Accounting view of AS5300 phones under its own key, ListAccountingView. Apart from the key
      ''' and the source view, its settings mirror the connectivity and equipment-service lists that
      ''' follow.
      ''' </summary>
      Public Class DisplayAccountingList
        Inherits DisplayItemBase(Of Schema.View.AS5300AccountingView)
        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            Return ListAccountingView
          End Get
        End Property
        Public Overrides Sub Fill(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
          Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
        End Sub
        Public Overrides ReadOnly Property ParentGUIDFieldName() As String
          Get
            Return String.Empty
          End Get
        End Property
        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            ' Ordering is by GUID first, with Directory_Number only breaking ties. For example,
            ' rows (G1, 200) and (G1, 100) come out as 100 then 200, and any row whose GUID sorts
            ' before G1 precedes both regardless of its number.
            Return New String() {Fn(Schema.View.AS5300AccountingView.Fields.GUID), Fn(Schema.View.AS5300AccountingView.Fields.Directory_Number)}
          End Get
        End Property
        Public Overrides ReadOnly Property SkipFillSchema() As Boolean
          Get
            Return True
          End Get
        End Property
      End Class
      ''' <summary>
      ''' Connectivity view of AS5300 phones. It has the same fill mode, empty parent field,
      ''' two-field ordering and SkipFillSchema value as the accounting list, differing only in key
      ''' and view.
      ''' </summary>
      Public Class DisplayConnectivityList
        Inherits DisplayItemBase(Of Schema.View.AS5300ConnectivityView)
        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            Return ListConnectivityView
          End Get
        End Property
        Public Overrides Sub Fill(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
          Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
        End Sub
        Public Overrides ReadOnly Property ParentGUIDFieldName() As String
          Get
            Return String.Empty
          End Get
        End Property
        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            Return New String() {Fn(Schema.View.AS5300ConnectivityView.Fields.GUID), Fn(Schema.View.AS5300ConnectivityView.Fields.Directory_Number)}
          End Get
        End Property
        Public Overrides ReadOnly Property SkipFillSchema() As Boolean
          Get
            Return True
          End Get
        End Property
      End Class
      ''' <summary>
      ''' Equipment-services view of AS5300 phones. It follows the same pattern as the accounting
      ''' and connectivity lists, with its own key constant.
      ''' </summary>
      Public Class DisplayEquipmentServiceList
        Inherits DisplayItemBase(Of Schema.View.AS5300EquipmentServicesView)
        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            Return ListEquipmentSerivcesView
          End Get
        End Property
        Public Overrides Sub Fill(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
          Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
        End Sub
        Public Overrides ReadOnly Property ParentGUIDFieldName() As String
          Get
            Return String.Empty
          End Get
        End Property
        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            Return New String() {Fn(Schema.View.AS5300EquipmentServicesView.Fields.GUID), Fn(Schema.View.AS5300EquipmentServicesView.Fields.Directory_Number)}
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


#Region " Configured Base Set "
    Partial Public Class ConfiguredBaseSet
      Inherits DisplayClassBase

      ''' <summary>
      ''' Insert/update screen built on the ConfiguredBaseSet view rather than a table. The list
      ''' screen below uses the same view.
      ''' </summary>
      Public Class DisplayInsertUpdate
        Inherits DisplayItemBase(Of View.ConfiguredBaseSet)
        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            Return InsertUpdate
          End Get
        End Property
        Public Overrides Sub Fill(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
          Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
        End Sub
        ''' <summary>
        ''' Returns Nothing instead of an empty array, so callers of OrderByFields must handle a
        ''' null result for both ConfiguredBaseSet screens.
        ''' </summary>
        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            Return Nothing
          End Get
        End Property
        Public Overrides ReadOnly Property SkipFillSchema() As Boolean
          Get
            Return False
          End Get
        End Property
      End Class
      ''' <summary>
      ''' List screen over the same view as the insert/update class. It differs only in key, the
      ''' empty parent field, and SkipFillSchema returning True.
      ''' </summary>
      Public Class DisplayList
        Inherits DisplayItemBase(Of View.ConfiguredBaseSet)
        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            Return List
          End Get
        End Property
        Public Overrides Sub Fill(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
          Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
        End Sub
        Public Overrides ReadOnly Property ParentGUIDFieldName() As String
          Get
            Return String.Empty
          End Get
        End Property
        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            Return Nothing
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


#Region " Site "
    Partial Public Class Site
      Inherits DisplayClassBase

      ''' <summary>
      ''' Insert/update screen for sites. Its default is visible and editable, some fields are
      ''' locked for existing records, and the site selection is limited after filling.
      ''' </summary>
      Public Class DisplayInsertUpdate
        Inherits DisplayItemBase(Of Schema.Site)
        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            Return InsertUpdate
          End Get
        End Property
        ''' <summary>
        ''' ParentGUID and Site_Level are always visible but become read-only for existing records.
        ''' Rax and Cxgrp are added as hidden entries only when the system setting is off. When it
        ''' is on they are absent from the dictionary and take the visible, editable default.
        ''' </summary>
        Public Overrides Sub Fill(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
          Dim override As New Dictionary(Of String, CustomListFieldOptions)
          ' The third constructor argument is True for every override in this method and also for
          ' the Fill_CustomList call below.
          override.Add(Fn(Schema.Site.Fields.ParentGUID), New CustomListFieldOptions(Schema.BaseDisplayCustomization.Visibility.TrueValue, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, True))
          override.Add(Fn(Schema.Site.Fields.Site_Level), New CustomListFieldOptions(Schema.BaseDisplayCustomization.Visibility.TrueValue, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, True))
          ' The setting is read on every Fill call rather than cached, so changing it affects the
          ' next fill without a restart of this class.
          If (Not CheckShouldEnableRaxAndCxGrpFields()) Then
            override.Add(Fn(Schema.Site.Fields.Rax), New CustomListFieldOptions(Schema.BaseDisplayCustomization.Visibility.FalseValue, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, True))
            override.Add(Fn(Schema.Site.Fields.Cxgrp), New CustomListFieldOptions(Schema.BaseDisplayCustomization.Visibility.FalseValue, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, True))
          End If
          ' This overload takes the default as separate visibility and read-only arguments, not as
          ' a CustomListFieldOptions object like the AS5300 and menu-management calls.
          Fill_CustomList(displaySchema, displayKey, Schema.BaseDisplayCustomization.Visibility.TrueValue, Schema.BaseDisplayCustomization.IsReadonly.Editable, True, override)
          ' Called after Fill_CustomList so it acts on the schema that call has just populated. It
          ' keys on the site GUID field reference from SchemaRef.
          displaySchema.SetLimitBySite(SchemaRef(Schema.Site.Fields.GUID), False, True)
        End Sub

        ''' <summary>
        ''' Reads one named boolean system setting, passing False as the second argument to
        ''' GetBoolean.
        ''' </summary>
        Private Function CheckShouldEnableRaxAndCxGrpFields() As Boolean
          Return SystemSetting.LoadStandard.GetBoolean("Enable RAX and CXGRP on site", False)
        End Function

        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            Return New String() {Fn(Schema.Site.Fields.Site)}
          End Get
        End Property
        Public Overrides ReadOnly Property SkipFillSchema() As Boolean
          Get
            Return False
          End Get
        End Property
      End Class

      ''' <summary>
      ''' List screen for sites. It reads the SiteInfoWithPath view rather than the Site table and
      ''' orders by Site_Name from that view. It keeps SkipFillSchema False, unlike most view-based
      ''' lists here.
      ''' </summary>
      Public Class DisplayList
        Inherits DisplayItemBase(Of Schema.View.SiteInfoWithPath)
        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            Return List
          End Get
        End Property
        Public Overrides Sub Fill(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
          Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
        End Sub
        Public Overrides ReadOnly Property ParentGUIDFieldName() As String
          Get
            Return String.Empty
          End Get
        End Property
        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            Return New String() {Fn(Schema.View.SiteInfoWithPath.Fields.Site_Name)}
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


#Region " Site Level "
    Partial Public Class SiteLevel
      Inherits DisplayClassBase

      ''' <summary>
      ''' Insert/update screen for site levels. It fills with the GUID-field helper in Editable mode
      ''' and orders by level number.
      ''' </summary>
      Public Class DisplayInsertUpdate
        Inherits DisplayItemBase(Of Schema.SiteLevel)
        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            Return InsertUpdate
          End Get
        End Property
        ''' <summary>
        ''' Uses Editable here, whereas the site-level list below passes ForExistingRecords. The two
        ''' screens differ only in this mode, the list's key and its empty parent field.
        ''' </summary>
        Public Overrides Sub Fill(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
          Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
        End Sub
        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            Return New String() {Fn(Schema.SiteLevel.Fields.Level_Number)}
          End Get
        End Property
        Public Overrides ReadOnly Property SkipFillSchema() As Boolean
          Get
            Return False
          End Get
        End Property
      End Class
      ''' <summary>
      ''' List screen for site levels, sharing the table and Level_Number ordering of the
      ''' insert/update screen.
      ''' </summary>
      Public Class DisplayList
        Inherits DisplayItemBase(Of Schema.SiteLevel)
        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            Return List
          End Get
        End Property
        Public Overrides Sub Fill(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
          Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
        End Sub
        Public Overrides ReadOnly Property ParentGUIDFieldName() As String
          Get
            Return String.Empty
          End Get
        End Property
        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            Return New String() {Fn(Schema.SiteLevel.Fields.Level_Number)}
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


#Region " SubscriberOrder "

    Partial Public Class SubscriberOrder
      Inherits DisplayClassBase

      ''' <summary>
      ''' Work-order selection screen under the SubscriberOrder keys. It reads subscriber billing
      ''' accounts from a view and sorts them by user name.
      ''' </summary>
      Public Class DisplayWorkOrderSelect
        Inherits DisplayItemBase(Of Schema.View.SubscriberBillingAccountView)
        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            Return WorkOrderSelect
          End Get
        End Property
        Public Overrides Sub Fill(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
          Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
        End Sub
        Public Overrides ReadOnly Property ParentGUIDFieldName() As String
          Get
            Return String.Empty
          End Get
        End Property
        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            Return New String() {Fn(Schema.View.SubscriberBillingAccountView.Fields.User_Name)}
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


#Region " Supervising Manager "
    Partial Public Class SupervisingManager
      Inherits DisplayClassBase

      ''' <summary>
      ''' Insert/update screen for supervising managers. It is editable throughout via the
      ''' GUID-field helper and sorted by manager name.
      ''' </summary>
      Public Class DisplayInsertUpdate
        Inherits DisplayItemBase(Of Schema.SupervisingManager)
        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            Return InsertUpdate
          End Get
        End Property
        Public Overrides Sub Fill(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
          Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
        End Sub
        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            Return New String() {Fn(Schema.SupervisingManager.Fields.Supervising_Manager_Name)}
          End Get
        End Property
        Public Overrides ReadOnly Property SkipFillSchema() As Boolean
          Get
            Return False
          End Get
        End Property
      End Class
      ''' <summary>
      ''' List screen for supervising managers. Its fill and ordering are identical to the
      ''' insert/update screen; only the key and the empty parent field differ.
      ''' </summary>
      Public Class DisplayList
        Inherits DisplayItemBase(Of Schema.SupervisingManager)
        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            Return List
          End Get
        End Property
        Public Overrides Sub Fill(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
          Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
        End Sub
        Public Overrides ReadOnly Property ParentGUIDFieldName() As String
          Get
            Return String.Empty
          End Get
        End Property
        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            Return New String() {Fn(Schema.SupervisingManager.Fields.Supervising_Manager_Name)}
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


#Region " Direct Account > Account Association "
    Partial Public Class TCOAccountAssociation
      Inherits DisplayClassBase

      ''' <summary>
      ''' Lists the direct-account associations of one TCO record. Its rows are tied to the parent
      ''' through TCOGUID.
      ''' </summary>
      Public Class DisplayList
        Inherits DisplayItemBase(Of Schema.TCODirectAccountAssoc)
        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            Return List
          End Get
        End Property
        Public Overrides Sub Fill(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
          Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
        End Sub
        ''' <summary>
        ''' Returns a real field name, so this list is linked to a parent record through TCOGUID
        ''' rather than standing alone like the lists that return String.Empty.
        ''' </summary>
        Public Overrides ReadOnly Property ParentGUIDFieldName() As String
          Get
            Return Fn(Schema.TCODirectAccountAssoc.Fields.TCOGUID)
          End Get
        End Property
        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            ' Sorted by parent then account. Within one TCOGUID all associations group together,
            ' ordered by AccountGUID.
            Return New String() {Fn(Schema.TCODirectAccountAssoc.Fields.TCOGUID), Fn(Schema.TCODirectAccountAssoc.Fields.AccountGUID)}
          End Get
        End Property
        Public Overrides ReadOnly Property SkipFillSchema() As Boolean
          Get
            Return False
          End Get
        End Property
      End Class

      ''' <summary>
      ''' Account search screen over the AccountOrganizationPicklist view, sorted by account number.
      ''' The supervising-manager association reuses this class wholesale.
      ''' </summary>
      Public Class DisplayListSearch
        Inherits DisplayItemBase(Of Schema.View.AccountOrganizationPicklist)
        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            Return ListSearch
          End Get
        End Property
        Public Overrides Sub Fill(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
          Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
        End Sub
        Public Overrides ReadOnly Property ParentGUIDFieldName() As String
          Get
            Return String.Empty
          End Get
        End Property
        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            Return New String() {Fn(Schema.View.AccountOrganizationPicklist.Fields.Account_Number)}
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


#Region " Supervising Manager > Account Association "
    Partial Public Class SupervisingManagerAccountAssociation
      Inherits DisplayClassBase

      ''' <summary>
      ''' Same shape as the TCO account association list, with SupervisingManagerGUID as the parent
      ''' link and first sort field.
      ''' </summary>
      Public Class DisplayList
        Inherits DisplayItemBase(Of Schema.SupervisingManagerDirectAccountAssoc)
        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            Return List
          End Get
        End Property
        Public Overrides Sub Fill(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
          Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
        End Sub
        Public Overrides ReadOnly Property ParentGUIDFieldName() As String
          Get
            Return Fn(Schema.SupervisingManagerDirectAccountAssoc.Fields.SupervisingManagerGUID)
          End Get
        End Property
        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            Return New String() {Fn(Schema.SupervisingManagerDirectAccountAssoc.Fields.SupervisingManagerGUID), Fn(Schema.SupervisingManagerDirectAccountAssoc.Fields.AccountGUID)}
          End Get
        End Property
        Public Overrides ReadOnly Property SkipFillSchema() As Boolean
          Get
            Return False
          End Get
        End Property
      End Class

      ''' <summary>
      ''' Inherits Fill, parent field, ordering and SkipFillSchema from the TCO search class and
      ''' only restates DisplayKey, so any change to the TCO version also changes this screen.
      ''' </summary>
      Public Class DisplayListSearch
        Inherits TCOAccountAssociation.DisplayListSearch
        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            Return ListSearch
          End Get
        End Property
      End Class

    End Class
#End Region


#Region " SPMenuManagement "
    Partial Public Class SPMenuManagement
      Inherits DisplayClassBase

      ''' <summary>
      ''' List screen for global SP menu settings. Fields are editable by default, and the menu key
      ''' is locked once a row exists.
      ''' </summary>
      Public Class DisplayList
        Inherits DisplayItemBase(Of Schema.SPMenuManagementGlobal)
        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            Return List
          End Get
        End Property
        Public Overrides Sub Fill(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
          Dim extend As New Dictionary(Of String, CustomListFieldOptions)
          ' MenuKey is also the sole sort field, so this entry keeps the ordering column from
          ' being changed on existing rows.
          extend.Add(Fn(Schema.SPMenuManagementGlobal.Fields.MenuKey), CustomListFieldOptions.NewReadOnlyForExisting)
          Fill_CustomList(displaySchema, displayKey, CustomListFieldOptions.NewEditable, extend)
        End Sub
        Public Overrides ReadOnly Property ParentGUIDFieldName() As String
          Get
            Return String.Empty
          End Get
        End Property
        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            Return New String() {Fn(Schema.SPMenuManagementGlobal.Fields.MenuKey)}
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


#Region "Subscriber Manager "

    Partial Public Class SubscriberTCOContact

      Inherits DisplayClassBase

      ''' <summary>
      ''' Contact list for subscriber managers, bound to the SubscriberManagerAssocList view. It
      ''' uses field names from SubscriberMain and fills the display schema in two passes with one
      ''' shared dictionary.
      ''' </summary>
      Public Class DisplayList
        Inherits DisplayItemBase(Of Schema.View.SubscriberManagerAssocList)
        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            Return List
          End Get
        End Property
        Public Overrides Sub Fill(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)

          ' Two option objects are held in locals because both are changed or reused after the
          ' first Fill_CustomList call.
          Dim contentsExcluded = CustomListFieldOptions.NewExcluded
          Dim contentsReadOnlyForExisting = CustomListFieldOptions.NewReadOnlyForExisting
          Dim fields As New Dictionary(Of String, CustomListFieldOptions)
          fields.Add(Fn(Schema.SubscriberMain.Fields.First_Name), contentsReadOnlyForExisting)
          fields.Add(Fn(Schema.SubscriberMain.Fields.Last_Name), contentsReadOnlyForExisting)
          fields.Add(Fn(Schema.SubscriberMain.Fields.Email_Address), contentsReadOnlyForExisting)
          fields.Add(Fn(Schema.SubscriberMain.Fields.Contact_Phone_Number), contentsReadOnlyForExisting)
          ' First pass: the default is excluded, so only the four name, email and phone fields are
          ' brought in, each read-only for existing records.
          Fill_CustomList(displaySchema, displayKey, CustomListFieldOptions.NewExcluded, fields)
          ' Mutates the shared instance placed in the dictionary for the four contact fields
          ' before the second pass reuses that dictionary.
          contentsReadOnlyForExisting.IsIncluded = False
          ' Adds dictionary entries for fields of the Guid data type, marked with the excluded
          ' options, before the second fill runs.
          Fill_AddFieldExceptionsByDataType(displaySchema, contentsExcluded, fields, GetType(System.Guid))

          ' Dictionary.Add throws if the key is already present, so none of these three names may
          ' have been added by the Guid-type step above.
          fields.Add(Fn(Schema.SubscriberMain.Fields.Password), contentsExcluded)
          fields.Add(Fn(Schema.SubscriberMain.Fields.Password_Reset), contentsExcluded)
          fields.Add(Fn(Schema.SubscriberMain.Fields.CertificateBytes), contentsExcluded)
          ' Second pass: the default is now read-only for existing records. Entries in the
          ' dictionary (the four contact fields, the Guid fields and these three sensitive fields)
          ' carry their own options instead.
          Fill_CustomList(displaySchema, displayKey, CustomListFieldOptions.NewReadOnlyForExisting, fields)
        End Sub
        Public Overrides ReadOnly Property ParentGUIDFieldName() As String
          Get
            ' The parent link is an additional field of the view, obtained through
            ' SchemaRef.FnAdditional rather than Fn, because it is not one of the ordinary
            ' SubscriberMain fields.
            Return SchemaRef.FnAdditional(View.SubscriberManagerAssocList.AdditionalFields.TCOIdentityGUID)
          End Get
        End Property
        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            ' Three-level sort: first name, then last name, then user name. For example, two
            ' contacts both named A B are ordered by user name.
            Return New String() {Fn(Schema.SubscriberMain.Fields.First_Name), Fn(Schema.SubscriberMain.Fields.Last_Name), Fn(Schema.SubscriberMain.Fields.User_Name)}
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


#Region " TCO Customer Code Association "

    Partial Public Class TCOCustomerCodeAssoc
      Inherits DisplayClassBase

      ''' <summary>
      ''' Insert/update screen for customer codes tied to a TCO record. It is editable throughout
      ''' and linked and sorted by TCOGUID.
      ''' </summary>
      Public Class DisplayInsertUpdate
        Inherits DisplayItemBase(Of Schema.TCOCustomerCodeAssoc)
        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            Return InsertUpdate
          End Get
        End Property
        Public Overrides Sub Fill(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
          Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
        End Sub
        ''' <summary>
        ''' Unlike most insert/update classes in this file, this one overrides ParentGUIDFieldName,
        ''' so the edit screen is also tied to its parent TCO record.
        ''' </summary>
        Public Overrides ReadOnly Property ParentGUIDFieldName() As String
          Get
            Return Fn(Schema.TCOCustomerCodeAssoc.Fields.TCOGUID)
          End Get
        End Property
        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            Return New String() {Fn(Schema.TCOCustomerCodeAssoc.Fields.TCOGUID)}
          End Get
        End Property
        Public Overrides ReadOnly Property SkipFillSchema() As Boolean
          Get
            Return False
          End Get
        End Property
      End Class

      ''' <summary>
      ''' List screen with the same fill, parent field and ordering as the TCO customer-code
      ''' insert/update class; only the key differs.
      ''' </summary>
      Public Class DisplayList
        Inherits DisplayItemBase(Of Schema.TCOCustomerCodeAssoc)
        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            Return List
          End Get
        End Property
        Public Overrides Sub Fill(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
          Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
        End Sub
        Public Overrides ReadOnly Property ParentGUIDFieldName() As String
          Get
            Return Fn(Schema.TCOCustomerCodeAssoc.Fields.TCOGUID)
          End Get
        End Property
        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            Return New String() {Fn(Schema.TCOCustomerCodeAssoc.Fields.TCOGUID)}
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


#Region " Supervising Manager Customer Code Association "

    Partial Public Class SupervisingManagerCustomerCodeAssoc
      Inherits DisplayClassBase

      ''' <summary>
      ''' Insert/update screen for customer codes tied to a supervising manager. It mirrors the TCO
      ''' customer-code screen, with SupervisingManagerGUID as the parent link.
      ''' </summary>
      Public Class DisplayInsertUpdate
        Inherits DisplayItemBase(Of Schema.SupervisingManagerCustomerCodeAssoc)
        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            Return InsertUpdate
          End Get
        End Property
        Public Overrides Sub Fill(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
          Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
        End Sub
        Public Overrides ReadOnly Property ParentGUIDFieldName() As String
          Get
            Return Fn(Schema.SupervisingManagerCustomerCodeAssoc.Fields.SupervisingManagerGUID)
          End Get
        End Property
        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            ' Only the parent field is used for ordering, so rows under one manager keep whatever
            ' relative order the data source returns.
            Return New String() {Fn(Schema.SupervisingManagerCustomerCodeAssoc.Fields.SupervisingManagerGUID)}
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


  End Class

End Namespace
