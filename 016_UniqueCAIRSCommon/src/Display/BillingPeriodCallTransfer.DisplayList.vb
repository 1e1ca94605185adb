' Declares one list over the DynamicBillingCallTransfer view, built like the call charge transfer
' list with the same fill helper, the ForExistingRecords mode and the view's GUID column as parent
' field. It differs in sorting by Call_Date and in returning True from SkipFillSchema.
Imports Unique.Meta

Namespace Display
Partial Public Class Keys

    Partial Public Class BillingPeriodCallTransfer
        Inherits Common.Display.Interfaces.DisplayClassBase

        Partial Class DisplayList
            Inherits Common.Display.Interfaces.DisplayItemBase(Of Schema.View.DynamicBillingCallTransfer)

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
                    Return SchemaRef.Fn(Schema.View.DynamicBillingCallTransfer.Fields.GUID)
                End Get
            End Property
            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Ascending Call_Date, so the earliest call is listed first.
                    Return {SchemaRef.Fn(Schema.View.DynamicBillingCallTransfer.Fields.Call_Date)}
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
