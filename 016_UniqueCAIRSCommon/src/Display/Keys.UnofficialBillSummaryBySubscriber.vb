' Defines the list of unofficial bill summaries per subscriber over the
' UnofficialBillSummaryBySubscriber view. Fill calls Fill_SkipGuidDataType in ForExistingRecords
' mode and then sets SkipFillSchema on the schema data object. Rows come out with the latest
' fiscal year and bill sequence first, then by account number.
Option Explicit On
Option Strict On
Imports Unique.Cairs.Common.Schema
Imports Unique.Cairs.Common.Display
Imports Unique.Cairs.Common.Display.Interfaces
Imports Unique.CoreBase
Imports Unique.Cairs.Common.Schema.View

Namespace Display

    ''' <summary>
    ''' Models for specified data for interactions between display and database.
    ''' Application use these models and data mapper to insert/update/read/list
    ''' </summary>
    Partial Class Keys

#Region "Service Billing"

        Partial Class UnofficialBillSummaryBySubscriber
            Inherits DisplayClassBase

            Partial Public Class DisplayList
                Inherits DisplayItemBase(Of View.UnofficialBillSummaryBySubscriber)
                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return List
                    End Get
                End Property
                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                    ' The flag is set directly on displaySchema after the base fill. The class's
                    ' own SkipFillSchema property below still returns False; the two are separate
                    ' members.
                    displaySchema.SkipFillSchema = True
                End Sub
                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        ' Three keys apply: Fiscal_Year DESC, then Bill_Sequence DESC, then
                        ' Account_Number without DESC. For example, rows for year 4 sequence 2,
                        ' year 4 sequence 1 and year 3 sequence 9 come out in that order.
                        ' Summaries with the same year and sequence are ordered by account number.
                        Return {SchemaRef.Fn(Schema.View.UnofficialBillSummaryBySubscriber.Fields.Fiscal_Year, False) & " DESC", SchemaRef.Fn(Schema.View.UnofficialBillSummaryBySubscriber.Fields.Bill_Sequence, False) & " DESC", SchemaRef.Fn(Schema.View.UnofficialBillSummaryBySubscriber.Fields.Account_Number, False)}
                    End Get
                End Property
                Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                    Get
                        Return False
                    End Get
                End Property
            End Class
        End Class

#End Region

    End Class

End Namespace
