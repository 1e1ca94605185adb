' Configures how billing-related tables and views appear as lists and insert/update forms. Each
' outer class inherits DisplayClassBase and nests DisplayList or DisplayInsertUpdate classes typed
' on a schema. Those classes supply a display key, a Fill routine that writes column settings into
' a DisplaySchemaData, a parent GUID field name, sort strings and a SkipFillSchema flag. Most Fill
' routines pass a default read-only mode, or a dictionary of per-field overrides, to a base
' helper. Two list displays walk the source fields themselves and choose visibility and read-only
' state by field name. Sort strings are field names, some followed by " DESC".
Namespace Display
Partial Public Class Keys
    'This file is only meant for additional or overridden fields for display classes that are normally auto-generated.
    'These will be stored with the Keys.Designer.vb file.

#Region "Billing"

#Region "Billing Account"

    ''' <summary>
    ''' Provides only a list display for billing account excluded call types. Its DisplayList is
    ''' declared Partial and does not override DisplayKey, so its key comes from the base item class
    ''' or another part of the partial class. The other lists in this file return List explicitly.
    ''' </summary>
    Public Class BillingAccountExcludeCallTypes
        Inherits Interfaces.DisplayClassBase

        Partial Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.BillingAccountExcludeCallTypes)

            ''' <summary>
            ''' Passes the Editable read-only mode to Fill_SkipGuidWithoutRelationship, whereas the
            ''' adjustment form below passes ForExistingRecords to the same helper.
            ''' </summary>
            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Fill_SkipGuidWithoutRelationship(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            ''' <summary>
            ''' Returns an empty name instead of a field. By contrast, the adjustment list and both
            ''' reimbursable association lists name BillingAccountGUID.
            ''' </summary>
            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    Return String.Empty
                End Get
            End Property

            ''' <summary>
            ''' Holds a single sort entry: the CallTypeGUID field name with " DESC" appended. The
            ''' leading space separates the name from the direction word.
            ''' </summary>
            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    Return New String() {
                        Schema.BillingAccountExcludeCallTypes.Fields.CallTypeGUID.Fn & " DESC"
                    }
                End Get
            End Property

            ''' <summary>
            ''' Returns False here; the combined financial summary, the equipment and service
            ''' summary and the configured item list return True instead.
            ''' </summary>
            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

    End Class

    ''' <summary>
    ''' Defines adjustments for a billing account, with both a form and a list over the same
    ''' BillingAccountAdjustment schema. Both sort descending on Adjustment_Date.
    ''' </summary>
    Public Class BillingAccountAdjustment
        Inherits Interfaces.DisplayClassBase


        Public Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.BillingAccountAdjustment)

            ''' <summary>
            ''' Returns the inherited InsertUpdate value, which marks this class as the form, while
            ''' the sibling DisplayList returns List.
            ''' </summary>
            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property
            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' The form passes ForExistingRecords, while the list below passes Editable, so the
                ' two displays over one schema get different read-only modes from the same helper.
                Fill_SkipGuidWithoutRelationship(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub

            ''' <summary>
            ''' The form and the list repeat the same sort entry, so change both if adjustments
            ''' should keep the same order in each.
            ''' </summary>
            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    Return New String() {
                        Schema.BillingAccountAdjustment.Fields.Adjustment_Date.Fn & " DESC"
                    }
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

        Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.BillingAccountAdjustment)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property
            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Fill_SkipGuidWithoutRelationship(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' Names BillingAccountGUID as the parent GUID field. The insert/update form
                    ' above does not override this property and keeps the base value.
                    Return Schema.BillingAccountAdjustment.Fields.BillingAccountGUID.Fn
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    Return New String() {
                        Schema.BillingAccountAdjustment.Fields.Adjustment_Date.Fn & " DESC"
                    }
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

    End Class

#End Region

#Region "Combined Financial Summary"

    ''' <summary>
    ''' Defines a summary list typed on the UFFinancialSummary view. The column names used in Fill
    ''' and OrderByFields come from Schema.View.UFBaseSummary.Fields, so a renamed column must be
    ''' checked against both views.
    ''' </summary>
    Public Class BillingCombinedFinancialSummary
        Inherits Interfaces.DisplayClassBase

        Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.View.UFFinancialSummary)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property
            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' Keys the overrides by each field's Fn name; any field missing from the
                ' dictionary takes the defaults passed to Fill_CustomList below. Adding the same
                ' key twice makes Dictionary.Add throw an ArgumentException.
                Dim customFieldOverrides As New Dictionary(Of String, CustomListFieldOptions)

                ' Makes OrganizationGUID the only exception: it is hidden (FalseValue) but keeps
                ' the same ForExistingRecords mode and True flag as the defaults.
                customFieldOverrides.Add(Schema.View.UFBaseSummary.Fields.OrganizationGUID.Fn, New CustomListFieldOptions(Schema.BaseDisplayCustomization.Visibility.FalseValue, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, True))

                ' Sets the defaults for every column not overridden: visible, ForExistingRecords,
                ' True. For example, Charge is not in the dictionary and so is shown, while
                ' OrganizationGUID is hidden.
                Fill_CustomList(displaySchema, displayKey, Schema.BaseDisplayCustomization.Visibility.TrueValue, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, True, customFieldOverrides)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    Return String.Empty
                End Get
            End Property

            ''' <summary>
            ''' Applies sort entries in array order: Bill_To_Date descending first, then the six
            ''' unsuffixed fields in turn as tie-breakers, from Account_Number through Description.
            ''' Reordering the array changes which column breaks ties first.
            ''' </summary>
            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    Return New String() {
                        Schema.View.UFBaseSummary.Fields.Bill_To_Date.Fn & " DESC",
                        Schema.View.UFBaseSummary.Fields.Account_Number.Fn,
                        Schema.View.UFBaseSummary.Fields.SiteGUID.Fn,
                        Schema.View.UFBaseSummary.Fields.OrganizationGUID.Fn,
                        Schema.View.UFBaseSummary.Fields.Charge.Fn,
                        Schema.View.UFBaseSummary.Fields.Fiscal_Year.Fn,
                        Schema.View.UFBaseSummary.Fields.Description.Fn
                    }
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    ' Returns True, like the other two summary-style lists in this file, while
                    ' most displays here return False.
                    Return True
                End Get
            End Property
        End Class

    End Class

#End Region

#Region "Equipment and Service Item Global Change"

    ''' <summary>
    ''' Handles global editing of equipment and service items over the
    ''' EquipmentServiceItemGlobalEdit view. The form uses a fill helper with Editable, while the
    ''' list builds its columns field by field.
    ''' </summary>
    Public Class BillableItemGlobalChange
        Inherits Interfaces.DisplayClassBase

        Public Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.View.EquipmentServiceItemGlobalEdit)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property
            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' Uses Fill_SkipGuidField rather than the Fill_SkipGuidWithoutRelationship helper
                ' called by the billing account displays.
                Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            ''' <summary>
            ''' Sorts by inventory policy, then type, then name. The list below uses the same three
            ''' keys and adds EquipmentServiceMainGUID last.
            ''' </summary>
            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    Return New String() {
                        Schema.View.EquipmentServiceItemGlobalEdit.Fields.Inventory_Policy.Fn,
                        Schema.View.EquipmentServiceItemGlobalEdit.Fields.Equipment_Or_Service_Type.Fn,
                        Schema.View.EquipmentServiceItemGlobalEdit.Fields.Equipment_or_Service_Name.Fn
                    }
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

        Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.View.EquipmentServiceItemGlobalEdit)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property
            ''' <summary>
            ''' Builds the columns without a fill helper. After the required values are set, every
            ''' data field of the source schema goes through the Select Case below and is added one
            ''' at a time with its own visibility and read-only mode. The schema flag is copied at
            ''' the end. UnbilledCallRecords.DisplayList follows the same pattern.
            ''' </summary>
            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, displayKey As String)

                Fill__SetRequiredValues(displaySchema, displayKey)

                ' Reads the table or view name, the display table and the field list once, before
                ' the loop; the first two are passed unchanged to every Fill__SingleField call.
                Dim tableSchema = displaySchema.SourceSchema.TableOrViewName
                Dim displayData = displaySchema.DisplayTable
                Dim allFields = displaySchema.SourceSchema.DataFields

                ' Adds columns in the order DataFields yields them. If the field collection is
                ' empty, the loop body never runs and only Fill__SetRequiredValues and the final
                ' flag assignment act on the schema.
                For Each fld As Unique.Utilities.DBField In allFields

                    Dim nameInView = fld.NameInView


                    Dim columnVisible As Schema.BaseDisplayCustomization.Visibility
                    Dim columnReadOnly As Schema.BaseDisplayCustomization.IsReadonly

                    ' VB runs only the first Case whose value equals NameInView. For example, a
                    ' field named like the Inventory_Policy Fn becomes visible and
                    ' ForExistingRecords. A field matching none of the names falls to Case Else
                    ' and becomes visible and Editable.
                    Select Case nameInView

                        ' Matches the key column by the literal "GUID" rather than a Fields
                        ' constant, so it depends on the view using exactly that name.
                        Case "GUID"
                            columnVisible = Schema.BaseDisplayCustomization.Visibility.FalseValue
                            columnReadOnly = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
                        ' Compares against this class's ParentGUIDFieldName property at run time.
                        ' A match takes its visibility from ShowParentGUIDField through
                        ' FillVisibleBooleanToEnum and stays Editable.
                        Case ParentGUIDFieldName 'Overriding base class because it should be editable for this display
                            columnVisible = FillVisibleBooleanToEnum(ShowParentGUIDField)
                            columnReadOnly = Schema.BaseDisplayCustomization.IsReadonly.Editable
                        ' Keeps type and name visible but ForExistingRecords, the same settings as
                        ' the inventory policy Case below. These three fields are also the form's
                        ' sort keys.
                        Case Schema.View.EquipmentServiceItemGlobalEdit.Fields.Equipment_Or_Service_Type.Fn,
                            Schema.View.EquipmentServiceItemGlobalEdit.Fields.Equipment_or_Service_Name.Fn
                            columnVisible = Schema.BaseDisplayCustomization.Visibility.TrueValue
                            columnReadOnly = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords

                        Case Schema.View.EquipmentServiceItemGlobalEdit.Fields.Inventory_Policy.Fn
                            columnVisible = Schema.BaseDisplayCustomization.Visibility.TrueValue
                            columnReadOnly = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords

                        ' Hides Is_Service_Type and EquipmentServiceMainGUID, but both are still
                        ' passed to Fill__SingleField. EquipmentServiceMainGUID is also the list's
                        ' last sort key.
                        Case Schema.View.EquipmentServiceItemGlobalEdit.Fields.Is_Service_Type.Fn,
                            Schema.View.EquipmentServiceItemGlobalEdit.Fields.EquipmentServiceMainGUID.Fn
                            columnVisible = Schema.BaseDisplayCustomization.Visibility.FalseValue
                            columnReadOnly = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords

                        ' Makes every other column visible and Editable, so a new column added to
                        ' the view becomes an editable column here unless a Case above names it.
                        Case Else

                            columnVisible = Schema.BaseDisplayCustomization.Visibility.TrueValue
                            columnReadOnly = Schema.BaseDisplayCustomization.IsReadonly.Editable

                    End Select

                    ' Both variables are assigned in every branch of the Select Case, so each
                    ' field is added with a mode chosen for it rather than an enum default.
                    Fill__SingleField(displayData, displayKey, fld, columnReadOnly, tableSchema, columnVisible)
                Next

                ' Sets the flag last, from the SkipFillSchema property below (False), after all
                ' fields have been added.
                displaySchema.SkipFillSchema = SkipFillSchema
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    Return String.Empty
                End Get
            End Property

            ''' <summary>
            ''' Uses the form's three sort keys plus EquipmentServiceMainGUID as the final
            ''' tie-breaker for items whose policy, type and name are equal.
            ''' </summary>
            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    Return New String() {
                        Schema.View.EquipmentServiceItemGlobalEdit.Fields.Inventory_Policy.Fn,
                        Schema.View.EquipmentServiceItemGlobalEdit.Fields.Equipment_Or_Service_Type.Fn,
                        Schema.View.EquipmentServiceItemGlobalEdit.Fields.Equipment_or_Service_Name.Fn,
                        Schema.View.EquipmentServiceItemGlobalEdit.Fields.EquipmentServiceMainGUID.Fn}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class
    End Class

#End Region

#Region "Bulk Assigned Account Change"

    ''' <summary>
    ''' Defines a bulk assigned account change over the BulkAssignedAccountChange view. The form and
    ''' the list both call Fill_SkipGuidWithoutRelationship with ForExistingRecords and sort only by
    ''' Item_Number_or_Name. Only the list overrides ParentGUIDFieldName, returning an empty name.
    ''' </summary>
    Public Class BulkAssignedAccountChange
        Inherits Interfaces.DisplayClassBase

        Public Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.View.BulkAssignedAccountChange)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property
            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Fill_SkipGuidWithoutRelationship(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    Return New String() {
                        Schema.View.BulkAssignedAccountChange.Fields.Item_Number_or_Name.Fn
                    }
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property

        End Class

        Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.View.BulkAssignedAccountChange)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property
            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Fill_SkipGuidWithoutRelationship(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    Return New String() {
                        Schema.View.BulkAssignedAccountChange.Fields.Item_Number_or_Name.Fn
                    }
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property

        End Class

    End Class

#End Region

#Region "Unbilled Call Records"

    ''' <summary>
    ''' Shows unbilled call record details over the UnbilledCallRecordDetail view. The form uses
    ''' Fill_SkipGuidField, and the list builds its columns by hand.
    ''' </summary>
    Public Class UnbilledCallRecords
        Inherits Interfaces.DisplayClassBase

        Public Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.View.UnbilledCallRecordDetail)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property
            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub

            ''' <summary>
            ''' Sorts the form by Directory_Number first, while the list sorts by Account_Number
            ''' first. The three date keys after it are the same in both, and none has a direction
            ''' suffix.
            ''' </summary>
            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    Return New String() {
                        Schema.View.UnbilledCallRecordDetail.Fields.Directory_Number.Fn,
                        Schema.View.UnbilledCallRecordDetail.Fields.Directory_Delete_Date.Fn,
                        Schema.View.UnbilledCallRecordDetail.Fields.Billing_Start_Date.Fn,
                        Schema.View.UnbilledCallRecordDetail.Fields.Billing_End_Date.Fn
                    }
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

        Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.View.UnbilledCallRecordDetail)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property
            ''' <summary>
            ''' Follows the same hand-built pattern as the global change list, but the read-only
            ''' mode never varies: every field gets ForExistingRecords, and the Select Case only
            ''' decides visibility.
            ''' </summary>
            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, displayKey As String)

                Fill__SetRequiredValues(displaySchema, displayKey)

                Dim tableSchema = displaySchema.SourceSchema.TableOrViewName
                Dim displayData = displaySchema.DisplayTable
                Dim allFields = displaySchema.SourceSchema.DataFields

                For Each fld As Unique.Utilities.DBField In allFields

                    Dim nameInView = fld.NameInView

                    Dim columnVisible As Schema.BaseDisplayCustomization.Visibility
                    Dim columnReadOnly As Schema.BaseDisplayCustomization.IsReadonly

                    Select Case nameInView

                        ' Hides six fields: the parent and child GUIDs, the BAS account GUID, the
                        ' charge type and two install dates. For example, Directory_Install_Date
                        ' is hidden, while Directory_Delete_Date, a sort key, falls to Case Else
                        ' and is shown.
                        Case Schema.View.UnbilledCallRecordDetail.Fields.parentGUID.Fn,
                            Schema.View.UnbilledCallRecordDetail.Fields.childGUID.Fn,
                            Schema.View.UnbilledCallRecordDetail.Fields.BASAccountGUID.Fn,
                            Schema.View.UnbilledCallRecordDetail.Fields.ChargeType.Fn,
                            Schema.View.UnbilledCallRecordDetail.Fields.Directory_Install_Date.Fn,
                            Schema.View.UnbilledCallRecordDetail.Fields.Set_Install_Date.Fn

                            columnVisible = Schema.BaseDisplayCustomization.Visibility.FalseValue
                            columnReadOnly = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords

                        ' Shows any field not named above, including columns later added to the
                        ' view.
                        Case Else

                            columnVisible = Schema.BaseDisplayCustomization.Visibility.TrueValue
                            columnReadOnly = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords

                    End Select

                    ' Adds each field exactly once per loop pass, with the visibility just chosen
                    ' and the fixed ForExistingRecords mode.
                    Fill__SingleField(displayData, displayKey, fld, columnReadOnly, tableSchema, columnVisible)
                Next

                ' Copies False from the SkipFillSchema property below onto the display schema
                ' after the loop.
                displaySchema.SkipFillSchema = SkipFillSchema
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    Return New String() {
                        Schema.View.UnbilledCallRecordDetail.Fields.Account_Number.Fn,
                        Schema.View.UnbilledCallRecordDetail.Fields.Directory_Delete_Date.Fn,
                        Schema.View.UnbilledCallRecordDetail.Fields.Billing_Start_Date.Fn,
                        Schema.View.UnbilledCallRecordDetail.Fields.Billing_End_Date.Fn
                    }
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class
    End Class

#End Region

#Region "BillingAccount Call Type Reimbursable Association"

    ''' <summary>
    ''' Links billing accounts to reimbursable call types in a single editable list, filled by
    ''' Fill_SkipGuidField with Editable.
    ''' </summary>
    Public Class BillingAccountCallTypeReimbursableAssociation
        Inherits Interfaces.DisplayClassBase

        Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.BillingAccountCallTypeReimbursableAssoc)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property
            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' Uses the parent GUID field as the first sort key as well, so rows are
                    ' ordered by billing account and, within one account, by call type.
                    Return Schema.BillingAccountCallTypeReimbursableAssoc.Fields.BillingAccountGUID.Fn
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    Return New String() {
                        Schema.BillingAccountCallTypeReimbursableAssoc.Fields.BillingAccountGUID.Fn,
                        Schema.BillingAccountCallTypeReimbursableAssoc.Fields.CallTypeGUID.Fn
                    }
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

    End Class

#End Region

#Region "BillingAccount Equipment and Service Reimbursable Association"

    ''' <summary>
    ''' Mirrors the call type association above for equipment and service types, with the same
    ''' helper, mode and parent field. The second sort key is EquipmentServiceTypeGUID.
    ''' </summary>
    Public Class BillingAccountEquipmentServiceReimbursableAssociation
        Inherits Interfaces.DisplayClassBase

        Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.BillingAccountEquipmentServiceReimbursableAssociation)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property
            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    Return Schema.BillingAccountEquipmentServiceReimbursableAssociation.Fields.BillingAccountGUID.Fn
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    Return New String() {
                        Schema.BillingAccountEquipmentServiceReimbursableAssociation.Fields.BillingAccountGUID.Fn,
                        Schema.BillingAccountEquipmentServiceReimbursableAssociation.Fields.EquipmentServiceTypeGUID.Fn
                    }
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

    End Class

#End Region

#Region "Bill Summary Recurring And One-Time Charges"

    ''' <summary>
    ''' Lists recurring and one-time charges from the BillSummaryRecurringAndOneTimeCharges view,
    ''' filled by Fill_SkipGuidDataType with ForExistingRecords. Unofficial bill summary by number
    ''' uses the same helper.
    ''' </summary>
    Public Class BillingEquipmentAndServiceSummary
        Inherits Interfaces.DisplayClassBase

        Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.View.BillSummaryRecurringAndOneTimeCharges)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property
            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    Return String.Empty
                End Get
            End Property

            ''' <summary>
            ''' Sorts on two descending keys: later fiscal year first, then, within one year, later
            ''' fiscal month first. For example, year 2 month 1 sorts ahead of year 1 month 12.
            ''' </summary>
            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    Return New String() {
                        Schema.View.BillSummaryRecurringAndOneTimeCharges.Fields.Fiscal_Year.Fn &
                            " DESC",
                         Schema.View.BillSummaryRecurringAndOneTimeCharges.Fields.Fiscal_Month.Fn &
                            " DESC"
                        }
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    ' Returns True, as does the combined financial summary list.
                    Return True
                End Get
            End Property
        End Class

    End Class
#End Region

#Region "Configured items by account"
    ''' <summary>
    ''' Covers configured items by account. The form edits the BilledAssignment table, while the
    ''' list reads the ConfiguredItemByAccount view, so the two classes use different field sets.
    ''' </summary>
    Public Class ConfiguredItemByAccount
        Inherits Interfaces.DisplayClassBase
        Public Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.BilledAssignment)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property
            ''' <summary>
            ''' Hides every form field missing from the dictionary (FalseValue), with
            ''' ForExistingRecords. The four named fields take their options from the
            ''' CustomListFieldOptions factory members instead.
            ''' </summary>
            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Dim customFieldOverrides As New Dictionary(Of String, CustomListFieldOptions)
                ' Adds one options object under three keys (item number or name, item type, delete
                ' date), so all three share the same instance. CustomerCodeGUID alone gets
                ' NewEditable.
                Dim readOnlyForExisting = CustomListFieldOptions.NewReadOnlyForExisting
                customFieldOverrides.Add(Schema.BilledAssignment.Fields.Item_Number_or_Name.Fn, readOnlyForExisting)
                customFieldOverrides.Add(Schema.BilledAssignment.Fields.Item_Type.Fn, readOnlyForExisting)
                customFieldOverrides.Add(Schema.BilledAssignment.Fields.CustomerCodeGUID.Fn, CustomListFieldOptions.NewEditable)
                customFieldOverrides.Add(Schema.BilledAssignment.Fields.Delete_Date.Fn, readOnlyForExisting)

                Fill_CustomList(displaySchema, displayKey, Schema.BaseDisplayCustomization.Visibility.FalseValue, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, True, customFieldOverrides)
            End Sub

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' Sorts the form by its GUID column only.
                    Return New String() {
                        Schema.BilledAssignment.Fields.GUID.Fn
                    }
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class
        Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.View.ConfiguredItemByAccount)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property
            ''' <summary>
            ''' Makes list columns visible with ForExistingRecords by default. Four ID and type
            ''' fields get NewHiddenReadOnlyForExisting, and ItemTypeValue gets NewExcluded, a
            ''' different option from hidden.
            ''' </summary>
            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Dim customFieldOverrides As New Dictionary(Of String, CustomListFieldOptions)
                customFieldOverrides.Add(Schema.View.ConfiguredItemByAccount.Fields.Account_Type.Fn, CustomListFieldOptions.NewHiddenReadOnlyForExisting)
                customFieldOverrides.Add(Schema.View.ConfiguredItemByAccount.Fields.BillingAccountGuid.Fn, CustomListFieldOptions.NewHiddenReadOnlyForExisting)
                customFieldOverrides.Add(Schema.View.ConfiguredItemByAccount.Fields.OrganizationGUID.Fn, CustomListFieldOptions.NewHiddenReadOnlyForExisting)
                customFieldOverrides.Add(Schema.View.ConfiguredItemByAccount.Fields.SiteGUID.Fn, CustomListFieldOptions.NewHiddenReadOnlyForExisting)
                customFieldOverrides.Add(Schema.View.ConfiguredItemByAccount.Fields.ItemTypeValue.Fn, CustomListFieldOptions.NewExcluded)
                Fill_CustomList(displaySchema, displayKey, Schema.BaseDisplayCustomization.Visibility.TrueValue, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, True, customFieldOverrides)
                ' Sets the limits after Fill_CustomList, naming the view's SiteGUID,
                ' OrganizationGUID and BillingAccountGuid fields. These are the same fields marked
                ' hidden above rather than excluded. Only the site call passes the extra False and
                ' True arguments.
                displaySchema.SetLimitBySite(Schema.View.ConfiguredItemByAccount.Fields.SiteGUID.ViewFieldItem, False, True)
                displaySchema.SetLimitByOrg(Schema.View.ConfiguredItemByAccount.Fields.OrganizationGUID.ViewFieldItem)
                displaySchema.SetLimitByAccount(Schema.View.ConfiguredItemByAccount.Fields.BillingAccountGuid.ViewFieldItem)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    Return New String() {
                        Schema.View.ConfiguredItemByAccount.Fields.Item_Number_or_Name.Fn
                    }
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    ' Returns True for the list, while the form above returns False.
                    Return True
                End Get
            End Property
        End Class
    End Class

#End Region


#End Region

#Region "Bill Summary By Number"

    ''' <summary>
    ''' Shows the unofficial bill summary by number as a list only, over the
    ''' UnofficialBillSummaryByNumber view.
    ''' </summary>
    Public Class UnofficialBillSummaryByNumber
        Inherits Interfaces.DisplayClassBase

        Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.View.UnofficialBillSummaryByNumber)


            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                ' Assigns the flag after the helper, so the display schema ends this Fill with
                ' True whatever the helper wrote. The SkipFillSchema property below returns False.
                displaySchema.SkipFillSchema = True
            End Sub

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' Sorts by Fiscal_Year descending, then Bill_Sequence descending, then
                    ' Account_Number unsuffixed. For example, year 3 sequence 2 precedes year 3
                    ' sequence 1, which precedes year 2 sequence 9.
                    Return New String() {
                        Schema.View.UnofficialBillSummaryByNumber.Fields.Fiscal_Year.Fn &
                            " DESC",
                        Schema.View.UnofficialBillSummaryByNumber.Fields.Bill_Sequence.Fn &
                            " DESC",
                        Schema.View.UnofficialBillSummaryByNumber.Fields.Account_Number.Fn
                    }
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

    End Class

#End Region


End Class
End Namespace
