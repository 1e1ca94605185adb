' Sets up a DAOBase data-access object for billing-account-to-site links, giving the base its
' actions, display name, source schema and insert/update display; unlike the organization link, no
' primary sort field is set.
Imports Unique.CAIRS.Common.Schema


Public Class BillingAccountSiteAssoc
    Inherits DAOBase

    Public Sub New()
        MyBase.New(GetSettings)
    End Sub

    Private Shared Function GetSettings() As DAOBase.DAOBaseHelper
        Dim settings As New DAOBase.DAOBaseHelper(New Common.Actions.BillingAccountSiteAssoc, "Billing Account Site Association (Import)")
        settings.SourceSchema = New Common.Schema.BillingAccountSiteAssoc
        settings.Displays.InsertUpdate = "BillingAccountSiteAssoc.InsertUpdate"
        Return settings
    End Function
End Class
