' Lists the raw data rows that failed to import, read from the VendorInvoiceFailedRowImport view.
' This class overrides only DisplayKey and Fill, and Fill hands all field work to the base helper
' that skips the GUID field.
Imports Unique.CAIRS.Common.Schema

Namespace Display
Partial Public Class Keys
    Partial Public Class VendorInvoiceImportFileRawDataRow
        Inherits Interfaces.DisplayClassBase

        Partial Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.View.VendorInvoiceFailedRowImport)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property

            ''' <summary>Display the Key</summary>
            ''' <param name="displaySchema">~</param>
            ''' <param name="displayKey">~</param>
            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Existing rows are read-only; new rows use whatever the helper applies for that
                ' mode.
                Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub
        End Class

    End Class

End Class
End Namespace
