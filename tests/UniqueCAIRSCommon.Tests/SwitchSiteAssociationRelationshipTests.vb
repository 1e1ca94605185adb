Imports Unique.CAIRS.Common.Schema

''' <summary>
''' The link columns of a switch's site association resolve to the tables they hold keys of, as the
''' lookups that follow a column's relationship (Utility.GetSchemaRelationship) read them.
''' </summary>
Public Class SwitchSiteAssociationRelationshipTests

    <Fact>
    Public Sub TheSwitchAndSiteColumnsResolveToTheSwitchAndSiteTables()
        Assert.Equal("Switch", Utility.GetSchemaRelationship(SwitchSiteAssociation.TblName, "SwitchGUID").RelatedTable)
        Assert.Equal("Site", Utility.GetSchemaRelationship(SwitchSiteAssociation.TblName, "SiteGUID").RelatedTable)
    End Sub

End Class
