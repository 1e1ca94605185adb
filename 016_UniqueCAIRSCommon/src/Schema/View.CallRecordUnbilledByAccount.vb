' Names the call record and site tables that the unbilled-calls-by-account view reads. It has no
' billed history table.
Imports Unique.Meta
Imports Unique.Utilities
Namespace Schema
Partial Public Class View
    Partial Public Class CallRecordUnbilledByAccount
        Implements IClsDatabaseView, IClsDataDefinition

        Private Class ViewSchema
            Public Sub New()
            End Sub
            Public ReadOnly CallRecord As New CallRecord
            Public ReadOnly Site As New Site
        End Class
    End Class
End Class
End Namespace
