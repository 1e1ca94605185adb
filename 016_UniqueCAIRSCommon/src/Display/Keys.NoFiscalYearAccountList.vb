' Defines the list of billing accounts not tied to a fiscal year, over Schema.BillingAccount. Fill
' passes Fill_CustomList the same two per-field options as the fiscal year account list, but with
' a read-only-for-existing default instead of an editable one. No parent GUID field is named, and
' rows are sorted by account number.
Imports Unique.Cairs.Common.Schema
Imports Unique.CAIRS.Common.Display.Interfaces

Namespace Display
    ''' <summary>
    ''' Models for specified data for interactions between display and database.
    ''' Application use these models and data mapper to insert/update/read/list
    ''' </summary>
    Partial Class Keys

#Region "NoFiscalYearAccountList"

        ''' <summary>
        ''' List page data model for fiscal year account
        ''' </summary>
        Partial Class NoFiscalYearAccountList
            Inherits DisplayClassBase

            Partial Public Class DisplayList
                Inherits DisplayItemBase(Of Schema.BillingAccount)
                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return List
                    End Get
                End Property
                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    Dim customFields As New Dictionary(Of String, CustomListFieldOptions)
                    customFields.Add(SchemaRef.Fn(Schema.BillingAccount.Fields.BillingAddressGUID, False), CustomListFieldOptions.NewHiddenReadOnlyForExisting())
                    customFields.Add(SchemaRef.Fn(Schema.BillingAccount.Fields.Account_Type, False), CustomListFieldOptions.NewReadOnlyForExisting())
                    ' With NewReadOnlyForExisting as the default, the explicit Account_Type entry
                    ' carries the same kind of option as every unlisted field. Only
                    ' BillingAddressGUID differs, because it is also hidden.
                    Fill_CustomList(displaySchema, displayKey, CustomListFieldOptions.NewReadOnlyForExisting(), customFields)
                End Sub
                Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                    Get
                        ' This returns String.Empty where the fiscal year account list returns
                        ' FiscalYearGUID, so this list has no parent field.
                        Return String.Empty
                    End Get
                End Property
                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        Return {SchemaRef.Fn(Schema.BillingAccount.Fields.Account_Number, False)}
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
