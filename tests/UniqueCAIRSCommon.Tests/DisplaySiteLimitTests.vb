Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common.Schema

''' <summary>
''' A display is limited by site through its source's site column (SiteGUID): the DAO loads the site tree for that column
''' and the client's grid fills it with the single site in a new row (UniqueRowManagerFactory).
''' </summary>
Public Class DisplaySiteLimitTests

    <Fact>
    Public Sub ADisplayIsLimitedBySiteThroughItsSiteColumnNotItsKey()
        ' The payments list has no site column: its key (GUID) is not taken for one.
        Dim payments As New Defaults.DisplaySchemaData With {.SourceSchema = New View.BillingAccountFundingList}
        Assert.False(payments.CheckForAndSetupSiteLimit())
        Assert.Null(payments.SiteField)

        Dim buildings As New Defaults.DisplaySchemaData With {.SourceSchema = New Building}
        Assert.True(buildings.CheckForAndSetupSiteLimit())
        Assert.Equal("SiteGUID", buildings.SiteField.NameInView)

        ' A list of the sites themselves is limited by the site's own key.
        Dim sites As New Defaults.DisplaySchemaData With {.SourceSchema = New View.SiteInfoWithPath}
        Assert.True(sites.CheckForAndSetupSiteLimit())
        Assert.Equal(Site.Fields.GUID.ToString, sites.SiteField.PermName)
    End Sub

End Class
