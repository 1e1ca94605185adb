' The schemas of the tables a 411 interface template (by number) maps its columns from, and
' the alias of the listing subscriber join (the 411 list query and the template's column mapping name it).
Namespace Helpers.Utility.Interface411

    ''' <summary>
    ''' The tables a 411 interface template can take its columns from. TnListingSubcriber is not a
    ''' table: it is the alias under which the 411 query joins SubscriberMain a second time, for the
    ''' subscriber of a directory line listing, so a column mapping row names it as its table.
    ''' </summary>
    Public Class ByNumberSchema
        Public ReadOnly Site As New Schema.Site
        Public ReadOnly DirectoryLine As New Schema.DirectoryLine
        Public ReadOnly NumberPlanMain As New Schema.NumberPlanMain
        Public ReadOnly NumberPlanListing As New Schema.NumberPlanListing
        Public ReadOnly SetMain As New Schema.SetMain
        Public ReadOnly SubscriberMain As New Schema.SubscriberMain
        Public ReadOnly Building As New Schema.Building
        Public ReadOnly CrossConnect As New Schema.CrossConnect
        Public ReadOnly SwitchClassOfService As New Schema.SwitchClassOfService
        Public ReadOnly ClassOfServiceName As New Schema.ClassOfServiceName
        Public ReadOnly OrgData As New Schema.OrgData
        Public ReadOnly DirectoryLineListings As New Schema.DirectoryLineListings

        ''' <summary>
        ''' The alias of the listing subscriber's SubscriberMain join; its value is its own name.
        ''' </summary>
        Public ReadOnly TnListingSubcriber As String = "TnListingSubcriber"
    End Class

End Namespace
