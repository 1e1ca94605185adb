' Defines two list displays over views: one for subscribers related to a billing account and one
' for billed inventory detail. Both call Fill_SkipGuidDataType with ForExistingRecords and return
' True from SkipFillSchema. The subscriber list names BillingAccountGUID as its parent field and
' sorts by e-mail address. The inventory list has no parent field; after the base fill it is
' limited by site and organization, and it sorts the latest period first.
Option Explicit On
Option Strict On
Imports Unique.Cairs.Common.Schema
Imports Unique.Cairs.Common.Display
Imports Unique.Cairs.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Schema.View

Namespace Display

    ''' <summary>
    ''' Models for specified data for interactions between display and database.
    ''' Application use these models and data mapper to insert/update/read/list
    ''' </summary>
    Partial Class Keys

#Region "BillingAccountRelatedSubscribers"

        ''' <summary>
        ''' Schema view dataset from BillingAccountRelatedSubscribers query at Data.Billing.BillingAccountRelatedSubscribers.vb
        ''' </summary>
        Partial Class BillingAccountRelatedSubscribers
            Inherits DisplayClassBase

            Partial Public Class DisplayList
                Inherits DisplayItemBase(Of View.TCOSubscriberByAccount)
                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return List
                    End Get
                End Property
                Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                End Sub
                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        ' Naming BillingAccountGUID here ties the list to a parent billing account
                        ' through that view field, unlike the lists that return String.Empty.
                        Return SchemaRef.Fn(View.TCOSubscriberByAccount.Fields.BillingAccountGUID, False) : End Get
                End Property
                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        Return {SchemaRef.Fn(View.TCOSubscriberByAccount.Fields.Email_Address, False)}
                    End Get
                End Property
                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return True
                    End Get
                End Property
            End Class
        End Class

#End Region

#Region "BilledInventoryDetail"

        ''' <summary>
        ''' Schema view dataset from BilledInventoryDetail query at Data.Billing.BilledInventoryDetail.vb
        ''' </summary>
        Partial Class BilledInventoryDetail
            Inherits DisplayClassBase

            Partial Public Class DisplayList
                Inherits DisplayItemBase(Of View.BilledInventoryDetail)
                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return List
                    End Get
                End Property
                Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                    ' Both limits are applied after the base fill, on the same displaySchema
                    ' object. SiteGUID and OrganizationGUID are passed as view field items taken
                    ' from the view's own field list. The False and True flags match those of the
                    ' other site-limited lists in Keys.
                    displaySchema.SetLimitBySite(SchemaRef.ViewFieldItem(View.BilledInventoryDetail.Fields.SiteGUID), False, True)
                    displaySchema.SetLimitByOrg(SchemaRef.ViewFieldItem(View.BilledInventoryDetail.Fields.OrganizationGUID))
                End Sub
                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        Return String.Empty
                    End Get
                End Property
                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Three keys apply in priority order: Fiscal_Year DESC, then Fiscal_Month
                        ' DESC, then GUID with no suffix. For example, rows for year 5 month 3,
                        ' year 5 month 1 and year 4 month 12 come out in that order. Two rows
                        ' sharing a year and month are ordered by GUID, which keeps the sequence
                        ' repeatable.
                        Return {SchemaRef.Fn(View.BilledInventoryDetail.Fields.Fiscal_Year, False) & " DESC", SchemaRef.Fn(View.BilledInventoryDetail.Fields.Fiscal_Month, False) & " DESC", SchemaRef.Fn(View.BilledInventoryDetail.Fields.GUID, False)}
                    End Get
                End Property
                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return True
                    End Get
                End Property
            End Class
        End Class

#End Region

    End Class

End Namespace
