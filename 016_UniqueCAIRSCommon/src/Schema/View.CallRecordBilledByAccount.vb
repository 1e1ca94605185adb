' Names the call record, site and billed history tables that the billed-calls-by-account view
' draws on. QuerySchema creates one instance of each.
Imports Unique.Meta
Imports Unique.Utilities
Namespace Schema
Partial Public Class View
    Partial Public Class CallRecordBilledByAccount
        Implements IClsDatabaseView, IClsDataDefinition

        Private Class ViewSchema
            Public Sub New()
            End Sub
            Public ReadOnly CallRecord As New CallRecord
            Public ReadOnly Site As New Site
            Public ReadOnly BilledHistory As New BilledHistory

        End Class
    End Class
End Class
End Namespace
