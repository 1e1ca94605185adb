' Declares one list over the DynamicBillingCallChargeTransfer view. It fills through
' Fill_SkipGuidDataType with ForExistingRecords and sorts by Directory_Number. Its parent field is
' the view's own GUID column.
Imports Unique.Meta

Namespace Display
Partial Public Class Keys
    Partial Public Class BillingPeriodCallChargeTransfer
        Inherits Common.Display.Interfaces.DisplayClassBase
        Partial Class DisplayList
            Inherits Common.Display.Interfaces.DisplayItemBase(Of Schema.View.DynamicBillingCallChargeTransfer)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property
            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub
            Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                Get
                    ' The parent field is the view's GUID column, not a separate foreign key
                    ' field.
                    Return SchemaRef.Fn(Schema.View.DynamicBillingCallChargeTransfer.Fields.GUID)
                End Get
            End Property
            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Ascending Directory_Number; SkipFillSchema returns False here, unlike the
                    ' call transfer list.
                    Return {SchemaRef.Fn(Schema.View.DynamicBillingCallChargeTransfer.Fields.Directory_Number)}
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
