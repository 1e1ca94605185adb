' Declares an insert/update form and a list over the BillingPeriodAggregate table. Both fill
' through Fill_SkipGuidField with ForExistingRecords and no explicit GUID field name. They differ
' in sort order, and the list returns True from SkipFillSchema and an empty parent name.
Imports Unique.Meta

Namespace Display
Partial Public Class Keys

    Partial Public Class BillingPeriodAggregate
        Inherits Common.Display.Interfaces.DisplayClassBase
        Partial Class DisplayInsertUpdate
            Inherits Common.Display.Interfaces.DisplayItemBase(Of Schema.BillingPeriodAggregate)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' The form sorts on GUID for a fixed order, while the list sorts on
                    ' Account_Number.
                    Return {SchemaRef.Fn(Schema.BillingPeriodAggregate.Fields.GUID)}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return False
                End Get
            End Property

        End Class

        Partial Class DisplayList
            Inherits Common.Display.Interfaces.DisplayItemBase(Of Schema.BillingPeriodAggregate)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property
            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub
            Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                Get
                    ' Empty parent name, so this list is not scoped by BillingRunGUID the way
                    ' ListAggregateByRun over the same table is.
                    Return String.empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Ascending Account_Number, the same sort ListAggregateByRun applies to this
                    ' table.
                    Return {SchemaRef.Fn(Schema.BillingPeriodAggregate.Fields.Account_Number)}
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
