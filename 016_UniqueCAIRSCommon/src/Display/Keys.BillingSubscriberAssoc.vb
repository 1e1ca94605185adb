' Defines the insert/update display for rows that link a billing account to a subscriber, over
' Schema.BillingAccountSubscriberAssoc. It is selected by the InsertUpdate key, filled through
' Fill_SkipGuidField, sorted by BillingAccountGUID, and returns False from SkipFillSchema.
Option Explicit On
Option Strict On
Imports Unique.Cairs.Common.Schema
Imports Unique.Cairs.Common.Display
Imports Unique.Cairs.Common.Display.Interfaces

Namespace Display

    ''' <summary>
    ''' Models for specified data for interactions between display and database.
    ''' Application use these models and data mapper to insert/update/read/list
    ''' </summary>
    Partial Class Keys

#Region "BillingAccountSubscriberAssoc"

        ''' <summary>
        ''' Schema dataset for BillingAccountSubscriberAssoc query at Data.Billing.BillingAccountSubscriberAssoc.vb
        ''' </summary>
        Partial Class BillingAccountSubscriberAssoc
            Inherits DisplayClassBase

            Partial Public Class DisplayInsertUpdate
                Inherits DisplayItemBase(Of Schema.BillingAccountSubscriberAssoc)
                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return InsertUpdate
                    End Get
                End Property
                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    ' The other table-based insert/update models in Keys pass Editable, but this
                    ' one passes ForExistingRecords. Association rows that already exist are
                    ' therefore given that mode.
                    Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                End Sub
                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Sorting on BillingAccountGUID places the associations of one account
                        ' next to each other in the results.
                        Return {SchemaRef.Fn(Schema.BillingAccountSubscriberAssoc.Fields.BillingAccountGUID, False)}
                    End Get
                End Property
                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return False
                    End Get
                End Property
            End Class

        End Class

#End Region

    End Class

End Namespace
