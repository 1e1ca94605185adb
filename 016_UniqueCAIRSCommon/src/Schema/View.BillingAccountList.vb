' Lists the tables joined for the billing account list: the account, its subscriber, organisation
' and site associations, and the subscriber, organisation and site records those associations
' point to. Every member except Site is a read-only auto-property initialised to a new instance.
Imports Unique.Meta
Imports Unique.Utilities
Namespace Schema
Partial Public Class View
    Partial Public Class BillingAccountList
        Implements IClsDatabaseView, IClsDataDefinition, IClsPrimaryRecord

        Private Class ViewSchema
            Public Sub New()

            End Sub
            Public ReadOnly Property Account As New BillingAccount  'To Allowing Chaining for Sorting
            Public ReadOnly Property SubAssoc As New BillingAccountSubscriberAssoc
            Public ReadOnly Property Subscriber As New SubscriberMain
            Public ReadOnly Property AccOrgAssoc As New BillingAccountOrgAssoc
            Public ReadOnly Property AccSiteAssoc As New BillingAccountSiteAssoc
            Public ReadOnly Property Org As New OrgData
            Public ReadOnly Site As New Site
            ''' <summary>
            ''' A literal alias string rather than a table object. Query code can use it to give one
            ''' of the site joins a distinct name.
            ''' </summary>
            Public ReadOnly Property AltNameSiteForSubscriber As String = "SiteSubscriberAssoc"
        End Class
    End Class
End Class
End Namespace
