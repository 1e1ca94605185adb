''' <summary>The import dependency lookups worked out from an import action's schema (ImportDependencyDefinition).</summary>
Public Class ImportDependencyDefinitionTests

    <Fact>
    Public Sub AFieldNarrowedByAnotherFieldOfTheRecordIsLookedUpByThatFieldsText()
        ' Phone book listing: the section and building dropdowns are narrowed by the listing's site;
        ' the section's SiteGUID is a key of Site, so the lookup joins Site and filters by its name.
        Assert.Equal({"PhoneBookSectionGUID", "BuildingGUID"}, ImportDependencyDefinition.GetActionDependencyFields("PhoneBookListing"))
        Assert.True(ImportDependencyDefinition.IsDependentField("PhoneBookListing.INSERT", "PhoneBookSectionGUID"))

        Assert.Equal({"PhoneBookSection.GUID", "Phone_Book_Section_Name", "Site"}, ImportDependencyDefinition.GetQuery_Fields("PhoneBookSectionGUID"))
        Assert.Equal({"PhoneBookSection", "Site"}, ImportDependencyDefinition.GetQuery_Tables("PhoneBookSectionGUID"))
        Assert.Equal({"PhoneBookSection.SiteGUID", "Site.GUID"}, DirectCast(ImportDependencyDefinition.GetQuery_JoinPairs("PhoneBookSectionGUID").Item(0), String()))
        Assert.Equal("SiteGUID", ImportDependencyDefinition.InternalDependencyLookup_GetColumnNameForLookupColumn("PhoneBookListing.INSERT", "Site"))

        Assert.Null(ImportDependencyDefinition.GetActionDependencyFields("Site"))
    End Sub

End Class
