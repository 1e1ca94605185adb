' Defines two displays of vendor invoices. DisplayInsertUpdate works on the VendorInvoice table
' and leaves every field editable. DisplayList reads the VendorInvoiceList view, keeps existing
' records read-only and has no parent link. Each class supplies only a display key, a
' field-filling mode, a sort order and the SkipFillSchema flag, and the inherited Fill helpers do
' the actual filling.
Imports Unique.CAIRS.Common.Schema

Namespace Display
Partial Public Class Keys

    Partial Public Class VendorInvoice
        Inherits Interfaces.DisplayClassBase

        Partial Public Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.VendorInvoice)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            ''' <summary>Display the Key</summary>
            ''' <param name="displaySchema">~</param>
            ''' <param name="displayKey">~</param>
            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Editable mode, so fields of an existing invoice can still be changed here,
                ' unlike in the list below, which uses ForExistingRecords.
                Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' GUID is the only sort key; this class gives no ParentGUIDFieldName override.
                    Return New String() {
                      Me.SchemaRef.Fn(Schema.VendorInvoice.Fields.GUID)
                      }
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

        Partial Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.View.VendorInvoiceList)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property

            ''' <summary>Display the Key</summary>
            ''' <param name="displaySchema">~</param>
            ''' <param name="displayKey">~</param>
            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Uses the helper that skips by GUID data type, not the one that skips the GUID
                ' field, which DisplayInsertUpdate uses.
                Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' An empty string, so the invoice list is not tied to any parent record.
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Newest invoices come first because " DESC" is appended to the name Fn
                    ' returns for Invoice_Date. Invoice_Number has no suffix and breaks ties
                    ' between invoices with the same date.
                    Return New String() {
                      Me.SchemaRef.Fn(Schema.View.VendorInvoiceList.Fields.Invoice_Date) & " DESC",
                      Me.SchemaRef.Fn(Schema.View.VendorInvoiceList.Fields.Invoice_Number)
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

End Class
End Namespace
