' Declares one list over the DynamicBillingBilledCallsSummary view. It is scoped to one billing
' account through BillingAccountGUID and filled through Fill_SkipGuidDataType with
' ForExistingRecords.
Imports Unique.Meta

Namespace Display
Partial Public Class Keys
    Partial Public Class DynamicBillingBilledCallsSummary
        Inherits Common.Display.Interfaces.DisplayClassBase
        Partial Class DisplayList
            Inherits Common.Display.Interfaces.DisplayItemBase(Of Schema.View.DynamicBillingBilledCallsSummary)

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
                    ' BillingAccountGUID is the parent field, so the rows shown belong to one
                    ' account.
                    Return SchemaRef.Fn(Schema.View.DynamicBillingBilledCallsSummary.Fields.BillingAccountGUID)
                End Get
            End Property
            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Descending Billing_Start_Date puts the latest billed period first;
                    ' SkipFillSchema returns True.
                    Return {SchemaRef.Fn(Schema.View.DynamicBillingBilledCallsSummary.Fields.Billing_Start_Date) & " DESC"}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return True
                End Get
            End Property
        End Class

    End Class

End Class
End Namespace
