' Groups the billing account, its site association and site together with the notes and note
' categories read by the notes view. The shared Note and NoteCategory schemas appear here under
' account-specific member names.
Imports Unique.Meta
Imports Unique.Utilities

Namespace Schema
Partial Public Class View
    Partial Public Class BillingAccountNotesView
        Implements IClsDatabaseView, IClsDataDefinition

        Private Class ViewSchema
            Public Sub New()
            End Sub

            Public ReadOnly BillingAccount As New BillingAccount
            Public ReadOnly BillingAccountSiteAssoc As New BillingAccountSiteAssoc

            Public ReadOnly BillingAccountNotes As New Note
            Public ReadOnly BillingAccountNoteCategory As New NoteCategory
            Public ReadOnly Site As New Site

        End Class
    End Class

End Class
End Namespace
