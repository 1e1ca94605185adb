Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common.Schema

''' <summary>
''' A user's organization links are not limited by site: their organization column relates to the
''' organizations, not to the sites.
''' </summary>
Public Class UserOrgAssociationSiteLimitTests

    <Fact>
    Public Sub TheOrganizationColumnIsNotTakenForASiteLimit()
        Dim links As New Defaults.DisplaySchemaData With {.SourceSchema = New UserOrgAssociation}

        Assert.False(links.CheckForAndSetupSiteLimit())
        Assert.Null(links.SiteField)
    End Sub

End Class
