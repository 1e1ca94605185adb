' Defines how the vendor-call-totals view is shown as a list under a vendor invoice. The nested
' DisplayList identifies itself with the List key and fills its fields through the base helper
' that leaves out the GUID field. It ties each row to its invoice through the VendorInvoiceGUID
' column and sorts on that same column.
Imports Unique.CAIRS.Common.Schema

Namespace Display
Partial Public Class Keys

    Partial Public Class VendorImportedVendorCallTotals
        Inherits Interfaces.DisplayClassBase

        Partial Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.View.VendorImportedVendorCallTotals)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property

            ''' <summary>Display the Key</summary>
            ''' <param name="displaySchema">~</param>
            ''' <param name="displayKey">~</param>
            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' ForExistingRecords is the read-only mode applied to the fields the helper keeps,
                ' so rows that already exist cannot be edited from this list.
                Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' The parent link is built from the field enum through SchemaRef.Fn, the same
                    ' way OrderByFields builds its only sort key.
                    Return Me.SchemaRef.Fn(Schema.View.VendorImportedVendorCallTotals.Fields.VendorInvoiceGUID)
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    Return New String() {Me.SchemaRef.Fn(Schema.View.VendorImportedVendorCallTotals.Fields.VendorInvoiceGUID)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    ' True here, like the other computed totals views in this folder; the editable
                    ' tables return False.
                    Return True
                End Get
            End Property
        End Class

    End Class

End Class
End Namespace
