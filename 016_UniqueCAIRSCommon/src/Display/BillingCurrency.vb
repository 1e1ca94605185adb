' Declares an insert/update form and a list, both over the CurrencyExchangeRateMain schema. Each
' nested item returns its key and passes the schema, the main GUID field name and a read-only mode
' to the base Fill_SkipGuidField helper. Each also declares its sort order and whether schema
' filling is skipped. The two items differ only in read-only mode (Editable for the form,
' ForExistingRecords for the list) and in the list declaring an empty parent GUID field.
Imports Unique.Meta

Namespace Display
Partial Public Class Keys

    Partial Public Class BillingCurrency
        Inherits Common.Display.Interfaces.DisplayClassBase

        Partial Class DisplayInsertUpdate
            Inherits Common.Display.Interfaces.DisplayItemBase(Of Schema.CurrencyExchangeRateMain)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' The GUID field is passed as its enum member's text, with Editable where the list
                ' uses ForExistingRecords.
                Fill_SkipGuidField(displaySchema, displayKey, Schema.CurrencyExchangeRateMain.Fields.GUID.ToString(), Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' A single ascending sort entry on Billing_Currency, since no DESC suffix is
                    ' appended.
                    Return {SchemaRef.Fn(Schema.CurrencyExchangeRateMain.Fields.Billing_Currency)}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return False
                End Get
            End Property

        End Class

        Partial Class DisplayList
            Inherits Common.Display.Interfaces.DisplayItemBase(Of Schema.CurrencyExchangeRateMain)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property
            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' Same call as the form above except for IsReadonly.ForExistingRecords.
                Fill_SkipGuidField(displaySchema, displayKey, Schema.CurrencyExchangeRateMain.Fields.GUID.ToString(), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub
            Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                Get
                    ' An empty name declares no parent GUID field, so this list is not scoped to a
                    ' parent row.
                    Return String.empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    Return {SchemaRef.Fn(Schema.CurrencyExchangeRateMain.Fields.Billing_Currency)}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return False
                End Get
            End Property

        End Class

    End Class

End Class
End Namespace
