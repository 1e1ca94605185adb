' Defines how the call totals view is shown as a list under a vendor invoice. DisplayList fills
' its fields through the base helper that skips the GUID field, with existing rows read-only. It
' ties each row to its invoice through VendorInvoiceGUID and sorts on that same column.
Imports Unique.CAIRS.Common.Schema

Namespace Display
Partial Public Class Keys

    Partial Public Class VendorInvoiceImportedCallTotals
        Inherits Interfaces.DisplayClassBase

        Partial Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.View.VendorInvoiceImportedCallTotals)

            ''' <summary>
            ''' String name for the Display Type
            ''' </summary>
            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property

            ''' <summary>Display the Key</summary>
            ''' <param name="displaySchema">~</param>
            ''' <param name="displayKey">~</param>
            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' ForExistingRecords keeps the computed call totals from being edited once they
                ' exist.
                Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' Rows are matched to the invoice being viewed through this column.
                    Return Me.SchemaRef.Fn(Schema.View.VendorInvoiceImportedCallTotals.Fields.VendorInvoiceGUID)
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' VendorInvoiceGUID is the only sort key, so rows that share an invoice keep
                    ' no defined order among themselves.
                    Return New String() {Me.SchemaRef.Fn(Schema.View.VendorInvoiceImportedCallTotals.Fields.VendorInvoiceGUID)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    ' True, as in the other totals views in this folder.
                    Return True
                End Get
            End Property
        End Class

    End Class

End Class
End Namespace
