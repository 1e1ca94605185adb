' Declares display definitions for funded-program billing data. Each outer DisplayClassBase
' subclass stands for one table, view or report, and nests DisplayItemBase(Of T) subclasses, one
' per screen shape such as list, list by account, list with year or insert/update. Each nested
' item supplies a fixed set of overrides that the base classes read: a display key, a Fill that
' picks which base fill routine runs and with which read-only setting, a parent key field name, an
' ordering and a SkipFillSchema flag. Field names come from SchemaRef.Fn on the bound type's
' Fields, except in the two grouped-by-funded lists, which use a literal. No item keeps state, and
' OrderByFields builds a new array on every read.
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Display.Defaults
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities

Namespace Display
    Partial Public Class Keys

        ''' <summary>
        ''' Holds the display items for the funded program records themselves: a plain list over the
        ''' schema table and a list over the FundedProgramByAccount view.
        ''' </summary>
        Public Class BillingFundedProgram
            Inherits DisplayClassBase

            Partial Public Class DisplayList
                Inherits DisplayItemBase(Of Schema.BillingFundedProgram)

                ''' <summary>
                ''' This list overrides neither DisplayKey nor Fill, so both come from
                ''' DisplayItemBase unchanged; it only fixes the sort, which is a single ascending
                ''' key on the funded program name field.
                ''' </summary>
                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' The second argument to SchemaRef.Fn is False in every call in this file,
                        ' so any change to how names are produced should be made the same way
                        ' across all items to keep sort, parent and option keys consistent.
                        Return New String() {
                            SchemaRef.Fn(Schema.BillingFundedProgram.Fields.Funded_Program, False)
                                            }
                    End Get
                End Property

                ''' <summary>
                ''' Returns True. Not every item in this file that returns True is bound to a view,
                ''' and some view-bound items return False, so check each item's value before
                ''' copying it.
                ''' </summary>
                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return True
                    End Get
                End Property
            End Class

            ''' <summary>
            ''' Second item under the same outer class, bound to the FundedProgramByAccount view
            ''' instead of the table; it is told apart from DisplayList by the ListByAccount key.
            ''' </summary>
            Public Class DisplayListByAccount
                Inherits DisplayItemBase(Of View.FundedProgramByAccount)

                ''' <summary>
                ''' Returning the shared ListByAccount value instead of a literal keeps the key
                ''' equal to the one used by
                ''' BillingFundedProgramUnderfundedCostTransfer.DisplayListByAccount.
                ''' </summary>
                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return ListByAccount
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As DisplaySchemaData, displayKey As String)
                    ' Uses the data-type-based skip routine with the ForExistingRecords setting,
                    ' while DisplayList above relies on the base Fill. Swapping in
                    ' Fill_SkipGuidField would call a different base routine, so keep the routine
                    ' and the setting paired as they are.
                    MyBase.Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                End Sub

                ''' <summary>
                ''' Names no parent key field. The child items in this file, such as the account
                ''' association and column mapping lists, return a real field name instead.
                ''' </summary>
                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        Return String.Empty
                    End Get
                End Property

                ''' <summary>
                ''' Sorts the view rows by funded program, the same key that the table-bound
                ''' DisplayList uses, so both lists order their rows the same way.
                ''' </summary>
                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        Return New String() {
                            SchemaRef.Fn(View.FundedProgramByAccount.Fields.Funded_Program, False)
                                            }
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
        ''' Display items for the rows linking funded programs to billing accounts: a list and an
        ''' insert/update form over the table, plus a list over the BillingFundedAccountYear view
        ''' that adds a fiscal year name.
        ''' </summary>
        Public Class BillingFundedProgramAccountAssoc
            Inherits DisplayClassBase

            ''' <summary>
            ''' Association list shown beneath a funded program. Unlike most lists in this file it
            ''' uses the Editable setting, so existing association rows are not locked by this item.
            ''' </summary>
            Public Class DisplayList
                Inherits DisplayItemBase(Of Schema.BillingFundedProgramAccountAssoc)

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return List
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As DisplaySchemaData, displayKey As String)
                    ' Same call and setting as DisplayInsertUpdate below, so the list and the form
                    ' apply one read-only rule; a change to one should be matched in the other.
                    MyBase.Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                    Get
                        ' Ties each row to its funded program through FundedProgramGUID.
                        ' DisplayInsertUpdate on the same table names BillingAccountGUID as its
                        ' parent instead, so the two items look at the link from opposite ends.
                        Return SchemaRef.Fn(Schema.BillingFundedProgramAccountAssoc.Fields.FundedProgramGUID, False)
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Sorts by the billing account GUID value, not by an account number, so
                        ' rows come out in GUID order rather than in any order a user would read
                        ' as meaningful.
                        Return New String() {
                            SchemaRef.Fn(Schema.BillingFundedProgramAccountAssoc.Fields.BillingAccountGUID, False)
                                            }
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        ' Returns False, unlike the view-based BillingFundedProgram lists above.
                        Return False
                    End Get
                End Property
            End Class

            ''' <summary>
            ''' Year-aware variant of the association list, bound to the BillingFundedAccountYear
            ''' view and keyed as ListWithYear so it can sit alongside DisplayList.
            ''' </summary>
            Public Class DisplayListWithYear
                Inherits DisplayItemBase(Of View.BillingFundedAccountYear)

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return ListWithYear
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As DisplaySchemaData, displayKey As String)
                    ' The map holds only the fields that differ from the general option passed to
                    ' Fill_CustomList; fields left out of the map are not named here.
                    Dim _options As New Dictionary(Of String, CustomListFieldOptions)
                    ' Fiscal_Year_Name is the single exception: it gets NewReadOnlyForExisting,
                    ' while the general option below is NewEditable. With fields Fiscal_Year_Name
                    ' and BillingAccountGUID, only the first has an entry in the map.
                    _options.Add(SchemaRef.Fn(View.BillingFundedAccountYear.Fields.Fiscal_Year_Name, False), CustomListFieldOptions.NewReadOnlyForExisting)

                    ' This overload takes the general option and the map; the import-template
                    ' items use a longer overload with separate visibility, read-only and flag
                    ' arguments.
                    MyBase.Fill_CustomList(displaySchema, displayKey, CustomListFieldOptions.NewEditable, _options)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        ' Uses the same FundedProgramGUID parent field and the same
                        ' BillingAccountGUID sort as DisplayList, so both lists group and order a
                        ' program's accounts identically.
                        Return SchemaRef.Fn(View.BillingFundedAccountYear.Fields.FundedProgramGUID, False)
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        Return New String() {
                            SchemaRef.Fn(View.BillingFundedAccountYear.Fields.BillingAccountGUID, False)
                                            }
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return False
                    End Get
                End Property
            End Class

            ''' <summary>
            ''' Insert/update form for one association row. It names BillingAccountGUID as parent,
            ''' so it is keyed from the account side even though DisplayList is keyed from the
            ''' funded program side.
            ''' </summary>
            Public Class DisplayInsertUpdate
                Inherits DisplayItemBase(Of Schema.BillingFundedProgramAccountAssoc)

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return InsertUpdate
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As DisplaySchemaData, displayKey As String)
                    ' Skips GUID fields by field with the Editable setting, the same as
                    ' DisplayList, so the form and the list agree on which fields can be changed.
                    MyBase.Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                    Get
                        ' Changing this parent field does not affect DisplayList, which names
                        ' FundedProgramGUID; each item keeps its own value.
                        Return SchemaRef.Fn(Schema.BillingFundedProgramAccountAssoc.Fields.BillingAccountGUID, False)
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Orders by the row's own GUID, which gives a stable order but not a
                        ' readable one.
                        Return New String() {
                            SchemaRef.Fn(Schema.BillingFundedProgramAccountAssoc.Fields.GUID, False)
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

        ''' <summary>
        ''' Display items for import templates: a form in which two source-location fields are
        ''' locked and a list ordered by template name.
        ''' </summary>
        Public Class BillingFundedProgramImportTemplateMain
            Inherits DisplayClassBase

            ''' <summary>
            ''' Template form. It has no ParentGUIDFieldName override, so the parent name comes from
            ''' DisplayItemBase.
            ''' </summary>
            Public Class DisplayInsertUpdate
                Inherits DisplayItemBase(Of Schema.BillingFundedProgramImportTemplateMain)

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return InsertUpdate
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As DisplaySchemaData, displayKey As String)
                    Dim _options As New Dictionary(Of String, CustomListFieldOptions)
                    ' Model_File_Path and Sheet_Number are the only fields mapped to
                    ' NewReadOnlyForExisting; every other field is handled by the general
                    ' arguments passed to Fill_CustomList below.
                    _options.Add(SchemaRef.Fn(Schema.BillingFundedProgramImportTemplateMain.Fields.Model_File_Path, False), CustomListFieldOptions.NewReadOnlyForExisting)
                    _options.Add(SchemaRef.Fn(Schema.BillingFundedProgramImportTemplateMain.Fields.Sheet_Number, False), CustomListFieldOptions.NewReadOnlyForExisting)

                    ' Calls the longer Fill_CustomList overload with Visibility.TrueValue,
                    ' IsReadonly.Editable, an unnamed True and the map. Because the Boolean is
                    ' positional, check that overload's parameter order before editing.
                    MyBase.Fill_CustomList(displaySchema, displayKey, BaseDisplayCustomization.Visibility.TrueValue, BaseDisplayCustomization.IsReadonly.Editable, True, _options)
                End Sub

                ''' <summary>
                ''' Sorts by the row GUID, which gives a fixed but not readable order; DisplayList
                ''' below sorts by name instead.
                ''' </summary>
                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        Return New String() {
                            SchemaRef.Fn(Schema.BillingFundedProgramImportTemplateMain.Fields.GUID, False)
                                            }
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return False
                    End Get
                End Property
            End Class

            ''' <summary>
            ''' Template list with no parent field. It uses the ForExistingRecords setting, while
            ''' the template form uses Editable.
            ''' </summary>
            Public Class DisplayList
                Inherits DisplayItemBase(Of Schema.BillingFundedProgramImportTemplateMain)

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return List
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As DisplaySchemaData, displayKey As String)
                    MyBase.Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        Return String.Empty
                    End Get
                End Property

                ''' <summary>
                ''' Ascending by Template_Name, so the list reads alphabetically by template.
                ''' </summary>
                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        Return New String() {
                            SchemaRef.Fn(Schema.BillingFundedProgramImportTemplateMain.Fields.Template_Name, False)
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

        ''' <summary>
        ''' Display item for the column mappings that belong to an import template.
        ''' </summary>
        Public Class BillingFundedProgramImportTemplateColumnMapping
            Inherits DisplayClassBase

            Public Class DisplayList
                Inherits DisplayItemBase(Of Schema.BillingFundedProgramImportTemplateColumnMapping)

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return List
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As DisplaySchemaData, displayKey As String)
                    ' Same map pattern as the template form, with the two locked fields being
                    ' Column_Index and Column_Heading_Caption.
                    Dim _options As New Dictionary(Of String, CustomListFieldOptions)
                    ' Column_Index is both locked here and used as the sort key below, so the
                    ' position of existing mapping rows in the list stays fixed once they are
                    ' saved.
                    _options.Add(SchemaRef.Fn(Schema.BillingFundedProgramImportTemplateColumnMapping.Fields.Column_Index, False), CustomListFieldOptions.NewReadOnlyForExisting)
                    _options.Add(SchemaRef.Fn(Schema.BillingFundedProgramImportTemplateColumnMapping.Fields.Column_Heading_Caption, False), CustomListFieldOptions.NewReadOnlyForExisting)

                    ' Same overload and arguments as the template form, so mapping rows and the
                    ' template share one visibility and editing setup apart from the mapped
                    ' exceptions.
                    MyBase.Fill_CustomList(displaySchema, displayKey, BaseDisplayCustomization.Visibility.TrueValue, BaseDisplayCustomization.IsReadonly.Editable, True, _options)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        ' Children of a template through FundedProgramImportTemplateGUID, the same
                        ' parent field used by both failure-log items below.
                        Return SchemaRef.Fn(Schema.BillingFundedProgramImportTemplateColumnMapping.Fields.FundedProgramImportTemplateGUID, False)
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Ascending by column index: mappings at indexes 3, 1 and 2 are listed as
                        ' 1, 2, 3.
                        Return New String() {
                            SchemaRef.Fn(Schema.BillingFundedProgramImportTemplateColumnMapping.Fields.Column_Index, False)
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

        ''' <summary>
        ''' Display item for the rows recording import failures for a template.
        ''' </summary>
        Public Class BillingFundedProgramImportTemplateFailureLog
            Inherits DisplayClassBase

            Public Class DisplayList
                Inherits DisplayItemBase(Of Schema.BillingFundedProgramImportTemplateFailureLog)

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return List
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As DisplaySchemaData, displayKey As String)
                    ' Uses the field-based skip routine with ForExistingRecords;
                    ' FundedProgramImportError reads the same table but calls the data-type-based
                    ' routine.
                    MyBase.Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        ' Scoped to one template through FundedProgramImportTemplateGUID, so
                        ' failures from different templates are kept apart.
                        Return SchemaRef.Fn(Schema.BillingFundedProgramImportTemplateFailureLog.Fields.FundedProgramImportTemplateGUID, False)
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Sorted by Row_Number only, which is enough here because every row
                        ' already shares the same template parent.
                        Return New String() {
                            SchemaRef.Fn(Schema.BillingFundedProgramImportTemplateFailureLog.Fields.Row_Number, False)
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

        ''' <summary>
        ''' List over the BillingAccountByFundedProgram view, with no parent field and a sort by
        ''' account number.
        ''' </summary>
        Public Class BillingAccountByFundedProgram
            Inherits DisplayClassBase

            Public Class DisplayList
                Inherits DisplayItemBase(Of View.BillingAccountByFundedProgram)

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return List
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As DisplaySchemaData, displayKey As String)
                    ' Uses Fill_SkipGuidField, while the other top-level view lists in this file,
                    ' such as FundedProgramCallTotal, use Fill_SkipGuidDataType; keep this choice
                    ' when copying the item.
                    MyBase.Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        Return String.Empty
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Ascending by Account_Number, taken through SchemaRef.Fn from the view's
                        ' own Fields.
                        Return New String() {
                            SchemaRef.Fn(View.BillingAccountByFundedProgram.Fields.Account_Number, False)
                                            }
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
        ''' Second display over the same failure-log table as
        ''' BillingFundedProgramImportTemplateFailureLog, under its own outer class so both can
        ''' share the List key.
        ''' </summary>
        Public Class FundedProgramImportError
            Inherits DisplayClassBase

            Public Class DisplayList
                Inherits DisplayItemBase(Of Schema.BillingFundedProgramImportTemplateFailureLog)

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return List
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As DisplaySchemaData, displayKey As String)
                    ' Uses the data-type-based skip routine, which differs from the failure-log
                    ' item above that reads the same table.
                    MyBase.Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                    Get
                        Return SchemaRef.Fn(Schema.BillingFundedProgramImportTemplateFailureLog.Fields.FundedProgramImportTemplateGUID, False)
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Two-key sort: by template GUID first, then by row number within each
                        ' template. Rows (B,2), (A,5), (A,1) are listed as (A,1), (A,5), (B,2), so
                        ' failures stay grouped even if rows from several templates are shown.
                        Return New String() {
                            SchemaRef.Fn(Schema.BillingFundedProgramImportTemplateFailureLog.Fields.FundedProgramImportTemplateGUID, False),
                            SchemaRef.Fn(Schema.BillingFundedProgramImportTemplateFailureLog.Fields.Row_Number, False)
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

        ''' <summary>
        ''' List over the FundedProgramCallTotal view, with no parent field and ordered by funded
        ''' program.
        ''' </summary>
        Public Class FundedProgramCallTotal
            Inherits DisplayClassBase

            Public Class DisplayList
                Inherits DisplayItemBase(Of View.FundedProgramCallTotal)

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return List
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As DisplaySchemaData, displayKey As String)
                    ' Same fill call and setting as the other top-level view lists that use
                    ' Fill_SkipGuidDataType, such as FundedProgramByAccount.
                    MyBase.Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        Return String.Empty
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Ascending by the view's Funded_Program field, matching the sort of the
                        ' BillingFundedProgram lists.
                        Return New String() {
                            SchemaRef.Fn(View.FundedProgramCallTotal.Fields.Funded_Program, False)
                                            }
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
        ''' All three items are bound to the BillingFundedProgramNegativeBalanceTransfer table even
        ''' though the outer class name says underfunded cost transfer; the schema type is what
        ''' decides the fields.
        ''' </summary>
        Public Class BillingFundedProgramUnderfundedCostTransfer
            Inherits DisplayClassBase

            ''' <summary>
            ''' Transfer form with the Editable setting and no ParentGUIDFieldName override.
            ''' </summary>
            Public Class DisplayInsertUpdate
                Inherits DisplayItemBase(Of Schema.BillingFundedProgramNegativeBalanceTransfer)

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return InsertUpdate
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As DisplaySchemaData, displayKey As String)
                    MyBase.Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
                End Sub

                ''' <summary>
                ''' Each of the three items appends " DESC" to the Date_of_Transfer name, so the
                ''' entry is "&lt;field name&gt; DESC" and the newest transfer comes first. Any code
                ''' that reads OrderByFields must accept a direction after the name.
                ''' </summary>
                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        Return New String() {
                            SchemaRef.Fn(Schema.BillingFundedProgramNegativeBalanceTransfer.Fields.Date_of_Transfer, False) & " DESC"
                                            }
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return False
                    End Get
                End Property
            End Class

            ''' <summary>
            ''' All-transfers list. It uses ForExistingRecords where the form and the by-account
            ''' list use Editable.
            ''' </summary>
            Public Class DisplayList
                Inherits DisplayItemBase(Of Schema.BillingFundedProgramNegativeBalanceTransfer)

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return List
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As DisplaySchemaData, displayKey As String)
                    MyBase.Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                End Sub

                ''' <summary>
                ''' Names no parent, so unlike DisplayListByAccount it is not tied to one billing
                ''' account.
                ''' </summary>
                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        Return String.Empty
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Newest first, the same as the form and the by-account list, so all three
                        ' views of the table share one order.
                        Return New String() {
                            SchemaRef.Fn(Schema.BillingFundedProgramNegativeBalanceTransfer.Fields.Date_of_Transfer, False) & " DESC"
                                            }
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return False
                    End Get
                End Property
            End Class

            ''' <summary>
            ''' Per-account transfer list, keyed as ListByAccount and tied to its account through
            ''' BillingAccountGUID.
            ''' </summary>
            Public Class DisplayListByAccount
                Inherits DisplayItemBase(Of Schema.BillingFundedProgramNegativeBalanceTransfer)

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return ListByAccount
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As DisplaySchemaData, displayKey As String)
                    ' Editable, like the form, so transfers can be changed from the account-scoped
                    ' list but not under the ForExistingRecords setting of DisplayList.
                    MyBase.Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        ' BillingAccountGUID ties the rows to one billing account.
                        Return SchemaRef.Fn(Schema.BillingFundedProgramNegativeBalanceTransfer.Fields.BillingAccountGUID, False)
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        Return New String() {
                            SchemaRef.Fn(Schema.BillingFundedProgramNegativeBalanceTransfer.Fields.Date_of_Transfer, False) & " DESC"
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

        ''' <summary>
        ''' List over the FundedProgramUnderfundedTransfersByAccount view, with no parent field and
        ''' ordered by account number.
        ''' </summary>
        Public Class FundedProgramUnderfundedTransfersByAccount
            Inherits DisplayClassBase

            Public Class DisplayList
                Inherits DisplayItemBase(Of View.FundedProgramUnderfundedTransfersByAccount)

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return List
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As DisplaySchemaData, displayKey As String)
                    MyBase.Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        Return String.Empty
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Ascending by Account_Number, taken through SchemaRef.Fn from the view's
                        ' Fields.
                        Return New String() {
                            SchemaRef.Fn(View.FundedProgramUnderfundedTransfersByAccount.Fields.Account_Number, False)
                                            }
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
        ''' Both items are bound to the FundedProgramResolvedTransferSummary view rather than to a
        ''' table, although the form is keyed as InsertUpdate.
        ''' </summary>
        Public Class BillingFundedProgramPartialTransferResolutionMain
            Inherits DisplayClassBase

            Public Class DisplayInsertUpdate
                Inherits DisplayItemBase(Of View.FundedProgramResolvedTransferSummary)

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return InsertUpdate
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As DisplaySchemaData, displayKey As String)
                    ' Uses the ForExistingRecords setting with the data-type-based skip routine
                    ' even though this is the insert/update item, unlike the transfer form above,
                    ' which is Editable.
                    MyBase.Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                End Sub

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Sorts by GUID, while the summary list below sorts by resolution date.
                        Return New String() {
                            SchemaRef.Fn(View.FundedProgramResolvedTransferSummary.Fields.GUID, False)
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
                Inherits DisplayItemBase(Of View.FundedProgramResolvedTransferSummary)

                ''' <summary>
                ''' Summary list keyed as List, so it does not collide with the InsertUpdate key of
                ''' the form above.
                ''' </summary>
                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return List
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As DisplaySchemaData, displayKey As String)
                    MyBase.Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        Return String.Empty
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Resolution_Date plus " DESC": the latest resolution is listed first.
                        Return New String() {
                            SchemaRef.Fn(View.FundedProgramResolvedTransferSummary.Fields.Resolution_Date, False) & " DESC"
                                            }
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
        ''' Detail rows of a partial transfer resolution, each pointing to its main record.
        ''' </summary>
        Public Class BillingFundedProgramPartialTransferResolutionDetail
            Inherits DisplayClassBase

            Public Class DisplayList
                Inherits DisplayItemBase(Of Schema.BillingFundedProgramPartialTransferResolutionDetail)

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return List
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As DisplaySchemaData, displayKey As String)
                    ' The details use the same fill routine and setting as the main summary items,
                    ' so both levels apply one rule.
                    MyBase.Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        ' Tied to the resolution main record through TransferResolutionMainGUID,
                        ' so only one resolution's lines are listed at a time.
                        Return SchemaRef.Fn(Schema.BillingFundedProgramPartialTransferResolutionDetail.Fields.TransferResolutionMainGUID, False)
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Ascending by Historical_Account_Number within a resolution.
                        Return New String() {
                            SchemaRef.Fn(Schema.BillingFundedProgramPartialTransferResolutionDetail.Fields.Historical_Account_Number, False)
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

        ''' <summary>
        ''' Display items for the FB60 billing-period report rows: a detail list and a list grouped
        ''' by funded program, both scoped to one billing run.
        ''' </summary>
        Public Class FundedProgramDynamicBillingFB60
            Inherits DisplayClassBase

            ''' <summary>
            ''' Bound to BillingPeriodFB60, whose fields are named through
            ''' BillingPeriodReportBase.Fields; the FV50 class below uses the same names with
            ''' BillingPeriodFV50.
            ''' </summary>
            Public Class DisplayList
                Inherits DisplayItemBase(Of BillingPeriodFB60)

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return List
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As DisplaySchemaData, displayKey As String)
                    ' Builds a per-field option map that is used on top of the general
                    ' NewReadOnlyForExisting option passed at the end.
                    Dim _options As New Dictionary(Of String, CustomListFieldOptions)
                    ' Each of the two option objects is made once and the same instance is stored
                    ' under every key that uses it.
                    Dim _hiddenReadonlyOption As CustomListFieldOptions =
                        CustomListFieldOptions.NewHiddenReadOnlyForExisting
                    Dim _editableOption As CustomListFieldOptions =
                        CustomListFieldOptions.NewEditable
                    ' Copied is the one field made editable. It is added before the loop, so if
                    ' Copied were ever typed as Guid the loop's Add would throw ArgumentException
                    ' for the duplicate key.
                    _options.Add(SchemaRef.Fn(BillingPeriodReportBase.Fields.Copied, False), _editableOption)
                    ' Every Guid-typed field is added under its NameInView with the hidden option.
                    ' With fields Account_Number, BillingRunGUID and Copied, the map ends as
                    ' Copied set to editable and BillingRunGUID set to hidden, while
                    ' Account_Number has no entry. Two Guid fields with the same NameInView would
                    ' make Add throw.
                    For Each field As DBField In SchemaRef.DBFields
                        If field.DataType Is GetType(Guid) Then
                            _options.Add(field.NameInView, _hiddenReadonlyOption)
                        End If
                    Next

                    ' Passes NewReadOnlyForExisting as the general option along with the map built
                    ' above.
                    MyBase.Fill_CustomList(displaySchema, displayKey, CustomListFieldOptions.NewReadOnlyForExisting, _options)
                End Sub

                ''' <summary>
                ''' Override and return the parent GUID field name
                ''' </summary>
                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        ' BillingRunGUID, named from the shared report base, is the parent field,
                        ' so the list shows one billing run's rows.
                        Return SchemaRef.Fn(BillingPeriodReportBase.Fields.BillingRunGUID, False)
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Ascending by Account_Number, named through SchemaRef.Fn from
                        ' BillingPeriodReportBase.Fields.
                        Return New String() {
                            SchemaRef.Fn(BillingPeriodReportBase.Fields.Account_Number, False)
                                            }
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return True
                    End Get
                End Property
            End Class

            ''' <summary>
            ''' Grouped FB60 view keyed as ListByFunded; it uses the standard data-type-based fill
            ''' instead of a custom map.
            ''' </summary>
            Public Class DisplayListGroupByFunded
                Inherits DisplayItemBase(Of View.BillingPeriodFB60ByFunded)

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return ListByFunded
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As DisplaySchemaData, displayKey As String)
                    MyBase.Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                End Sub

                ''' <summary>
                ''' Override and return the parent GUID field name
                ''' </summary>
                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        ' Takes the parent field name from BillingPeriodReportBase.Fields even
                        ' though this item is bound to View.BillingPeriodFB60ByFunded, so the view
                        ' must expose a column with the same name.
                        Return SchemaRef.Fn(BillingPeriodReportBase.Fields.BillingRunGUID, False)
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' A literal, not a SchemaRef.Fn lookup, so renaming the account number
                        ' field in the view leaves this sort text unchanged.
                        Return New String() {
                            "Account_Number"
                                            }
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
        ''' Same two items as FundedProgramDynamicBillingFB60, bound to BillingPeriodFV50 and its
        ''' grouped view. The Fill bodies are identical copies, so a change to one class does not
        ''' reach the other.
        ''' </summary>
        Public Class FundedProgramDynamicBillingFV50
            Inherits DisplayClassBase

            Public Class DisplayList
                Inherits DisplayItemBase(Of BillingPeriodFV50)

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return List
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As DisplaySchemaData, displayKey As String)
                    Dim _options As New Dictionary(Of String, CustomListFieldOptions)
                    Dim _hiddenReadonlyOption As CustomListFieldOptions =
                        CustomListFieldOptions.NewHiddenReadOnlyForExisting
                    Dim _editableOption As CustomListFieldOptions =
                        CustomListFieldOptions.NewEditable
                    _options.Add(SchemaRef.Fn(BillingPeriodReportBase.Fields.Copied, False), _editableOption)
                    ' Same Guid loop as in FB60: Copied is editable, each Guid field under its
                    ' NameInView is hidden, and a duplicate key makes Add throw.
                    For Each field As DBField In SchemaRef.DBFields
                        If field.DataType Is GetType(Guid) Then
                            _options.Add(field.NameInView, _hiddenReadonlyOption)
                        End If
                    Next

                    MyBase.Fill_CustomList(displaySchema, displayKey, CustomListFieldOptions.NewReadOnlyForExisting, _options)
                End Sub

                ''' <summary>
                ''' Override and return the parent GUID field name
                ''' </summary>
                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        ' BillingRunGUID, named from the shared report base, is the parent field
                        ' here as in FB60.
                        Return SchemaRef.Fn(BillingPeriodReportBase.Fields.BillingRunGUID, False)
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        Return New String() {
                            SchemaRef.Fn(BillingPeriodReportBase.Fields.Account_Number, False)
                                            }
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return True
                    End Get
                End Property
            End Class

            Public Class DisplayListGroupByFunded
                Inherits DisplayItemBase(Of View.BillingPeriodFV50ByFunded)

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return ListByFunded
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As DisplaySchemaData, displayKey As String)
                    MyBase.Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                End Sub

                ''' <summary>
                ''' Override and return the parent GUID field name
                ''' </summary>
                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        Return SchemaRef.Fn(BillingPeriodReportBase.Fields.BillingRunGUID, False)
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' A literal here too, so it must be edited by hand if the grouped view's
                        ' account number column is renamed.
                        Return New String() {
                            "Account_Number"
                                            }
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
        ''' Display item for the CallRecordList view.
        ''' </summary>
        Public Class ActiveCalls
            Inherits DisplayClassBase

            Partial Public Class DisplayList
                Inherits DisplayItemBase(Of View.CallRecordList)

                ''' <summary>
                ''' Overrides only the display key; Fill, ordering and the parent field come from
                ''' DisplayItemBase.
                ''' </summary>
                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return List
                    End Get
                End Property
            End Class
        End Class
    End Class
End Namespace
