' Declares the list display for billed history records, built on DisplayItemBase over
' Schema.BilledHistory. It is picked out by its List key and filled through Fill_SkipGuidField in
' Editable mode. It names no parent GUID field, returns False from SkipFillSchema, and sorts rows
' by Bill_To_Date.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Display.Interfaces

Namespace Display

    ''' <summary>
    ''' Models for specified data for interactions between display and database.
    ''' Application use these models and data mapper to insert/update/read/list
    ''' </summary>
    Partial Class Keys

#Region "BillDelivery"

        Partial Class BillDelivery
            Inherits DisplayClassBase

            Partial Public Class DisplayList
                Inherits DisplayItemBase(Of Schema.BilledHistory)
                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return List
                    End Get
                End Property
                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
                End Sub
                Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                    Get
                        Return String.Empty
                    End Get
                End Property
                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        ' SchemaRef.Fn turns the field into its sort name. No " DESC" suffix is
                        ' appended, unlike the descending lists elsewhere in Keys, so this sort on
                        ' Bill_To_Date is not reversed.
                        Return {SchemaRef.Fn(Schema.BilledHistory.Fields.Bill_To_Date, False)}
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
