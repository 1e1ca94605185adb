' Declares seven display items for billing runs: a form and a main list over
' BillingRunMenuListView, a list of runs per billing period, and four lists keyed to one run. The
' per-run lists cover aggregates, imported calls, imported charges and invoice discrepancies, and
' each names BillingRunGUID as its parent field; the per-period list names BillingPeriodGUID. Four
' items fill through a GUID-skipping helper. The form and the two imported lists instead build a
' dictionary of per-field options and pass it to Fill_CustomList with NewReadOnlyForExisting. The
' form and the charges list return False from SkipFillSchema; the other five return True.
Imports Unique.Meta

Namespace Display
Partial Public Class Keys
    Partial Public Class BillingRun
        Inherits Common.Display.Interfaces.DisplayClassBase

        Partial Class DisplayInsertUpdate
            Inherits Common.Display.Interfaces.DisplayItemBase(Of Schema.View.BillingRunMenuListView)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)

                ' A map from field name to options, filled in two passes and then handed to
                ' Fill_CustomList together with NewReadOnlyForExisting.
                Dim activeAndUpdateableFieldsList As Dictionary(Of String, CustomListFieldOptions) = New Dictionary(Of String, CustomListFieldOptions)
                ' First pass: hands NewHiddenReadOnlyForExisting and the map to the base helper
                ' for Guid-typed fields. The argument order is schema, options, map, type.
                Fill_AddFieldExceptionsByDataType(displaySchema, CustomListFieldOptions.NewHiddenReadOnlyForExisting, activeAndUpdateableFieldsList, GetType(Guid))

                ' Second pass: walks the source schema's data fields by their NameInView.
                For Each dataField As Unique.Utilities.DBField In displaySchema.SourceSchema.DataFields
                    ' String.Contains is ordinal and case-sensitive, so Amount_Misc_1 matches and
                    ' Amount_misc_1 does not. Each match becomes NewEditable. Add raises
                    ' ArgumentException if the first pass already entered the same name.
                    If dataField.NameInView.Contains("_Misc_") Then activeAndUpdateableFieldsList.Add(dataField.NameInView, CustomListFieldOptions.NewEditable)
                Next

                ' Called after both passes so that the map carries the Guid entries and the _Misc_
                ' entries.
                Fill_CustomList(displaySchema, displayKey, CustomListFieldOptions.NewReadOnlyForExisting, activeAndUpdateableFieldsList)

            End Sub
            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' The form sorts by GUID and overrides no ParentGUIDFieldName.
                    Return {SchemaRef.Fn(Schema.View.BillingRunMenuListView.Fields.GUID)}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return False
                End Get
            End Property

        End Class

        Partial Class DisplayList
            Inherits Common.Display.Interfaces.DisplayItemBase(Of Schema.View.BillingRunMenuListView)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property
            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub
            Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                Get
                    Return String.empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Newest run first by Creation_Date.
                    Return {SchemaRef.Fn(Schema.View.BillingRunMenuListView.Fields.Creation_Date) & " DESC"}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return True
                End Get
            End Property

        End Class

        Partial Class DisplayListByBillingPeriod
            Inherits Common.Display.Interfaces.DisplayItemBase(Of Schema.BillingPeriodRun)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return ListByBillingPeriod
                End Get
            End Property
            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub
            Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                Get
                    ' Scopes runs to one billing period. The sort matches the main list's
                    ' descending Creation_Date, but runs over the BillingPeriodRun table.
                    Return SchemaRef.Fn(Schema.BillingPeriodRun.Fields.BillingPeriodGUID)
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    Return {SchemaRef.Fn(Schema.BillingPeriodRun.Fields.Creation_Date) & " DESC"}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return True
                End Get
            End Property

        End Class

        Partial Class DisplayListAggregateByRun
            Inherits Common.Display.Interfaces.DisplayItemBase(Of Schema.BillingPeriodAggregate)

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return ListAggregateByRun
                End Get
            End Property
            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' Editable, whereas the unscoped aggregate list uses ForExistingRecords through
                ' Fill_SkipGuidField.
                Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub
            Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                Get
                    ' BillingRunGUID ties each aggregate row to its run.
                    Return SchemaRef.Fn(Schema.BillingPeriodAggregate.Fields.BillingRunGUID)
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    Return {SchemaRef.Fn(Schema.BillingPeriodAggregate.Fields.Account_Number)}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return True
                End Get
            End Property

        End Class

        Partial Class DisplayListImportedCallsByRun
            Inherits Common.Display.Interfaces.DisplayItemBase(Of Schema.BillingPeriodImportedCalls)

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return ListImportedCallsByRun
                End Get
            End Property
            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)

                ' Despite its name, this holds a single options value,
                ' NewHiddenReadOnlyForExisting, used for both the Guid fields and
                ' BillingActionType.
                Dim activeAndUpdateableFieldsList As CustomListFieldOptions = CustomListFieldOptions.NewHiddenReadOnlyForExisting
                ' The dictionary comes from the base FillHelper method rather than New, unlike the
                ' charges list below.
                Dim customFieldList As Dictionary(Of String, CustomListFieldOptions) = FillHelperCreateCustomListDictionary()

                ' Adds the Guid-typed fields with the hidden option. This helper takes the map
                ' first and SchemaRef instead of the display schema.
                FillHelperAddFieldsByDataTypeToDictionary(customFieldList, SchemaRef, GetType(Guid), activeAndUpdateableFieldsList)

                'TFS 9686 Hide this field from default list (but keep it available for export):
                customFieldList.Add(SchemaRef.Fn(Schema.BillingPeriodImportedCalls.Fields.BillingActionType), activeAndUpdateableFieldsList)

                ' Runs after the BillingActionType entry so that field carries the hidden option.
                ' The Add before it raises ArgumentException if the Guid pass already entered that
                ' name.
                Fill_CustomList(displaySchema, displayKey, CustomListFieldOptions.NewReadOnlyForExisting, customFieldList)

            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                Get
                    Return SchemaRef.Fn(Schema.BillingPeriodImportedCalls.Fields.BillingRunGUID)
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Ascending Call_Date_and_Time, so the earliest imported call comes first.
                    Return {SchemaRef.Fn(Schema.BillingPeriodImportedCalls.Fields.Call_Date_and_Time)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return True
                End Get
            End Property

        End Class

        Partial Class DisplayListImportedCallChargesByRun
            Inherits Common.Display.Interfaces.DisplayItemBase(Of Schema.BillingPeriodImportedCharges)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return ListImportedCallChargesByRun
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)

                ' The same single options value as in the calls list.
                Dim activeAndUpdateableFieldsList As CustomListFieldOptions = CustomListFieldOptions.NewHiddenReadOnlyForExisting
                Dim customFieldList As Dictionary(Of String, CustomListFieldOptions) = New Dictionary(Of String, CustomListFieldOptions)

                ' The same Guid pass as the form, with displaySchema and a dictionary created with
                ' New.
                Fill_AddFieldExceptionsByDataType(displaySchema, activeAndUpdateableFieldsList, customFieldList, GetType(Guid))

                'TFS 9686 Hide this field from default list (but keep it available for export):
                customFieldList.Add(SchemaRef.Fn(Schema.BillingPeriodImportedCharges.Fields.BillingActionType), activeAndUpdateableFieldsList)

                Fill_CustomList(displaySchema, displayKey, CustomListFieldOptions.NewReadOnlyForExisting, customFieldList)

            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                Get
                    Return SchemaRef.Fn(Schema.BillingPeriodImportedCharges.Fields.BillingRunGUID)
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Ascending Item_Number_or_Name; unlike the calls list, this one returns False
                    ' from SkipFillSchema.
                    Return {SchemaRef.Fn(Schema.BillingPeriodImportedCharges.Fields.Item_Number_or_Name)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return False
                End Get
            End Property

        End Class

        Partial Class DisplayListInvoiceDiscrepanciesByRun
            Inherits Common.Display.Interfaces.DisplayItemBase(Of Schema.BillingPeriodInvoice)

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return ListInvoiceDiscrepanciesByRun
                End Get
            End Property
            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub
            Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                Get
                    ' BillingRunGUID scopes invoices to one run, and they are listed by ascending
                    ' Invoice_Number.
                    Return SchemaRef.Fn(Schema.BillingPeriodInvoice.Fields.BillingRunGUID)
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    Return {SchemaRef.Fn(Schema.BillingPeriodInvoice.Fields.Invoice_Number)}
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
