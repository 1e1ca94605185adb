' Supplies the FV50 table name and report label, and inherits all columns, keys, indexes and
' renames from the shared billing-period report base.
Imports Unique.Utilities
Imports Unique.Meta

Namespace Schema

Partial Public Class BillingPeriodFV50 : Inherits BillingPeriodReportBase
    Public Overrides ReadOnly Property TableName As String
        Get
            Return TblName
        End Get
    End Property
    Public Overrides ReadOnly Property ReportName As String
        Get
            Return "FV50"
        End Get
    End Property
End Class

End Namespace
