' Declares the columns of the billing account notes view: the account GUID, number and type; each
' note's text, subject, category, author and date; and the account's site name and site GUID.
' GetFields takes every column from a table definition exposed by a fresh ViewSchema and registers
' it under the view's own alias. GetMetaProperties ties the view to the billing account and
' assignment account action classes.
Option Explicit On
Option Strict On
Imports Unique.Utilities
Namespace Schema

    Partial Public Class View

        Partial Public Class BillingAccountNotesView
            Implements IClsDatabaseView
            Implements IClsDataDefinition

            Public Sub New()
            End Sub

            Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim myProps As Meta.DBSchema.MetaSchemaProperties = New Meta.DBSchema.MetaSchemaProperties
                myProps.ActionClass.Add(DataClassType.BillingAccountClassName)
                myProps.ActionClass.Add(DataClassType.AssignmentAccountClassName)

                Return myProps
            End Function

            ''' <summary>
            ''' Builds a new collection on every call and does not touch m_DbFields; BillingAccount
            ''' fields are read through DBFieldItem and the others through their default property,
            ''' each keyed by that table's Fields enum.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim myViewSchema As New ViewSchema
                Dim dbFields As New DBFieldCollection

                dbFields.Add(myViewSchema.BillingAccount.DBFieldItem(BillingAccount.Fields.GUID), Fn(View.BillingAccountNotesView.Fields.GUID))
                dbFields.Add(myViewSchema.BillingAccount.DBFieldItem(BillingAccount.Fields.Account_Number), Fn(View.BillingAccountNotesView.Fields.Account_Number))
                dbFields.Add(myViewSchema.BillingAccount.DBFieldItem(BillingAccount.Fields.Account_Type), Fn(View.BillingAccountNotesView.Fields.Account_Type))
                dbFields.Add(myViewSchema.BillingAccountNotes(Note.Fields.NoteText), Fn(View.BillingAccountNotesView.Fields.Note_Text))
                dbFields.Add(myViewSchema.BillingAccountNotes(Note.Fields.Subject), Fn(View.BillingAccountNotesView.Fields.Note_Subject))
                dbFields.Add(myViewSchema.BillingAccountNoteCategory(NoteCategory.Fields.CategoryName), Fn(View.BillingAccountNotesView.Fields.Note_Category))
                dbFields.Add(myViewSchema.BillingAccountNotes(Note.Fields.AuthorName), Fn(View.BillingAccountNotesView.Fields.Note_Created_By))
                dbFields.Add(myViewSchema.BillingAccountNotes(Note.Fields.NoteDate), Fn(View.BillingAccountNotesView.Fields.Note_Creation_Date))


                ' The site name comes from the Site table, while SiteGUID is taken from the
                ' BillingAccountSiteAssoc table rather than from Site.
                dbFields.Add(myViewSchema.Site(Site.Fields.Site), Fn(View.BillingAccountNotesView.Fields.Site))
                dbFields.Add(myViewSchema.BillingAccountSiteAssoc(BillingAccountSiteAssoc.Fields.SiteGUID), Fn(View.BillingAccountNotesView.Fields.SiteGUID))


                Return dbFields
            End Function

        End Class

    End Class

End Namespace
