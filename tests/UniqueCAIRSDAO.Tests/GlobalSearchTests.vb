Imports System.Text.RegularExpressions
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Unique.Utilities.GlobalSearch
Imports WindowsServiceController

''' <summary>
''' Global search on the search server that App.config's SolrURL names (the Solr stand-in, stubs/Solr, started by .ci/run):
''' the reindex key imports the rows of the search views, and the search box's list key finds them by their words and category.
''' </summary>
Public Class GlobalSearchTests
    Implements IClassFixture(Of DaoTestDatabase)

    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        ' Mono's HttpUtility (the search's URL encoding) asks the web configuration for its encoder, and that configuration then
        ' stands for the test domain's App.config for the classes after this one: the default encoder is set first.
        System.Web.Util.HttpEncoder.Current = System.Web.Util.HttpEncoder.Default
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        db.CreateTables(ImportTablesAndViews().Concat({"ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings",
                        "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "UserSettings", "ObjectStorage"}).ToArray)
    End Sub

    ''' <summary>The tables that the import queries and their search views read, then the views.</summary>
    Private Shared Function ImportTablesAndViews() As IEnumerable(Of String)
        Dim entities = New Unique.CoreBase.GlobalSearch.SolrImportQuery().DictEntity.Values
        Dim names = Tables(String.Join(" ", entities.Concat(entities.SelectMany(Function(e) If(e.Children, Enumerable.Empty(Of Unique.CoreBase.GlobalSearch.SolrConfigEntity)))).Select(Function(e) e.Query)))
        Dim views = names.Where(Function(n) n.StartsWith("GlobalSearch") AndAlso n <> "GlobalSearchDeltaImportLog").ToList
        Return names.Except(views).Concat(views.SelectMany(Function(v) Tables(DirectCast(Utility.TableCreationManagement.GetDataDefinitionObjectByName(v), IClsDatabaseView).CreateViewSelectQueryText(DBField.EnumDBType.SQLServer)))).Distinct.Concat(views)
    End Function

    Private Shared Function Tables(sql As String) As IEnumerable(Of String)
        Return Regex.Matches(sql, "(?:FROM|JOIN)\s+(\w+)").Cast(Of Match).Select(Function(m) m.Groups(1).Value).Distinct
    End Function

    Private Shared Function Run(key As String, ParamArray values() As Object) As ModelState
        Dim ms As New ModelState(key)
        For i As Integer = 0 To values.Length - 1 Step 2
            ms.HashTable(values(i)) = values(i + 1)
        Next
        WinServiceController.TransferControl(ms, True, False)
        Return ms
    End Function

    ''' <summary>What the search box sends (FrmSearchResultMenu), read as the results page reads it.</summary>
    Private Shared Function Search(text As String, category As SearchCategoryDefinition.CategoryKey) As SearchResultCollection
        Dim ms = Run("GlobalSearch.LIST", "GlobalSearch.Query", text, "GlobalSearch.CategoryKey", category, "ResultStartIndex", 0)
        Dim results As New SearchResultCollection With {.IsAutoFuzzySearched = ms.HashTable.Contains("IsAutoFuzzySearched")}
        results.ParseXML(CStr(ms.HashTable("GlobalSearch.Results")))
        Return results
    End Function

    <Fact>
    Public Sub ReindexedRecordsAreFoundByTheirWordsAndCategory()
        DaoTestDatabase.Execute(m_db.ConnectionString,
            "INSERT INTO User_Main (GUID, User_Name, Disabled, New_Unauthorized_User, Is_System_Administrator) VALUES (NEWID(), '" & Environment.UserName & "', 0, 0, 1);" &
            "INSERT INTO SystemSettings (GUID, Setting_Name, Setting_Value) VALUES (NEWID(), 'Enable SOLR Search', 'True');" &
            "INSERT INTO Site (GUID, Site) VALUES ('5eed0000-0000-4000-8000-000000000001', 'North Site');" &
            "INSERT INTO OrgData (GUID, Organization_Name) VALUES ('5eed0000-0000-4000-8000-000000000002', 'Ops');" &
            "INSERT INTO TCOMain (GUID, Telephone_Control_Officer_Group, Limit_By_Organization, Limit_By_Account, Limit_Billing_Detail_By_Organization) VALUES ('5eed0000-0000-4000-8000-000000000003', 'Ops TCO', 0, 0, 0);" &
            "INSERT INTO OrgTCOAssoc (GUID, OrgGUID, TCOGuid) VALUES (NEWID(), '5eed0000-0000-4000-8000-000000000002', '5eed0000-0000-4000-8000-000000000003');" &
            "INSERT INTO SubscriberMain (GUID, SiteGUID, OrganizationGUID, Last_Name, First_Name) VALUES ('5eed0000-0000-4000-8000-000000000004', '5eed0000-0000-4000-8000-000000000001', '5eed0000-0000-4000-8000-000000000002', 'Doe', 'Jane');" &
            "INSERT INTO BuildingType (GUID, Building_Type) VALUES ('5eed0000-0000-4000-8000-000000000005', 'Office');" &
            "INSERT INTO Building (GUID, SiteGUID, Building_Name, BuildingTypeGUID) VALUES ('5eed0000-0000-4000-8000-000000000006', '5eed0000-0000-4000-8000-000000000001', 'Bldg 100', '5eed0000-0000-4000-8000-000000000005')")

        ' The reindex deletes by entity name, which not every category carries: the index starts empty.
        Call New Net.WebClient().UploadString(Configuration.ConfigurationManager.AppSettings("SolrURL") & "/update?commit=true", "{""delete"":{""query"":""*:*""}}")
        Assert.Equal("Reindex successful.", Run("GlobalSearch.SystemAdmin.Reindex", "ThrowErrors", True).HashTable("ReturnMessage"))

        Dim doe = Search("Doe", SearchCategoryDefinition.CategoryKey.All)
        Assert.Equal("|~S~|Doe|~E~|, Jane", doe.SearchResults.Single.DisplayTitle)
        Assert.Equal(SearchCategoryDefinition.CategoryKey.Subscriber, doe.SearchResults.Single.CategoryKey)
        Assert.Equal(New Guid("5eed0000-0000-4000-8000-000000000006"), Search("bldg 100", SearchCategoryDefinition.CategoryKey.All).SearchResults.Single.GUID)
        ' "North" is in the site, its building and its subscriber; the category narrows the results, the counts stay.
        Dim north = Search("North", SearchCategoryDefinition.CategoryKey.Building)
        Assert.Equal(SearchCategoryDefinition.CategoryKey.Building, north.SearchResults.Single.CategoryKey)
        Assert.Equal({"All 3", "Building 1", "Site 1", "Subscriber 1"}, north.Facets.Select(Function(f) f.Name & " " & f.Count).ToArray)
        ' A word in no record: nothing, after the fuzzy retry (which finds "Doe" for "Dou").
        Dim none = Search("Zyxwvut", SearchCategoryDefinition.CategoryKey.All)
        Assert.True(none.IsAutoFuzzySearched AndAlso none.NumFound = 0)
        Assert.Equal("Doe, Jane", Search("Dou", SearchCategoryDefinition.CategoryKey.All).SearchResults.Single.Title)
    End Sub

End Class
