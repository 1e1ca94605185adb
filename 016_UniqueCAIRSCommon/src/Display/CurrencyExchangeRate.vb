' Declares three display items over the CurrencyExchangeRateDetail schema: an insert/update form,
' a list, and a list scoped to one main record through CurrencyExchangeRateMainGUID. All three
' fill through Fill_SkipGuidField with a GUID field name given as enum text. All three sort newest
' Starting_Date first, so the rate that starts latest heads each view. Read-only modes differ:
' Editable for the form and the per-currency list, ForExistingRecords for the plain list.
Imports Unique.Meta

Namespace Display
Partial Public Class Keys

    Partial Public Class CurrencyExchangeRate
        Inherits Common.Display.Interfaces.DisplayClassBase

        Partial Class DisplayInsertUpdate
            Inherits Common.Display.Interfaces.DisplayItemBase(Of Schema.CurrencyExchangeRateDetail)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Fill_SkipGuidField(displaySchema, displayKey, Schema.CurrencyExchangeRateMain.Fields.GUID.ToString(), Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Descending Starting_Date: of two rates, the one with the later start is
                    ' listed first.
                    Return {SchemaRef.Fn(Schema.CurrencyExchangeRateDetail.Fields.Starting_Date) & " DESC"}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return False
                End Get
            End Property

        End Class

        Partial Class DisplayList
            Inherits Common.Display.Interfaces.DisplayItemBase(Of Schema.CurrencyExchangeRateDetail)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property
            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' Passes the Detail GUID field name with ForExistingRecords.
                Fill_SkipGuidField(displaySchema, displayKey, Schema.CurrencyExchangeRateDetail.Fields.GUID.ToString(), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub
            Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                Get
                    ' Empty parent name, so this list is not scoped to a main record, unlike
                    ' ListByBillingCurrency.
                    Return String.empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    Return {SchemaRef.Fn(Schema.CurrencyExchangeRateDetail.Fields.Starting_Date) & " DESC"}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return False
                End Get
            End Property

        End Class

        Partial Class DisplayListByBillingCurrency
            Inherits Common.Display.Interfaces.DisplayItemBase(Of Schema.CurrencyExchangeRateDetail)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return ListByBillingCurrency
                End Get
            End Property
            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' Editable, like the form, where the unscoped list uses ForExistingRecords.
                Fill_SkipGuidField(displaySchema, displayKey, Schema.CurrencyExchangeRateDetail.Fields.GUID.ToString(), Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub
            Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                Get
                    ' CurrencyExchangeRateMainGUID limits the list to rates of one
                    ' CurrencyExchangeRateMain row, the schema behind the BillingCurrency items.
                    Return SchemaRef.Fn(Schema.CurrencyExchangeRateDetail.Fields.CurrencyExchangeRateMainGUID)
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    Return {SchemaRef.Fn(Schema.CurrencyExchangeRateDetail.Fields.Starting_Date) & " DESC"}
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
