' Declares seven display items for billing periods: an insert/update form on the BillingPeriod
' table and six lists over views of period, subtotal, billed call charge, run summary, funding and
' email status data. Each item returns its key, fills the display schema through a base helper
' with a read-only mode, and lists its sort entries. Where a column sorts descending, ' DESC' is
' appended to its entry. Only the form uses Fill_SkipGuidField; the lists use
' Fill_SkipGuidDataType. Three lists name BillingPeriodGUID as parent and so are scoped to one
' period, three return an empty parent name, and the form declares none.
Imports Unique.Meta

Namespace Display
Partial Public Class Keys
    Partial Public Class BillingPeriod
        Inherits Common.Display.Interfaces.DisplayClassBase
        Partial Class DisplayInsertUpdate
            Inherits Common.Display.Interfaces.DisplayItemBase(Of Schema.BillingPeriod)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' This overload gets no GUID field name, unlike the currency forms; it receives
                ' only the schema, the key and the ForExistingRecords mode.
                Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Sorting on the GUID key gives a fixed row order, though not a chronological
                    ' one.
                    Return {SchemaRef.Fn(Schema.BillingPeriod.Fields.GUID)}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return False
                End Get
            End Property

        End Class

        Partial Class DisplayList
            Inherits Common.Display.Interfaces.DisplayItemBase(Of Schema.View.BillingPeriodMenuListView)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property
            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' The by-data-type helper takes no field name; it is called with
                ' ForExistingRecords, the same mode as the form.
                Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub
            Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                Get
                    Return String.empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Two descending entries, Fiscal_Year_Name first and then Billing_Start_Date
                    ' within a year. For two periods with the same year name, the one with the
                    ' later start date is listed first; between different year names, the year
                    ' name alone decides.
                    Return {SchemaRef.Fn(Schema.View.BillingPeriodMenuListView.Fields.Fiscal_Year_Name) & " DESC", SchemaRef.Fn(Schema.View.BillingPeriodMenuListView.Fields.Billing_Start_Date) & " DESC"}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    ' True here, while the form returns False; the same split between True and
                    ' False recurs across the lists below.
                    Return True
                End Get
            End Property

        End Class

        Partial Public Class DisplayListSubTotalAll
            Inherits Common.Display.Interfaces.DisplayItemBase(Of Schema.View.DynamicBillingSubtotal)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return ListSubTotalAll
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' Editable rather than the ForExistingRecords mode used by the main list.
                Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                Get
                    Return String.empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Newest Creation_Date first, then Account_Number ascending to order rows that
                    ' share a creation date.
                    Return {SchemaRef.Fn(Schema.View.DynamicBillingSubtotal.Fields.Creation_Date) & " DESC", SchemaRef.Fn(Schema.View.DynamicBillingSubtotal.Fields.Account_Number)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return True
                End Get
            End Property
        End Class

        Partial Public Class DisplayListDynamicBillingBilledCallChargesSummary
            Inherits Common.Display.Interfaces.DisplayItemBase(Of Schema.View.DynamicBillingBilledCallChargesSummary)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return ListDynamicBillingBilledCallChargesSummary
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' Same helper and Editable mode as the subtotal list; this item differs in
                ' returning False from SkipFillSchema.
                Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                Get
                    Return String.empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Both entries ascend: the earliest Billing_Period_Start_Date comes first,
                    ' then Directory_Number within each period start.
                    Return {SchemaRef.Fn(Schema.View.DynamicBillingBilledCallChargesSummary.Fields.Billing_Period_Start_Date), SchemaRef.Fn(Schema.View.DynamicBillingBilledCallChargesSummary.Fields.Directory_Number)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

        Partial Public Class DisplayListBillingSummary
            Inherits Common.Display.Interfaces.DisplayItemBase(Of Schema.View.BillingRunSummaryMenu)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return ListBillingSummary
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                Get
                    ' Returns the BillingPeriodGUID field reference, which scopes this summary to
                    ' the rows of one billing period.
                    Return SchemaRef.Fn(Schema.View.BillingRunSummaryMenu.Fields.BillingPeriodGUID)
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Ascending by Fiscal_Year_Name, then by Completion_Date, so within one year
                    ' the earliest completed run comes first.
                    Return {SchemaRef.Fn(Schema.View.BillingRunSummaryMenu.Fields.Fiscal_Year_Name), SchemaRef.Fn(Schema.View.BillingRunSummaryMenu.Fields.Completion_Date)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return True
                End Get
            End Property
        End Class

        Partial Public Class DisplayListFundingSummary
            Inherits Common.Display.Interfaces.DisplayItemBase(Of Schema.View.BillingPeriodFundingSummary)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return ListFundingSummary
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                Get
                    ' Scoped to a billing period through BillingPeriodGUID, like the run summary
                    ' above.
                    Return SchemaRef.Fn(Schema.View.BillingPeriodFundingSummary.Fields.BillingPeriodGUID)
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Rows are ordered by Funded_Program, and by Customer_Code within each
                    ' program.
                    Return {SchemaRef.Fn(Schema.View.BillingPeriodFundingSummary.Fields.Funded_Program), SchemaRef.Fn(Schema.View.BillingPeriodFundingSummary.Fields.Customer_Code)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return True
                End Get
            End Property
        End Class

        Partial Public Class DisplayListEmailStatus
            Inherits Common.Display.Interfaces.DisplayItemBase(Of Schema.View.BillingPeriodCustomerCodeEmailStatus)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return ListEmailStatus
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                Get
                    ' The parent is the period's BillingPeriodGUID, giving one set of email status
                    ' rows per period.
                    Return SchemaRef.Fn(Schema.View.BillingPeriodCustomerCodeEmailStatus.Fields.BillingPeriodGUID)
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    Return {SchemaRef.Fn(Schema.View.BillingPeriodCustomerCodeEmailStatus.Fields.Customer_Code)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    ' True, like the funding and run summary lists that share this parent field.
                    Return True
                End Get
            End Property
        End Class

    End Class

End Class

End Namespace
