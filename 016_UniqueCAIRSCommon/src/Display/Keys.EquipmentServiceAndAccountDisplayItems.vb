' Builds the screen layouts for equipment, service types, report categories, warehouses,
' technicians, authorization codes and several billing-account records. Each record type is a
' DisplayClassBase subclass, and inside it sits one DisplayItemBase(Of T) subclass per screen,
' where T is the table or view schema that screen reads. A layout reports its key through
' DisplayKey and builds its fields in Fill by passing the display schema and key to one of the
' base helpers: Fill_SkipGuidField, Fill_SkipGuidWithoutRelationship, Fill_SkipGuidDataType or
' Fill_CustomList. Field names come from Fn applied to the schema's Fields enum, so names stay
' tied to T. The site-limited lists call SetLimitBySite only after the field list is filled, so
' the site field already exists in the layout when the filter names it.
Option Strict On
Option Explicit On
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Schema.BaseDisplayCustomization

Namespace Display

    ''' <summary>
    ''' Keys groups the display layouts by record type. Each nested DisplayClassBase class holds one
    ''' DisplayItemBase subclass per layout. In each layout, DisplayKey, Fill, OrderByFields and
    ''' SkipFillSchema decide which fields show, which can be edited and how rows sort.
    ''' </summary>
    Public Class Keys

#Region " Equipment Service Type "

        ''' <summary>
        ''' This record type declares only a list layout here, and that layout is Partial, so its
        ''' key and any other members not shown below come from DisplayItemBase or from another part
        ''' of the class.
        ''' </summary>
        Public Class EquipmentServiceType
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' DisplayKey is not overridden here, so this layout takes its key from
            ''' DisplayItemBase.
            ''' </summary>
            Partial Public Class DisplayList
                Inherits DisplayItemBase(Of Schema.EquipmentServiceType)

                ''' <summary>
                ''' The fill passes plain field names rather than a dictionary of options, so every
                ''' name in specialList receives the same single visibility and read-only pair.
                ''' </summary>
                Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                    Dim specialList As New List(Of String)
                    ' Is_Service_Type is the only field in specialList. The visibility and
                    ' read-only values passed with the list to Fill_CustomList decide how it is
                    ' treated.
                    specialList.Add(SchemaRef.Fn(Schema.EquipmentServiceType.Fields.Is_Service_Type, False))

                    ' This overload takes a List(Of String) and one visibility and read-only pair
                    ' for all of those names. The EquipmentServiceFlatList layouts use a different
                    ' overload, which takes a dictionary so each field can get its own
                    ' CustomListFieldOptions.
                    Fill_CustomList(displaySchema, displayKey, specialList, Visibility.FalseValue, IsReadonly.Editable)

                End Sub

                ''' <summary>
                ''' An empty string names no parent GUID field for this layout.
                ''' </summary>
                Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                    Get
                        ' No DisplayInsertUpdate layout here overrides ParentGUIDFieldName, so the
                        ' forms keep the DisplayItemBase value, while most lists, as here, return
                        ' an empty name.
                        Return String.Empty
                    End Get
                End Property

                ''' <summary>
                ''' A new array is built on each read, so a caller may change the returned array
                ''' without affecting later reads.
                ''' </summary>
                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        ' The False passed to Fn here matches most calls in these layouts. Only
                        ' the EquipmentServiceItemList, BillingAccountByAuthCode and
                        ' SubscriberBillingAuthCodeView layouts call Fn without it, so Fn's
                        ' default for that parameter applies there.
                        Return New String() {SchemaRef.Fn(Schema.EquipmentServiceType.Fields.Equipment_Or_Service_Type, False)}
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


#Region " Equipment Services "

        ''' <summary>
        ''' Two list layouts over two views, a plain one and a dynamic one. Both hide
        ''' Is_Service_Type and SiteGUID, lock existing rows, sort by Equipment_Name and limit rows
        ''' by site.
        ''' </summary>
        Public Class EquipmentServiceFlatList
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' The schema type is the EquipmentServiceFlatList view rather than a table, so the
            ''' fields Fill_CustomList walks are that view's fields.
            ''' </summary>
            Public Class DisplayList
                Inherits DisplayItemBase(Of Schema.View.EquipmentServiceFlatList)

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        ' Returning List keys this layout apart from DisplayDynamic, which returns
                        ' ListByDynamic. The key and the schema type are the only things that
                        ' separate the two.
                        Return List
                    End Get
                End Property

                ''' <summary>
                ''' The fill has three steps: collect per-field exceptions in a dictionary, hand
                ''' them with a default to Fill_CustomList, then set the site limit on the filled
                ''' schema.
                ''' </summary>
                Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                    ' Dictionary.Add throws ArgumentException when the same key is added twice, so
                    ' each field name may appear only once in fieldAdjustments.
                    Dim fieldAdjustments As New Dictionary(Of String, CustomListFieldOptions)
                    ' Is_Service_Type gets the hidden, read-only-for-existing options. Any field
                    ' not added to this dictionary falls back to the NewReadOnlyForExisting
                    ' default given as the third argument of Fill_CustomList, so it stays visible
                    ' but locked on existing rows.
                    fieldAdjustments.Add(SchemaRef.Fn(Schema.View.EquipmentServiceFlatList.Fields.Is_Service_Type, False), CustomListFieldOptions.NewHiddenReadOnlyForExisting)
                    ' SiteGUID is hidden rather than left out of the layout, and the site filter
                    ' set below names that same field.
                    fieldAdjustments.Add(SchemaRef.Fn(Schema.View.EquipmentServiceFlatList.Fields.SiteGUID, False), CustomListFieldOptions.NewHiddenReadOnlyForExisting)
                    ' This overload takes one default CustomListFieldOptions plus the dictionary
                    ' of exceptions. The EquipmentServiceItem list instead passes the defaults as
                    ' separate visibility, read-only and Boolean arguments.
                    Fill_CustomList(displaySchema, displayKey, CustomListFieldOptions.NewReadOnlyForExisting, fieldAdjustments)
                    ' Rows are limited by site through SiteGUID. This runs after Fill_CustomList
                    ' has built the field list.
                    displaySchema.SetLimitBySite(SchemaRef.ViewFieldItem(Schema.View.EquipmentServiceFlatList.Fields.SiteGUID), True, True)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                    Get
                        Return String.Empty
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        ' Equipment_Name is taken from the same Fields enum as the adjustments in
                        ' Fill, so renaming that enum member changes both the sort and the shown
                        ' columns together.
                        Return New String() {SchemaRef.Fn(Schema.View.EquipmentServiceFlatList.Fields.Equipment_Name, False)}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                    Get
                        Return False
                    End Get
                End Property

            End Class

            ''' <summary>
            ''' DisplayDynamic repeats DisplayList's field rules, site filter and sort; only the
            ''' display key and the schema type differ. The two classes share no code, so a change
            ''' made to one is not carried to the other.
            ''' </summary>
            Public Class DisplayDynamic
                Inherits DisplayItemBase(Of Schema.View.EquipmentServiceFlatListDynamic)

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        ' ListByDynamic is the only key in this record type that differs from the
                        ' plain List, which is how the dynamic view's layout is reached apart from
                        ' DisplayList.
                        Return ListByDynamic
                    End Get
                End Property

                Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                    Dim fieldAdjustments As New Dictionary(Of String, CustomListFieldOptions)
                    ' The field names used here come from EquipmentServiceFlatList.Fields, not
                    ' from the dynamic view's own schema type.
                    fieldAdjustments.Add(SchemaRef.Fn(Schema.View.EquipmentServiceFlatList.Fields.Is_Service_Type, False), CustomListFieldOptions.NewHiddenReadOnlyForExisting)
                    ' SiteGUID is hidden here as in DisplayList, yet it is still the field the
                    ' site filter below names.
                    fieldAdjustments.Add(SchemaRef.Fn(Schema.View.EquipmentServiceFlatList.Fields.SiteGUID, False), CustomListFieldOptions.NewHiddenReadOnlyForExisting)
                    Fill_CustomList(displaySchema, displayKey, CustomListFieldOptions.NewReadOnlyForExisting, fieldAdjustments)
                    ' The filter is set after Fill_CustomList, in the same order and with the same
                    ' two True flags as DisplayList, so both layouts filter rows by site alike.
                    displaySchema.SetLimitBySite(SchemaRef.ViewFieldItem(Schema.View.EquipmentServiceFlatList.Fields.SiteGUID), True, True)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                    Get
                        Return String.Empty
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        Return New String() {SchemaRef.Fn(Schema.View.EquipmentServiceFlatList.Fields.Equipment_Name, False)}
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


#Region " Equipment Service Items "

        ''' <summary>
        ''' The form reads the EquipmentServiceItem table, while the list reads the
        ''' EquipmentServiceItemList view. Each layout therefore uses its own Fields enum, and a
        ''' field must be named through the matching schema type.
        ''' </summary>
        Public Class EquipmentServiceItem
            Inherits Interfaces.DisplayClassBase

            Public Class DisplayInsertUpdate
                Inherits DisplayItemBase(Of Schema.EquipmentServiceItem)

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return InsertUpdate
                    End Get
                End Property

                ''' <summary>
                ''' All fields are passed as Editable, so this form never locks existing item
                ''' records, unlike the list below, where two quantity fields are locked for
                ''' existing rows.
                ''' </summary>
                Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                    ' Fill_SkipGuidWithoutRelationship is used here and for
                    ' BillingAccountExcludeCallTypes; the other forms in Keys use
                    ' Fill_SkipGuidField.
                    Fill_SkipGuidWithoutRelationship(displaySchema, displayKey, IsReadonly.Editable)
                End Sub

                ''' <summary>
                ''' The form sorts by Equipment_or_Service_ID from the table, while the list sorts
                ''' by Serial_Number from the view, so the two screens can order the same items
                ''' differently.
                ''' </summary>
                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        Return New String() {SchemaRef.Fn(Schema.EquipmentServiceItem.Fields.Equipment_or_Service_ID, False)}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                    Get
                        Return False
                    End Get
                End Property

            End Class

            Public Class DisplayList
                Inherits DisplayItemBase(Of Schema.View.EquipmentServiceItemList)

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return List
                    End Get
                End Property

                ''' <summary>
                ''' The four adjustments cover three treatments: one field excluded outright, one
                ''' kept but hidden, and two visible but locked for existing rows. Every remaining
                ''' field of the view is visible and editable.
                ''' </summary>
                Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                    Dim fieldAdjustments As New Dictionary(Of String, CustomListFieldOptions)
                    ' EquipmentServiceItemGUID is left out of the list altogether (IsIncluded =
                    ' False). EquipmentServiceMainGUID below stays in the layout but hidden.
                    fieldAdjustments.Add(SchemaRef.Fn(Schema.View.EquipmentServiceItemList.Fields.EquipmentServiceItemGUID), New CustomListFieldOptions With {.IsIncluded = False})
                    ' The main record's GUID stays in the layout although hidden, while the item's
                    ' own GUID above is excluded outright, so only the main link travels with the
                    ' list's fields.
                    fieldAdjustments.Add(SchemaRef.Fn(Schema.View.EquipmentServiceItemList.Fields.EquipmentServiceMainGUID), CustomListFieldOptions.NewHiddenReadOnlyForExisting)
                    ' Total_Quantity_Used and Assigned use the read-only-for-existing options, so
                    ' they cannot be changed on rows that already exist.
                    fieldAdjustments.Add(SchemaRef.Fn(Schema.View.EquipmentServiceItemList.Fields.Total_Quantity_Used), CustomListFieldOptions.NewReadOnlyForExisting)
                    fieldAdjustments.Add(SchemaRef.Fn(Schema.View.EquipmentServiceItemList.Fields.Assigned), CustomListFieldOptions.NewReadOnlyForExisting)
                    ' Fields with no entry in fieldAdjustments, such as Serial_Number and
                    ' SiteGUID, take the visible and editable values passed here.
                    Fill_CustomList(displaySchema, displayKey, Visibility.TrueValue, IsReadonly.Editable, True, fieldAdjustments)
                    ' SiteGUID has no adjustment in this list, so it stays visible while it also
                    ' drives the site filter.
                    displaySchema.SetLimitBySite(SchemaRef.ViewFieldItem(Schema.View.EquipmentServiceItemList.Fields.SiteGUID), True, True)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                    Get
                        Return String.Empty
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        ' Fn is called without its second argument here and in this layout's Fill,
                        ' while the form above passes False. Field names for this view are
                        ' therefore produced under Fn's default for that parameter.
                        Return New String() {SchemaRef.Fn(Schema.View.EquipmentServiceItemList.Fields.Serial_Number)}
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


#Region " Type of Services "

        ''' <summary>
        ''' Both layouts read the TypeOfService table through Fill_SkipGuidField with every field
        ''' editable and sort by Type_of_Service_ID. They differ only in key and in the list's
        ''' ParentGUIDFieldName override.
        ''' </summary>
        Public Class TypeOfService
            Inherits Interfaces.DisplayClassBase

            Public Class DisplayInsertUpdate
                Inherits DisplayItemBase(Of Schema.TypeOfService)

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return InsertUpdate
                    End Get
                End Property

                Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                    ' Passing Editable keeps existing service types editable on the form, whereas
                    ' the report category, warehouse and technician forms lock existing rows with
                    ' ForExistingRecords.
                    Fill_SkipGuidField(displaySchema, displayKey, IsReadonly.Editable)
                End Sub

                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        Return New String() {SchemaRef.Fn(Schema.TypeOfService.Fields.Type_of_Service_ID, False)}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                    Get
                        Return False
                    End Get
                End Property

            End Class

            Public Class DisplayList
                Inherits DisplayItemBase(Of Schema.TypeOfService)

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return List
                    End Get
                End Property

                Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                    Fill_SkipGuidField(displaySchema, displayKey, IsReadonly.Editable)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                    Get
                        Return String.Empty
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        Return New String() {SchemaRef.Fn(Schema.TypeOfService.Fields.Type_of_Service_ID, False)}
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


#Region " Equipmemt Report Category "

        ''' <summary>
        ''' Both layouts read the EquipmentReportCategory table through Fill_SkipGuidField and sort
        ''' by Report_Category. They differ in key, read-only level and ParentGUIDFieldName.
        ''' </summary>
        Public Class EquipmentReportCategory
            Inherits Interfaces.DisplayClassBase

            Public Class DisplayInsertUpdate
                Inherits DisplayItemBase(Of Schema.EquipmentReportCategory)

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return InsertUpdate
                    End Get
                End Property

                Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                    ' The form makes fields of existing categories read-only, while DisplayList
                    ' below leaves the same fields editable.
                    Fill_SkipGuidField(displaySchema, displayKey, IsReadonly.ForExistingRecords)
                End Sub

                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        Return New String() {SchemaRef.Fn(Schema.EquipmentReportCategory.Fields.Report_Category, False)}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                    Get
                        Return False
                    End Get
                End Property

            End Class

            Public Class DisplayList
                Inherits DisplayItemBase(Of Schema.EquipmentReportCategory)

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return List
                    End Get
                End Property

                Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                    ' Editable lets existing categories be changed directly in the list even
                    ' though the form locks them, so a change to which screen may edit categories
                    ' must consider both layouts.
                    Fill_SkipGuidField(displaySchema, displayKey, IsReadonly.Editable)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                    Get
                        Return String.Empty
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        Return New String() {SchemaRef.Fn(Schema.EquipmentReportCategory.Fields.Report_Category, False)}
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


#Region " Warehouse "

        ''' <summary>
        ''' Both layouts read the Warehouse table through Fill_SkipGuidField. The form and the list
        ''' differ in read-only level and sort field, so warehouses may appear in a different order
        ''' on each screen.
        ''' </summary>
        Public Class Warehouse
            Inherits Interfaces.DisplayClassBase

            Public Class DisplayInsertUpdate
                Inherits DisplayItemBase(Of Schema.Warehouse)

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return InsertUpdate
                    End Get
                End Property

                Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                    ' Existing warehouses are read-only on this form, but editable in DisplayList.
                    Fill_SkipGuidField(displaySchema, displayKey, IsReadonly.ForExistingRecords)
                End Sub

                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        ' The form sorts by GUID, while DisplayList sorts by Warehouse_Name.
                        Return New String() {SchemaRef.Fn(Schema.Warehouse.Fields.GUID, False)}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                    Get
                        Return False
                    End Get
                End Property

            End Class

            Public Class DisplayList
                Inherits DisplayItemBase(Of Schema.Warehouse)

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return List
                    End Get
                End Property

                Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                    ' Editable here lets existing warehouses be changed from the list, the reverse
                    ' of the form above.
                    Fill_SkipGuidField(displaySchema, displayKey, IsReadonly.Editable)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                    Get
                        Return String.Empty
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        Return New String() {SchemaRef.Fn(Schema.Warehouse.Fields.Warehouse_Name, False)}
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


#Region " Technician "

        ''' <summary>
        ''' Both layouts read the Technician table and sort by its field named Technician.
        ''' </summary>
        Public Class Technician
            Inherits Interfaces.DisplayClassBase

            Public Class DisplayInsertUpdate
                Inherits DisplayItemBase(Of Schema.Technician)

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return InsertUpdate
                    End Get
                End Property

                Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                    ' Existing technicians are read-only on this form, but editable in
                    ' DisplayList.
                    Fill_SkipGuidField(displaySchema, displayKey, IsReadonly.ForExistingRecords)
                End Sub

                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        Return New String() {SchemaRef.Fn(Schema.Technician.Fields.Technician, False)}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                    Get
                        Return False
                    End Get
                End Property

            End Class

            Public Class DisplayList
                Inherits DisplayItemBase(Of Schema.Technician)

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return List
                    End Get
                End Property

                Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                    ' Editable in the list, while the form uses ForExistingRecords, the same split
                    ' as the Warehouse and EquipmentReportCategory layouts.
                    Fill_SkipGuidField(displaySchema, displayKey, IsReadonly.Editable)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                    Get
                        Return String.Empty
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        Return New String() {SchemaRef.Fn(Schema.Technician.Fields.Technician, False)}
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


#Region " Authorization Code "

        ''' <summary>
        ''' Six layouts share this record type. Four read the AuthorizationCode or
        ''' AuthorizationCodeDeleted tables and two read views, and every one sorts by the
        ''' Authorization_Code field of its own schema.
        ''' </summary>
        Public Class AuthorizationCode
            Inherits Interfaces.DisplayClassBase

            Public Class DisplayInsertUpdate
                Inherits DisplayItemBase(Of Schema.AuthorizationCode)

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return InsertUpdate
                    End Get
                End Property

                ''' <summary>
                ''' Unlike most forms here, this one fills through Fill_CustomList rather than a
                ''' SkipGuid helper, so per-field options can be set. The trailing True and the
                ''' defaults apply to every field without a dictionary entry.
                ''' </summary>
                Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                    Dim fieldAdjustments As New Dictionary(Of String, CustomListFieldOptions)
                    ' Both switch flags take this same set of options: visible, and read-only once
                    ' the record exists.
                    Dim defBooleanCheckBox As New CustomListFieldOptions(Visibility.TrueValue, IsReadonly.ForExistingRecords, True)

                    ' The same defBooleanCheckBox value is stored under both switch flags, so
                    ' giving the two flags different options needs a second options value rather
                    ' than an edit to this one.
                    fieldAdjustments.Add(SchemaRef.Fn(Schema.AuthorizationCode.Fields.Sent_To_Switch, False), defBooleanCheckBox)
                    fieldAdjustments.Add(SchemaRef.Fn(Schema.AuthorizationCode.Fields.Withdraw_From_Switch, False), defBooleanCheckBox)

                    ' Every field other than the two switch flags stays editable on the form.
                    Fill_CustomList(displaySchema, displayKey, Visibility.TrueValue, IsReadonly.Editable, True, fieldAdjustments)

                End Sub

                ''' <summary>
                ''' The sort field matches the plain list, the work-order select and the two view
                ''' lists, so all AuthorizationCode screens order codes by Authorization_Code.
                ''' </summary>
                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        Return New String() {SchemaRef.Fn(Schema.AuthorizationCode.Fields.Authorization_Code, False)}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                    Get
                        Return False
                    End Get
                End Property

            End Class

            Public Class DisplayList
                Inherits DisplayItemBase(Of Schema.AuthorizationCode)

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return List
                    End Get
                End Property

                Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                    ' Existing authorization codes are read-only in this list, while the
                    ' insert/update form above leaves most fields editable.
                    Fill_SkipGuidField(displaySchema, displayKey, IsReadonly.ForExistingRecords)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                    Get
                        Return String.Empty
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        Return New String() {SchemaRef.Fn(Schema.AuthorizationCode.Fields.Authorization_Code, False)}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                    Get
                        Return False
                    End Get
                End Property

            End Class

            ''' <summary>
            ''' The fields come from the BillingAccountByAuthCode view, so Fill_SkipGuidField walks
            ''' that view's fields, not the AuthorizationCode table's.
            ''' </summary>
            Public Class DisplayListByBillingAccount
                Inherits DisplayItemBase(Of Schema.View.BillingAccountByAuthCode)

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        ' This layout reads from the BillingAccountByAuthCode view rather than the
                        ' AuthorizationCode table, under its own ListByBillingAccount key.
                        Return ListByBillingAccount
                    End Get
                End Property

                ''' <summary>
                ''' Editable here, while the plain AuthorizationCode list uses ForExistingRecords,
                ''' so rows shown by billing account stay editable where the same codes in the plain
                ''' list do not.
                ''' </summary>
                Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                    Fill_SkipGuidField(displaySchema, displayKey, IsReadonly.Editable)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                    Get
                        Return String.Empty
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        ' Fn is called without False, as in the other view-based lists named
                        ' earlier, so this sort name is built under Fn's default for that
                        ' parameter.
                        Return New String() {SchemaRef.Fn(Schema.View.BillingAccountByAuthCode.Fields.Authorization_Code)}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                    Get
                        Return False
                    End Get
                End Property

            End Class


            Public Class DisplayListBySubscriber
                Inherits DisplayItemBase(Of Schema.View.SubscriberBillingAuthCodeView)

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        ' This layout reads from the SubscriberBillingAuthCodeView view under the
                        ' ListBySubscriber key, and its fields stay editable.
                        Return ListBySubscriber
                    End Get
                End Property

                ''' <summary>
                ''' Editable, matching the billing-account view list. Both view lists leave fields
                ''' editable, while the table-based list locks existing rows.
                ''' </summary>
                Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                    Fill_SkipGuidField(displaySchema, displayKey, IsReadonly.Editable)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                    Get
                        Return String.Empty
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        ' Same sort as the billing-account view list, but taken from
                        ' SubscriberBillingAuthCodeView's own Fields enum, so each view must
                        ' expose an Authorization_Code field.
                        Return New String() {SchemaRef.Fn(Schema.View.SubscriberBillingAuthCodeView.Fields.Authorization_Code)}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                    Get
                        Return False
                    End Get
                End Property

            End Class

            ''' <summary>
            ''' Reads the same AuthorizationCode table as the form and list, but locks existing rows
            ''' and returns True from SkipFillSchema, so it behaves apart from them during filling.
            ''' </summary>
            Public Class DisplayWorkOrderSelect
                Inherits DisplayItemBase(Of Schema.AuthorizationCode)

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return WorkOrderSelect
                    End Get
                End Property

                ''' <summary>
                ''' The ForExistingRecords level matches BillingAccountOrder.DisplayWorkOrderSelect,
                ''' so both work-order select layouts lock existing rows the same way.
                ''' </summary>
                Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                    ' The work-order select layouts fill through Fill_SkipGuidDataType, whereas
                    ' most other layouts use Fill_SkipGuidField.
                    Fill_SkipGuidDataType(displaySchema, displayKey, IsReadonly.ForExistingRecords)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                    Get
                        Return String.Empty
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        Return New String() {SchemaRef.Fn(Schema.AuthorizationCode.Fields.Authorization_Code, False)}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                    Get
                        ' True here, unlike DisplayList and DisplayInsertUpdate of the same record
                        ' type.
                        Return True
                    End Get
                End Property

            End Class

            ''' <summary>
            ''' DisplayListDeleted returns the same List key as AuthorizationCode.DisplayList above.
            ''' The two are told apart only by their schema type, AuthorizationCodeDeleted versus
            ''' AuthorizationCode.
            ''' </summary>
            Public Class DisplayListDeleted
                Inherits DisplayItemBase(Of Schema.AuthorizationCodeDeleted)

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return List
                    End Get
                End Property

                Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                    ' Deleted codes are read-only once they exist, the same as in the live code
                    ' list.
                    Fill_SkipGuidField(displaySchema, displayKey, IsReadonly.ForExistingRecords)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                    Get
                        Return String.Empty
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        ' The sort name comes from AuthorizationCodeDeleted.Fields, not
                        ' AuthorizationCode.Fields, so the deleted table needs its own
                        ' Authorization_Code column.
                        Return New String() {SchemaRef.Fn(Schema.AuthorizationCodeDeleted.Fields.Authorization_Code, False)}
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


#Region " Billing Account Official "

        ''' <summary>
        ''' A single list layout over the BillingAccountOfficialByNumber view, sorted by
        ''' Account_Number, with every field locked for existing rows and five fields hidden.
        ''' </summary>
        Public Class BillingAccountOfficial
            Inherits Interfaces.DisplayClassBase

            Public Class DisplayList
                Inherits DisplayItemBase(Of Schema.View.BillingAccountOfficialByNumber)

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return List
                    End Get
                End Property

                ''' <summary>
                ''' The hidden five are the account type and the four GUID links. Every other field
                ''' of the view falls back to visible with ForExistingRecords, so no column of an
                ''' existing row can be edited here.
                ''' </summary>
                Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                    Dim fieldAdjustments As New Dictionary(Of String, CustomListFieldOptions)
                    ' One hiddenReadOnly value is used for the account type and the four GUID
                    ' fields, so all five are hidden and read-only for existing rows.
                    Dim hiddenReadOnly As CustomListFieldOptions = CustomListFieldOptions.NewHiddenReadOnlyForExisting
                    fieldAdjustments.Add(SchemaRef.Fn(Schema.View.BillingAccountOfficialByNumber.Fields.Account_Type, False), hiddenReadOnly)
                    ' The account's own GUID is hidden through this dictionary rather than through
                    ' a SkipGuid helper, since this layout builds its fields with Fill_CustomList.
                    fieldAdjustments.Add(SchemaRef.Fn(Schema.View.BillingAccountOfficialByNumber.Fields.GUID, False), hiddenReadOnly)
                    fieldAdjustments.Add(SchemaRef.Fn(Schema.View.BillingAccountOfficialByNumber.Fields.OrganizationGUID, False), hiddenReadOnly)
                    fieldAdjustments.Add(SchemaRef.Fn(Schema.View.BillingAccountOfficialByNumber.Fields.SiteGUID, False), hiddenReadOnly)
                    fieldAdjustments.Add(SchemaRef.Fn(Schema.View.BillingAccountOfficialByNumber.Fields.SubscriberGUID, False), hiddenReadOnly)
                    ' The base read-only value here is ForExistingRecords as well, so existing
                    ' accounts cannot be edited through any field of this list.
                    Fill_CustomList(displaySchema, displayKey, Visibility.TrueValue, IsReadonly.ForExistingRecords, True, fieldAdjustments)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                    Get
                        Return String.Empty
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        ' Account_Number is also the sort field of BillingAccountOrder's select
                        ' layout, there taken from the BillingAccount table instead of this view.
                        Return New String() {SchemaRef.Fn(Schema.View.BillingAccountOfficialByNumber.Fields.Account_Number, False)}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                    Get
                        ' SkipFillSchema returns True here, as it does in the two work-order
                        ' select layouts. Every other layout in Keys returns False.
                        Return True
                    End Get
                End Property

            End Class

        End Class

#End Region


#Region " Billing Account Order "

        ''' <summary>
        ''' Declares only the work-order select layout for the BillingAccount table.
        ''' </summary>
        Public Class BillingAccountOrder
            Inherits Interfaces.DisplayClassBase

            Public Class DisplayWorkOrderSelect
                Inherits DisplayItemBase(Of Schema.BillingAccount)

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return WorkOrderSelect
                    End Get
                End Property

                Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                    ' Same helper and read-only level as AuthorizationCode.DisplayWorkOrderSelect,
                    ' so a change to how select layouts fill should be made in both.
                    Fill_SkipGuidDataType(displaySchema, displayKey, IsReadonly.ForExistingRecords)
                End Sub

                ''' <summary>
                ''' There is no ParentGUIDFieldName override here, unlike the AuthorizationCode
                ''' select layout, so the DisplayItemBase value applies to this screen.
                ''' </summary>
                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        Return New String() {SchemaRef.Fn(Schema.BillingAccount.Fields.Account_Number, False)}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                    Get
                        ' True, matching AuthorizationCode.DisplayWorkOrderSelect, which fills the
                        ' same way.
                        Return True
                    End Get
                End Property

            End Class


        End Class

#End Region


#Region " Billing Account Category "

        ''' <summary>
        ''' Both layouts read the BillingAccountCategory table, leave every field editable through
        ''' Fill_SkipGuidField, and sort by Category.
        ''' </summary>
        Public Class BillingAccountCategory
            Inherits Interfaces.DisplayClassBase

            Public Class DisplayInsertUpdate
                Inherits DisplayItemBase(Of Schema.BillingAccountCategory)

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return InsertUpdate
                    End Get
                End Property

                Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                    Fill_SkipGuidField(displaySchema, displayKey, IsReadonly.Editable)
                End Sub

                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        ' The field name is taken through m_schema rather than through SchemaRef
                        ' as in the other layouts here. This layout and the list below are the
                        ' only ones that do so.
                        Return New String() {m_schema.Fn(Schema.BillingAccountCategory.Fields.Category, False)}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                    Get
                        Return False
                    End Get
                End Property

            End Class

            Public Class DisplayList
                Inherits DisplayItemBase(Of Schema.BillingAccountCategory)

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return List
                    End Get
                End Property

                Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                    Fill_SkipGuidField(displaySchema, displayKey, IsReadonly.Editable)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                    Get
                        Return String.Empty
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        Return New String() {m_schema.Fn(Schema.BillingAccountCategory.Fields.Category, False)}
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


#Region " Billing Account Organization Association "

        ''' <summary>
        ''' Only a form layout is declared for organization associations, and no list layout is
        ''' declared here.
        ''' </summary>
        Public Class BillingAccountOrgAssoc
            Inherits Interfaces.DisplayClassBase

            Public Class DisplayInsertUpdate
                Inherits DisplayItemBase(Of Schema.BillingAccountOrgAssoc)

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return InsertUpdate
                    End Get
                End Property

                Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                    ' Existing organization associations are read-only on this form. Rows sort by
                    ' BillingAccountGUID.
                    Fill_SkipGuidField(displaySchema, displayKey, IsReadonly.ForExistingRecords)
                End Sub

                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        Return New String() {SchemaRef.Fn(Schema.BillingAccountOrgAssoc.Fields.BillingAccountGUID, False)}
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


#Region " Billing Account Exclude Call Types "

        ''' <summary>
        ''' The form fills through Fill_SkipGuidWithoutRelationship and sorts descending. The list
        ''' sets only its key and takes everything else from DisplayItemBase.
        ''' </summary>
        Public Class BillingAccountExcludeCallTypes
            Inherits Interfaces.DisplayClassBase

            Public Class DisplayInsertUpdate
                Inherits DisplayItemBase(Of Schema.BillingAccountExcludeCallTypes)

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return InsertUpdate
                    End Get
                End Property

                Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                    ' Uses the same fill helper as EquipmentServiceItem.DisplayInsertUpdate, and
                    ' keeps all fields editable.
                    Fill_SkipGuidWithoutRelationship(displaySchema, displayKey, IsReadonly.Editable)
                End Sub

                ''' <summary>
                ''' For a field name of CallTypeGUID, the single array element reads "CallTypeGUID
                ''' DESC". The space is part of the appended text, so dropping it would join the
                ''' direction onto the field name.
                ''' </summary>
                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        ' The sort text carries its own direction. " DESC", with its leading
                        ' space, is appended to the field name, so rows sort by CallTypeGUID
                        ' descending. No other layout in Keys sets a direction in OrderByFields.
                        Return New String() {SchemaRef.Fn(Schema.BillingAccountExcludeCallTypes.Fields.CallTypeGUID, False) & " DESC"}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                    Get
                        Return False
                    End Get
                End Property

            End Class

            ''' <summary>
            ''' This layout overrides only DisplayKey. Fill, OrderByFields, ParentGUIDFieldName and
            ''' SkipFillSchema come from DisplayItemBase.
            ''' </summary>
            Partial Public Class DisplayList
                Inherits DisplayItemBase(Of Schema.BillingAccountExcludeCallTypes)

                ''' <summary>
                ''' Returning List is what separates this layout from the form above, since the two
                ''' share the same schema type.
                ''' </summary>
                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return List
                    End Get
                End Property

            End Class

        End Class

#End Region

    End Class

End Namespace
