' Defines display definitions for billing-run data: billing runs, invoices, aggregates, validation
' results, funded programs and dynamic custom report parts. Each nested class derives from
' DisplayItemBase(Of T), where T is a DbSchema table or a DbView view. Each one supplies a display
' key constant, a Fill override that hands the display schema, key and an IsReadonly mode to an
' inherited fill helper, sort columns built through SchemaRef, and a SkipFillSchema flag. Classes
' that override ParentGUIDFieldName also name a parent GUID column. Most Fill bodies are a single
' helper call; the billing invoice editor instead builds a per-field exception map before calling
' Fill_CustomList.
Imports Unique.Cairs.APIBase
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.Cairs.Common.ExcelReportFramework
Imports DbSchema = Unique.CAIRS.Common.Schema
Imports DbView = Unique.CAIRS.Common.Schema.View

Namespace Display
    Partial Public Class Keys
        Partial Public Class BillingRun
            Inherits DisplayClassBase

            ''' <summary>
            ''' Lists cost-transfer invoices from the BillingRunCostTransferInvoices view. The
            ''' parent link comes from the view's AdditionalFields set through FnAdditional. The
            ''' sort column comes from the BillingPeriodInvoice table schema rather than from the
            ''' view's own Fields.
            ''' </summary>
            Public Class DisplayListRelatedCostTransferInvoices
                Inherits DisplayItemBase(Of DbView.BillingRunCostTransferInvoices)

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        ' The key constant is not declared on this class, so it resolves from the
                        ' enclosing BillingRun partial class or its DisplayClassBase chain.
                        Return ListRelatedCostTransferInvoices
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    ' Guid-typed columns go through Fill_SkipGuidDataType, and the Editable member
                    ' of IsReadonly is passed instead of the ForExistingRecords value that most
                    ' lists in this file use.
                    Fill_SkipGuidDataType(displaySchema, displayKey, DbSchema.BaseDisplayCustomization.IsReadonly.Editable)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        ' FnAdditional is needed here because BillingPeriodRunGUID is declared
                        ' under AdditionalFields, not Fields. Unlike every Fn call in this file,
                        ' it takes no second Boolean argument.
                        Return SchemaRef.FnAdditional(DbView.BillingRunCostTransferInvoices.AdditionalFields.BillingPeriodRunGUID)
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Invoice_Number is taken from DbSchema.BillingPeriodInvoice.Fields,
                        ' although the item's type argument is the DbView cost-transfer view.
                        Return New String() {SchemaRef.Fn(DbSchema.BillingPeriodInvoice.Fields.Invoice_Number, False)}
                    End Get
                End Property
                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        ' Every DisplayList-style class bound to a DbView type in this file
                        ' returns True here. The table-bound report and invoice classes mostly
                        ' return False.
                        Return True
                    End Get
                End Property
            End Class
            ''' <summary>
            ''' Lists per-customer-code email status for a billing run. The parent column is
            ''' resolved through Fn from the view's own Fields, unlike the cost-transfer list above.
            ''' </summary>
            Public Class DisplayListEmailStatus
                Inherits DisplayItemBase(Of DbView.BillingRunCustomerCodeEmailStatus)

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return ListEmailStatus
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    ' The same Fill_SkipGuidDataType call with Editable as in the cost-transfer
                    ' list, so the two BillingRun lists share one read-only mode.
                    Fill_SkipGuidDataType(displaySchema, displayKey, DbSchema.BaseDisplayCustomization.IsReadonly.Editable)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        ' The parent link is the view's BillingRunGUID column, which groups the
                        ' rows under a single billing run.
                        Return SchemaRef.Fn(DbView.BillingRunCustomerCodeEmailStatus.Fields.BillingRunGUID, False)
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Rows are sorted only by Customer_Code, so the order among rows that
                        ' share a code is not fixed by this array.
                        Return New String() {SchemaRef.Fn(DbView.BillingRunCustomerCodeEmailStatus.Fields.Customer_Code, False)}
                    End Get
                End Property
                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return True
                    End Get
                End Property
            End Class
        End Class
        Partial Public Class BillingRunMenuReport
            Inherits DisplayClassBase

            ''' <summary>
            ''' Top-level billing summary menu over the BillingRunSummaryMenu view. It names no
            ''' parent column and sorts on two columns from the view.
            ''' </summary>
            Public Class DisplayListBillingSummary
                Inherits DisplayItemBase(Of DbView.BillingRunSummaryMenu)

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return ListBillingSummary
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    ' Passes ForExistingRecords, where the two BillingRun lists above pass
                    ' Editable.
                    Fill_SkipGuidDataType(displaySchema, displayKey, DbSchema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        ' Returns an empty string instead of a column name, unlike the child lists
                        ' in this file, which each name a GUID column.
                        Return ""
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Two sort keys are given, Completion_Date first and Funded_Program
                        ' second. If the caller applies them left to right, rows with equal
                        ' completion dates are ordered by program.
                        Return New String() {SchemaRef.Fn(DbView.BillingRunSummaryMenu.Fields.Completion_Date, False), SchemaRef.Fn(DbView.BillingRunSummaryMenu.Fields.Funded_Program, False)}
                    End Get
                End Property
                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return True
                    End Get
                End Property
            End Class

        End Class
        Partial Public Class DynamicBillingCustomReportMain
            Inherits DisplayClassBase

            ''' <summary>
            ''' Editor definition for DynamicBillingCustomReportMain records. It does not override
            ''' ParentGUIDFieldName, so whatever DisplayItemBase provides is used.
            ''' </summary>
            Public Class DisplayInsertUpdate
                Inherits DisplayItemBase(Of DbSchema.DynamicBillingCustomReportMain)

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return InsertUpdate
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    ' This class uses Fill_SkipGuidField rather than Fill_SkipGuidDataType and
                    ' passes Editable, whereas the list of the same table below passes
                    ' ForExistingRecords.
                    Fill_SkipGuidField(displaySchema, displayKey, DbSchema.BaseDisplayCustomization.IsReadonly.Editable)
                End Sub

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Sorts on the GUID column, the same single-key pattern used by the other
                        ' InsertUpdate editors in this file that sort on an identifier.
                        Return New String() {SchemaRef.Fn(DbSchema.DynamicBillingCustomReportMain.Fields.GUID, False)}
                    End Get
                End Property
                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        ' False, matching the other table-bound editors here except
                        ' BillingValidation's, which returns True.
                        Return False
                    End Get
                End Property
            End Class
            ''' <summary>
            ''' Top-level list of custom report definitions, ordered by Report_Name and with no
            ''' parent column.
            ''' </summary>
            Public Class DisplayList
                Inherits DisplayItemBase(Of DbSchema.DynamicBillingCustomReportMain)

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return List
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    ' Same helper as the editor above but with ForExistingRecords instead of
                    ' Editable.
                    Fill_SkipGuidField(displaySchema, displayKey, DbSchema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        ' An empty string again, so this list is not tied to a parent GUID column.
                        Return ""
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' The only ordering is by Report_Name, so reports with equal names have no
                        ' order set by this array.
                        Return New String() {SchemaRef.Fn(DbSchema.DynamicBillingCustomReportMain.Fields.Report_Name, False)}
                    End Get
                End Property
                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        ' True here, while the editor for the same table returns False.
                        Return True
                    End Get
                End Property
            End Class
        End Class
        Partial Public Class DynamicBillingCustomReportFileInfo
            Inherits DisplayClassBase
            ''' <summary>
            ''' File-info rows belonging to one custom report. They link to the report through
            ''' DynamicBillingCustomReportMainGUID and are sorted by Position.
            ''' </summary>
            Public Class DisplayList
                Inherits DisplayItemBase(Of DbSchema.DynamicBillingCustomReportFileInfo)

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return List
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    ' Editable is passed, so this list and the section and element lists below all
                    ' use the same mode.
                    Fill_SkipGuidField(displaySchema, displayKey, DbSchema.BaseDisplayCustomization.IsReadonly.Editable)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        ' The same parent column name as the section list below, so both child
                        ' lists hang off one report main record.
                        Return SchemaRef.Fn(DbSchema.DynamicBillingCustomReportFileInfo.Fields.DynamicBillingCustomReportMainGUID, False)
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Position is the sole sort key. Two rows with the same Position therefore
                        ' have no order set by this array.
                        Return New String() {SchemaRef.Fn(DbSchema.DynamicBillingCustomReportFileInfo.Fields.Position, False)}
                    End Get
                End Property
                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        ' False, as for the section and element lists of the dynamic report.
                        Return False
                    End Get
                End Property
            End Class
        End Class
        Partial Public Class DynamicBillingCustomReportSection
            Inherits DisplayClassBase

            ''' <summary>
            ''' Sections of one custom report, keyed to the report by
            ''' DynamicBillingCustomReportMainGUID and ordered by Position.
            ''' </summary>
            Public Class DisplayList
                Inherits DisplayItemBase(Of DbSchema.DynamicBillingCustomReportSection)

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return List
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    ' Same call as the file-info list: Fill_SkipGuidField with Editable.
                    Fill_SkipGuidField(displaySchema, displayKey, DbSchema.BaseDisplayCustomization.IsReadonly.Editable)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        ' The parent column name matches the file-info list above, so both are
                        ' filtered by the same report GUID column.
                        Return SchemaRef.Fn(DbSchema.DynamicBillingCustomReportSection.Fields.DynamicBillingCustomReportMainGUID, False)
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Position gives the section order. Elements use their own Position within
                        ' each section.
                        Return New String() {SchemaRef.Fn(DbSchema.DynamicBillingCustomReportSection.Fields.Position, False)}
                    End Get
                End Property
                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return False
                    End Get
                End Property
            End Class
        End Class

        Partial Public Class DynamicBillingCustomReportElement
            Inherits DisplayClassBase
            ''' <summary>
            ''' Elements of the custom report. Unlike file info and sections, they name
            ''' DynamicBillingCustomReportSectionGUID as the parent column, so they sit one level
            ''' below the sections.
            ''' </summary>
            Public Class DisplayList
                Inherits DisplayItemBase(Of DbSchema.DynamicBillingCustomReportElement)

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return List
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    ' Editable with Fill_SkipGuidField, as for the other dynamic report lists.
                    Fill_SkipGuidField(displaySchema, displayKey, DbSchema.BaseDisplayCustomization.IsReadonly.Editable)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        ' The parent is the section GUID, not the report main GUID used by the
                        ' file-info and section lists.
                        Return SchemaRef.Fn(DbSchema.DynamicBillingCustomReportElement.Fields.DynamicBillingCustomReportSectionGUID, False)
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Position is used again as the only sort key, this time within a section.
                        Return New String() {SchemaRef.Fn(DbSchema.DynamicBillingCustomReportElement.Fields.Position, False)}
                    End Get
                End Property
                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return False
                    End Get
                End Property
            End Class
        End Class

        Partial Public Class BillingRunRateSummary
            Inherits DisplayClassBase
            ''' <summary>
            ''' Per-run rate summary from the BillingRunRateSummary view, filtered by BillingRunGUID
            ''' and ordered by Billing_Currency.
            ''' </summary>
            Public Class DisplayList
                Inherits DisplayItemBase(Of DbView.BillingRunRateSummary)

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return List
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    ' ForExistingRecords with the data-type variant of the fill helper, as for the
                    ' other aggregate views below.
                    Fill_SkipGuidDataType(displaySchema, displayKey, DbSchema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        ' Filters on the view's BillingRunGUID column, the same column name the
                        ' vendor aggregate lists use.
                        Return SchemaRef.Fn(DbView.BillingRunRateSummary.Fields.BillingRunGUID, False)
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Billing_Currency is the single sort key, so rows sharing a currency keep
                        ' no order set here.
                        Return New String() {SchemaRef.Fn(DbView.BillingRunRateSummary.Fields.Billing_Currency, False)}
                    End Get
                End Property
                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return True
                    End Get
                End Property
            End Class
        End Class
        Partial Public Class BillingRunInvoice
            Inherits DisplayClassBase

            ''' <summary>
            ''' Invoice editor over the BillingPeriodInvoice table. It is the only class in this
            ''' file that builds its field options by hand instead of calling a single Fill_Skip
            ''' helper.
            ''' </summary>
            Public Class DisplayInsertUpdate
                Inherits DisplayItemBase(Of DbSchema.BillingPeriodInvoice)

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return InsertUpdate
                    End Get
                End Property

                ''' <summary>
                ''' Builds a map from view field names to CustomListFieldOptions and passes it with
                ''' a general ReadOnlyForExisting option to Fill_CustomList. Guid-typed fields are
                ''' handed to Fill_AddFieldExceptionsByDataType with a hidden,
                ''' read-only-for-existing option. Fields whose view name starts with "Misc", and
                ''' the Invoice_Notes field, are then set to an editable option. Example: for fields
                ''' GUID, Invoice_Number, MiscFee and Invoice_Notes, the last two are mapped to
                ''' editable, and Invoice_Number has no map entry, leaving it to the general option.
                ''' </summary>
                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)


                    ' Keys are NameInView strings. The same dictionary is first handed to the
                    ' data-type helper and then extended in the loop, so the call order matters:
                    ' entries written in the loop are the ones that remain.
                    Dim lFieldsMisc As New Dictionary(Of String, DisplayItemBase.CustomListFieldOptions)
                    ' GetType(Guid) limits this pass to Guid-typed fields, and the hidden option
                    ' is the value supplied for them.
                    Fill_AddFieldExceptionsByDataType(displaySchema, DisplayItemBase.CustomListFieldOptions.NewHiddenReadOnlyForExisting(), lFieldsMisc, GetType(Guid))


                    ' One options instance is created and the same reference is stored for every
                    ' Misc field, so any change to it made through one entry is seen through all
                    ' of them.
                    Dim CustomListFieldOption_Editable As DisplayItemBase.CustomListFieldOptions = DisplayItemBase.CustomListFieldOptions.NewEditable()


                    ' DirectCast throws InvalidCastException if DBFields is not a List(Of DBField)
                    ' at run time. If DBFields is Nothing, the For Each throws
                    ' NullReferenceException.
                    For Each DBField As Unique.Utilities.DBField In DirectCast(SchemaRef.DBFields, List(Of Unique.Utilities.DBField))
                        ' The flag is reset on each pass, so a field is marked only by its own
                        ' name checks.
                        Dim isMisc As Boolean = False

                        ' String.StartsWith(String) compares case-sensitively under the current
                        ' culture, so "MiscFee" matches but "miscFee" does not. Invoice_Notes is
                        ' matched by exact equality with the text of the enum member, not by
                        ' prefix.
                        If DBField.NameInView.StartsWith("Misc") Then
                            isMisc = True
                        ElseIf DBField.NameInView = DbSchema.BillingPeriodInvoice.Fields.Invoice_Notes.ToString() Then
                            isMisc = True
                        End If
                        If isMisc Then
                            ' The indexer adds a new key or replaces an existing value. A field
                            ' named "Misc…" that was already added by the Guid pass therefore ends
                            ' up editable, and duplicate names collapse to one entry.
                            lFieldsMisc(DBField.NameInView) = CustomListFieldOption_Editable
                        End If
                    Next

                    ' NewReadOnlyForExisting is the option supplied alongside the map. In the
                    ' example above, Invoice_Number, which has no map entry, is covered only by
                    ' this argument.
                    Fill_CustomList(displaySchema, displayKey, DisplayItemBase.CustomListFieldOptions.NewReadOnlyForExisting(), lFieldsMisc)
                End Sub

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Sorts on the invoice GUID. The list class below sorts by Invoice_Date
                        ' instead.
                        Return New String() {SchemaRef.Fn(DbSchema.BillingPeriodInvoice.Fields.GUID, False)}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        ' False, like the other table-bound invoice classes in this file.
                        Return False
                    End Get
                End Property

            End Class
            ''' <summary>
            ''' Invoice list over the same table, with no parent column and newest dates first.
            ''' </summary>
            Public Class DisplayList
                Inherits DisplayItemBase(Of DbSchema.BillingPeriodInvoice)

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return List
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    ' Uses the standard Fill_SkipGuidField path with ForExistingRecords rather
                    ' than the custom exception map of the editor.
                    Fill_SkipGuidField(displaySchema, displayKey, DbSchema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        ' An empty string, so the invoice list is not scoped to a parent GUID
                        ' column.
                        Return ""
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' " DESC" is appended to the resolved column name. This is the only sort
                        ' key in the file that carries its own direction; all the others carry
                        ' none.
                        Return New String() {SchemaRef.Fn(DbSchema.BillingPeriodInvoice.Fields.Invoice_Date, False) & " DESC"}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return False
                    End Get
                End Property

            End Class


        End Class
        Partial Public Class BillingRunInvoiceImportFile
            Inherits DisplayClassBase
            ''' <summary>
            ''' Import files of a vendor invoice. It is table-bound but uses Fill_SkipGuidDataType
            ''' and returns True for SkipFillSchema.
            ''' </summary>
            Public Class DisplayList
                Inherits DisplayItemBase(Of DbSchema.BillingPeriodInvoiceImportFile)

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return List
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    ' The data-type variant with ForExistingRecords, although
                    ' DbSchema.BillingPeriodInvoiceImportFile is a table rather than a view.
                    Fill_SkipGuidDataType(displaySchema, displayKey, DbSchema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        ' The parent is BillingPeriodVendorInvoiceGUID, so these rows are grouped
                        ' by vendor invoice rather than by billing run.
                        Return SchemaRef.Fn(DbSchema.BillingPeriodInvoiceImportFile.Fields.BillingPeriodVendorInvoiceGUID, False)
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Ordered by File_Name, so the files appear alphabetically under the
                        ' collation that the sort uses.
                        Return New String() {SchemaRef.Fn(DbSchema.BillingPeriodInvoiceImportFile.Fields.File_Name, False)}
                    End Get
                End Property
                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return True
                    End Get
                End Property
            End Class
        End Class

        Partial Public Class BillingRunVendorCallNumberChargeTotalsAggregate
            Inherits DisplayClassBase
            ''' <summary>
            ''' Vendor call-number charge totals for a billing run. The sort column is the same
            ''' column as the parent link.
            ''' </summary>
            Public Class DisplayList
                Inherits DisplayItemBase(Of DbView.BillingRunVendorCallNumberChargeTotalsAggregate)

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return List
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    Fill_SkipGuidDataType(displaySchema, displayKey, DbSchema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        ' BillingRunGUID is the parent column of this view.
                        Return SchemaRef.Fn(DbView.BillingRunVendorCallNumberChargeTotalsAggregate.Fields.BillingRunGUID, False)
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' The same BillingRunGUID is used as the only sort key. It is the same
                        ' column named in ParentGUIDFieldName.
                        Return New String() {SchemaRef.Fn(DbView.BillingRunVendorCallNumberChargeTotalsAggregate.Fields.BillingRunGUID, False)}
                    End Get
                End Property
                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return True
                    End Get
                End Property
            End Class
        End Class
        Partial Public Class BillingRunVendorCallTotalsAggregate
            Inherits DisplayClassBase
            ''' <summary>
            ''' Vendor call totals for a billing run, laid out exactly like the call-number
            ''' aggregate above, with parent and sort on BillingRunGUID.
            ''' </summary>
            Public Class DisplayList
                Inherits DisplayItemBase(Of DbView.BillingRunVendorCallTotalsAggregate)

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return List
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    ' Same helper and mode as the other vendor aggregate list.
                    Fill_SkipGuidDataType(displaySchema, displayKey, DbSchema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        ' Parent column BillingRunGUID, as in the call-number aggregate.
                        Return SchemaRef.Fn(DbView.BillingRunVendorCallTotalsAggregate.Fields.BillingRunGUID, False)
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Sorts on the parent column, as the call-number aggregate does.
                        Return New String() {SchemaRef.Fn(DbView.BillingRunVendorCallTotalsAggregate.Fields.BillingRunGUID, False)}
                    End Get
                End Property
                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return True
                    End Get
                End Property
            End Class
        End Class
        Partial Public Class BillingPeriodNumberAggregate
            Inherits DisplayClassBase

            ''' <summary>
            ''' Editor for BillingPeriodNumberAggregate rows. Unlike most editors here, it passes
            ''' ForExistingRecords.
            ''' </summary>
            Public Class DisplayInsertUpdate
                Inherits DisplayItemBase(Of DbSchema.BillingPeriodNumberAggregate)

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return InsertUpdate
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    ' ForExistingRecords with Fill_SkipGuidField, where the report and
                    ' funded-program editors pass Editable.
                    Fill_SkipGuidField(displaySchema, displayKey, DbSchema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                End Sub

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' The editor's sort column is BillingRunGUID, while the lists below sort
                        ' by code and item.
                        Return New String() {SchemaRef.Fn(DbSchema.BillingPeriodNumberAggregate.Fields.BillingRunGUID, False)}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return False
                    End Get
                End Property
            End Class
            ''' <summary>
            ''' Number aggregates of one billing run, sorted by customer code, then item.
            ''' </summary>
            Public Class DisplayList
                Inherits DisplayItemBase(Of DbSchema.BillingPeriodNumberAggregate)

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return List
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    ' This list uses Fill_SkipGuidDataType, while the editor of the same table
                    ' uses Fill_SkipGuidField.
                    Fill_SkipGuidDataType(displaySchema, displayKey, DbSchema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        ' Filters by BillingRunGUID. DisplayListByCustomerCode below filters the
                        ' same table by CustomerCodeGUID instead.
                        Return SchemaRef.Fn(DbSchema.BillingPeriodNumberAggregate.Fields.BillingRunGUID, False)
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Two keys: Customer_Code first, then Item_Number_or_Name within each
                        ' code.
                        Return New String() {SchemaRef.Fn(DbSchema.BillingPeriodNumberAggregate.Fields.Customer_Code, False), SchemaRef.Fn(DbSchema.BillingPeriodNumberAggregate.Fields.Item_Number_or_Name, False)}
                    End Get
                End Property
                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return True
                    End Get
                End Property
            End Class
            ''' <summary>
            ''' The same table seen from one customer code. It has its own key constant,
            ''' ListByCustomerCode.
            ''' </summary>
            Public Class DisplayListByCustomerCode
                Inherits DisplayItemBase(Of DbSchema.BillingPeriodNumberAggregate)

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return ListByCustomerCode
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    Fill_SkipGuidDataType(displaySchema, displayKey, DbSchema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        ' Scoping by CustomerCodeGUID makes the customer code fixed, so the sort
                        ' below uses Invoice_Number in place of Customer_Code.
                        Return SchemaRef.Fn(DbSchema.BillingPeriodNumberAggregate.Fields.CustomerCodeGUID, False)
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Invoice_Number first, then Item_Number_or_Name, mirroring the per-run
                        ' list with invoice in place of customer code.
                        Return New String() {SchemaRef.Fn(DbSchema.BillingPeriodNumberAggregate.Fields.Invoice_Number, False), SchemaRef.Fn(DbSchema.BillingPeriodNumberAggregate.Fields.Item_Number_or_Name, False)}
                    End Get
                End Property
                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return True
                    End Get
                End Property
            End Class
        End Class

        Partial Public Class BillingRunInsufficientFundsDetails
            Inherits DisplayClassBase

            ''' <summary>
            ''' Editor over the BillingRunInsufficientFundsDetails view. Unlike the view-backed
            ''' lists, it returns False for SkipFillSchema.
            ''' </summary>
            Public Class DisplayInsertUpdate
                Inherits DisplayItemBase(Of DbView.BillingRunInsufficientFundsDetails)

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return InsertUpdate
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    ' Fill_SkipGuidField with ForExistingRecords, while the three lists below use
                    ' the data-type variant.
                    Fill_SkipGuidField(displaySchema, displayKey, DbSchema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                End Sub

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Sorted by Customer_Code, the same key as DisplayList and
                        ' DisplayListByBillingPeriod of this view.
                        Return New String() {SchemaRef.Fn(DbView.BillingRunInsufficientFundsDetails.Fields.Customer_Code, False)}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        ' False, unlike the three lists of this same view, which return True.
                        Return False
                    End Get
                End Property
            End Class
            ''' <summary>
            ''' Insufficient-funds list. Its parent column is the view's own GUID column rather than
            ''' a foreign GUID.
            ''' </summary>
            Public Class DisplayList
                Inherits DisplayItemBase(Of DbView.BillingRunInsufficientFundsDetails)

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return List
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    ' Same helper and mode as the two sibling lists below.
                    Fill_SkipGuidDataType(displaySchema, displayKey, DbSchema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        ' Fields.GUID is named as the parent column here, whereas the sibling
                        ' lists name CustomerCodeGUID and BillingPeriodGUID.
                        Return SchemaRef.Fn(DbView.BillingRunInsufficientFundsDetails.Fields.GUID, False)
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Customer_Code is the only sort key.
                        Return New String() {SchemaRef.Fn(DbView.BillingRunInsufficientFundsDetails.Fields.Customer_Code, False)}
                    End Get
                End Property
                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return True
                    End Get
                End Property
            End Class
            ''' <summary>
            ''' The insufficient-funds rows for one customer code, in date order.
            ''' </summary>
            Public Class DisplayListByCustomerCode
                Inherits DisplayItemBase(Of DbView.BillingRunInsufficientFundsDetails)

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return ListByCustomerCode
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    ' The data-type variant with ForExistingRecords, as in the other lists of this
                    ' view.
                    Fill_SkipGuidDataType(displaySchema, displayKey, DbSchema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        ' Filters on CustomerCodeGUID.
                        Return SchemaRef.Fn(DbView.BillingRunInsufficientFundsDetails.Fields.CustomerCodeGUID, False)
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Billing_Start_Date orders the rows by period start, since the customer
                        ' is fixed by the parent column.
                        Return New String() {SchemaRef.Fn(DbView.BillingRunInsufficientFundsDetails.Fields.Billing_Start_Date, False)}
                    End Get
                End Property
                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return True
                    End Get
                End Property
            End Class
            ''' <summary>
            ''' The insufficient-funds rows for one billing period, listed by customer.
            ''' </summary>
            Public Class DisplayListByBillingPeriod
                Inherits DisplayItemBase(Of DbView.BillingRunInsufficientFundsDetails)

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return ListByBillingPeriod
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    ' Same fill call as the other two insufficient-funds lists.
                    Fill_SkipGuidDataType(displaySchema, displayKey, DbSchema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        ' Filters on BillingPeriodGUID.
                        Return SchemaRef.Fn(DbView.BillingRunInsufficientFundsDetails.Fields.BillingPeriodGUID, False)
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Customer_Code orders the customers within the period.
                        Return New String() {SchemaRef.Fn(DbView.BillingRunInsufficientFundsDetails.Fields.Customer_Code, False)}
                    End Get
                End Property
                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return True
                    End Get
                End Property
            End Class
        End Class

        Partial Public Class BillingValidation
            Inherits DisplayClassBase

            ''' <summary>
            ''' Editor over the BillingValidation view. It is the only InsertUpdate class in this
            ''' file that returns True for SkipFillSchema.
            ''' </summary>
            Public Class DisplayInsertUpdate
                Inherits DisplayItemBase(Of DbView.BillingValidation)

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return InsertUpdate
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    ' Fill_SkipGuidField with ForExistingRecords.
                    Fill_SkipGuidField(displaySchema, displayKey, DbSchema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                End Sub

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Sorts on VendorInvoiceGUID.
                        Return New String() {SchemaRef.Fn(DbView.BillingValidation.Fields.VendorInvoiceGUID, False)}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        ' True, where every other InsertUpdate class here returns False.
                        Return True
                    End Get
                End Property
            End Class
            ''' <summary>
            ''' Unscoped validation list ordered by CustomerCodeGUID.
            ''' </summary>
            Public Class DisplayList
                Inherits DisplayItemBase(Of DbView.BillingValidation)

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return List
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    ' The data-type variant, shared by all three validation lists.
                    Fill_SkipGuidDataType(displaySchema, displayKey, DbSchema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        ' An empty string, so this variant is not tied to a parent column.
                        Return ""
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Sorts on a GUID column, which gives a fixed order but not one based on
                        ' readable values.
                        Return New String() {SchemaRef.Fn(DbView.BillingValidation.Fields.CustomerCodeGUID, False)}
                    End Get
                End Property
                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return True
                    End Get
                End Property
            End Class

            ''' <summary>
            ''' Validation rows of one vendor invoice, ordered by customer code GUID.
            ''' </summary>
            Public Class DisplayListByVendorInvoice
                Inherits DisplayItemBase(Of DbView.BillingValidation)


                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        ' Returns List, the same constant that DisplayList above returns.
                        Return List
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    ' Same fill call as the other validation lists.
                    Fill_SkipGuidDataType(displaySchema, displayKey, DbSchema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        ' The parent column is VendorInvoiceGUID.
                        Return SchemaRef.Fn(DbView.BillingValidation.Fields.VendorInvoiceGUID, False)
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' The order is by CustomerCodeGUID within the vendor invoice.
                        Return New String() {SchemaRef.Fn(DbView.BillingValidation.Fields.CustomerCodeGUID, False)}
                    End Get
                End Property
                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return True
                    End Get
                End Property
            End Class

            ''' <summary>
            ''' The mirror of the previous class: scoped by customer code and ordered by vendor
            ''' invoice.
            ''' </summary>
            Public Class DisplayListByCustomerCode
                Inherits DisplayItemBase(Of DbView.BillingValidation)

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        ' Also returns List, like DisplayList and DisplayListByVendorInvoice in
                        ' this class.
                        Return List
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    ' Same helper and mode as its two siblings.
                    Fill_SkipGuidDataType(displaySchema, displayKey, DbSchema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        ' The parent column is CustomerCodeGUID, the column that the
                        ' vendor-invoice variant sorts on.
                        Return SchemaRef.Fn(DbView.BillingValidation.Fields.CustomerCodeGUID, False)
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Sorts on VendorInvoiceGUID, the column that the vendor-invoice variant
                        ' filters on.
                        Return New String() {SchemaRef.Fn(DbView.BillingValidation.Fields.VendorInvoiceGUID, False)}
                    End Get
                End Property
                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return True
                    End Get
                End Property
            End Class
        End Class
        Partial Public Class BillingFundedProgram
            Inherits DisplayClassBase
            ''' <summary>
            ''' Editor for funded programs, using Editable and sorted by Funded_Program.
            ''' </summary>
            Public Class DisplayInsertUpdate
                Inherits DisplayItemBase(Of DbSchema.BillingFundedProgram)

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return InsertUpdate
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    ' Editable, like the dynamic report editors.
                    Fill_SkipGuidField(displaySchema, displayKey, DbSchema.BaseDisplayCustomization.IsReadonly.Editable)
                End Sub

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Funded_Program is the only sort key.
                        Return New String() {SchemaRef.Fn(DbSchema.BillingFundedProgram.Fields.Funded_Program, False)}
                    End Get
                End Property
                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        ' False, as for the other table-bound editors.
                        Return False
                    End Get
                End Property
            End Class

            Partial Public Class DisplayList
                Inherits DisplayItemBase(Of DbSchema.BillingFundedProgram)

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        ' Key constant List, taken from the enclosing BillingFundedProgram partial
                        ' class or its base.
                        Return List
                    End Get
                End Property
                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    ' ForExistingRecords, where the editor of the same table above passes
                    ' Editable.
                    Fill_SkipGuidField(displaySchema, displayKey, DbSchema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        ' An empty string, so the funded-program list has no parent column.
                        Return ""
                    End Get
                End Property

            End Class

        End Class
    End Class

End Namespace
