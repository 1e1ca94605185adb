' Names the call record and site tables for the unbilled imported-call view. The unbilled call
' view has this same shape.
Imports Unique.Meta
Imports Unique.Utilities
Namespace Schema
Partial Public Class View
    Partial Public Class ImportedCallRecordUnbilledByAccount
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
