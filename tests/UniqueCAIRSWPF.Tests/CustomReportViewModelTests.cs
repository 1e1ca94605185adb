/*
 * Builds an in-memory schema by replacing ApplicationData.MetaSchemaData and MetaTranslationData,
 * which are shared static state. It then walks the SourceItem tree reached through
 * Children.Original. Chosen fields go into display, sort and search items, whose Export results
 * are added to a Report that is serialized to JSON and read back. The tests check that captions,
 * join paths and operators survive, and that SourceItem.IsMatch picks the right source again. The
 * two tests that walk the tree reload the schema first.
 */
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Linq;
using Unique.CAIRS.WPF.Areas.Reporting;
using Unique.Framework.SystemSetting.Data;
using Unique.Meta.DBSchema;
using Unique.Meta.Def;
using Unique.Meta.Report;
using Unique.Meta.Report.ViewModel;
using Unique.Utilities.Search;
using Xunit;
using MainDTO = Unique.DTO.Table.SystemMetadataMain.DTOBasic;

namespace UniqueCAIRSWPF.Tests
{
    /// <summary>
    /// The report designer's model (CustomReportViewModel itself names WPF controls, which do not
    /// load under Mono): the sources and fields it offers, the display, sort and search items made
    /// of them, the stored report they export to, and the match by which an opened report finds
    /// its fields again.
    /// </summary>
    public class CustomReportViewModelTests
    {
        private static FieldDefinition Field(string name, string dataType, string caption)
        {
            return new FieldDefinition { Name = name, DataType = dataType, Caption = caption };
        }

        /// <summary>
        /// Sites, their buildings (Building.Site_GUID) and the people a building names twice, as
        /// manager and as owner (Building.Manager_GUID, Building.Owner_GUID point at Person.GUID).
        /// </summary>
        private static SourceItem LoadSiteTree()
        {
            // Each schema gets an empty TableDefinition so it has a table to hold foreign keys.
            // Only Building carries foreign keys, two of them to Person.
            var site = new RootDefinition { Key = "Site", Caption = "Site", Table = new TableDefinition(),
                FieldList = new List<FieldDefinition> { Field("GUID", "Guid", "GUID"), Field("Site_Number", "Int32", "Site Number"), Field("Name", "String", "Site Name") } };
            var building = new RootDefinition { Key = "Building", Caption = "Building", Table = new TableDefinition(),
                FieldList = new List<FieldDefinition> { Field("GUID", "Guid", "GUID"), Field("Site_GUID", "Guid", "Site"), Field("Floors", "Int16", "Floors"),
                    Field("Manager_GUID", "Guid", "Manager"), Field("Owner_GUID", "Guid", "Owner") } };
            // Each key links a Building field to the target's GUID. The tests expect one child
            // source per key, so Person appears twice under Building.
            building.Table.ForeignKeyList.Add(ForeignKeyDefinition.NewToGUID("Building", "Site_GUID", "Site"));
            building.Table.ForeignKeyList.Add(ForeignKeyDefinition.NewToGUID("Building", "Manager_GUID", "Person"));
            building.Table.ForeignKeyList.Add(ForeignKeyDefinition.NewToGUID("Building", "Owner_GUID", "Person"));
            var person = new RootDefinition { Key = "Person", Caption = "Person", Table = new TableDefinition(),
                FieldList = new List<FieldDefinition> { Field("GUID", "Guid", "GUID"), Field("Last_Name", "String", "Last Name") } };
            ApplicationData.MetaSchemaData = new ConcurrentDictionary<string, RootDefinition>(
                new Dictionary<string, RootDefinition> { { "Site", site }, { "Building", building }, { "Person", person } });
            ApplicationData.MetaTranslationData = new Dictionary<string, MainDTO>();

            // The returned root is already marked included; callers mark a child included before
            // reading that child's own Children.
            var root = new SourceItem(site);
            root.IsIncluded = true;
            return root;
        }

        private static AvailableField Available(SourceItem source, string fieldName)
        {
            // The AvailableSource takes a null second argument. Single throws if the field name is
            // missing or appears twice.
            return new AvailableField(new AvailableSource(source, null), source.SchemaDef.FieldList.Single(f => f.Name == fieldName));
        }

        [Fact]
        public void FieldsOfRelatedTablesAreStoredWithTheirJoinPathAndFoundAgainWhenTheReportIsRead()
        {
            var site = LoadSiteTree();
            var building = site.Children.Original.Single(s => s.SchemaKey == "Building");
            building.IsIncluded = true;
            // Of the two Person children, the one joined through Owner_GUID is picked;
            // ChildFieldList holds the Building-side field of the join.
            var owner = building.Children.Original.Single(s => s.SchemaKey == "Person" && s.RelationshipToParent.ChildFieldList.Single() == "Owner_GUID");

            var display = new DisplaySet();
            display.Add(Available(site, "Name"));
            // Add returns the display column, so a custom caption can replace the field's own; the
            // stored field's ToString later yields Owner.
            display.Add(Available(owner, "Last_Name")).CustomCaption = "Owner";
            var sort = new Unique.CAIRS.WPF.Areas.Reporting.SortField(Available(building, "Floors")) { IsDescending = true };
            var search = new ReportSearchGroup(null, null) { Operator = SearchOperator.OR };
            // Only a value is set on the search item; the read-back check expects its search type
            // to default to EqualTo.
            search.AddField(Available(site, "Site_Number")).Value = "7";

            var report = new Report { Key = "BuildingOwners", PrimarySchemaKey = "Site" };
            foreach (var column in display.Columns) report.AddDisplayField(column.Export());
            report.AddSortField(sort.Export());
            report.AddSearchRoot(search.Export());

            // Serialize followed by DeserializeJSON is the round trip a saved report takes. Every
            // assertion below reads the stored copy, not the report that was built.
            var stored = Report.DeserializeJSON(report.Serialize());

            Assert.Equal(new[] { "Site Name", "Owner" }, stored.DisplayFieldList.Select(f => f.ToString()));
            // The join path is recorded as schema captions joined by " > ", from the root down to
            // the field's source.
            Assert.Equal("Site > Building > Person", stored.DisplayFieldList[1].Field.AlternateSchemaName);
            // IsMatch compares a tree source with a stored field's source, which is how an opened
            // report finds its fields again. The owner source must match the Owner_GUID branch.
            Assert.True(owner.IsMatch(stored.DisplayFieldList[1].Field.Source));
            Assert.True(stored.SortFieldList.Single().IsDescending);
            Assert.True(building.IsMatch(stored.SortFieldList.Single().Field.Source));
            Assert.Equal(SearchOperator.OR, stored.SearchRoot.Operator);
            Assert.Equal(SearchTypes.EqualTo, stored.SearchRoot.Items.Single().SearchType);
            Assert.Equal("7", stored.SearchRoot.Items.Single().Value);
            // The root source is rebuilt from the Site key given as PrimarySchemaKey.
            Assert.Equal("Site", stored.GetRootSource().SchemaKey);
        }

        [Fact]
        public void TwoJoinsToTheSameTableAreTwoSources()
        {
            var building = LoadSiteTree().Children.Original.Single(s => s.SchemaKey == "Building");
            building.IsIncluded = true;
            var people = building.Children.Original.Where(s => s.SchemaKey == "Person").ToList();

            // ToString adds the joining field in parentheses to tell the two Person sources apart.
            // Ordering the names keeps the assertion independent of child order.
            Assert.Equal(new[] { "Person (Manager_GUID)", "Person (Owner_GUID)" }, people.Select(p => p.ToString()).OrderBy(x => x));
            var manager = people.Single(p => p.ToString() == "Person (Manager_GUID)");
            var managerField = Available(manager, "Last_Name").Export();
            // A field exported from the manager branch matches only that branch, even though both
            // branches point to Person.
            Assert.Equal(new[] { manager }, people.Where(p => p.IsMatch(managerField.Source)));
        }

        [Fact]
        public void AStoredReportWithoutShowOptionsShowsEverywhereButAMenuReportKeepsItsChoice()
        {
            // This JSON has no show flags, and SetDefaultShowOptions turns both on.
            var old = Report.DeserializeJSON("{\"Key\":\"Old\",\"DisplayFieldList\":[]}");
            old.SetDefaultShowOptions(SystemMetadataCategory.Menu);
            Assert.True(old.ShowInMenu && old.ShowOnRecord);

            var menuReport = new Report { ShowInMenu = false };
            // A report built with ShowInMenu false keeps that choice under the Menu category.
            menuReport.SetDefaultShowOptions(SystemMetadataCategory.Menu);
            Assert.False(menuReport.ShowInMenu);

            var recordReport = Report.DeserializeJSON(menuReport.Serialize());
            // After a round trip and the Schema category, ShowInMenu comes back true.
            recordReport.SetDefaultShowOptions(SystemMetadataCategory.Schema);
            Assert.True(recordReport.ShowInMenu);
        }
    }
}
