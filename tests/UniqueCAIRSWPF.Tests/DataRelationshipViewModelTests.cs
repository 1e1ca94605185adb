/*
 * Sets up a small schema in the static ApplicationData.MetaSchemaData and opens a
 * DataRelationshipViewModel on the Site source. The view model offers destination tables and holds
 * paired rows of selected source and destination fields. It reports problems as ValidationErrors
 * text, with HasValidationErrors as its flag. The tests pick fields by index into SourceFieldList
 * and DestinationFieldList.
 */
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Linq;
using Unique.CAIRS.WPF.Areas.Reporting;
using Unique.Framework.SystemSetting.Data;
using Unique.Meta.DBSchema;
using Unique.Meta.Report.ViewModel;
using Xunit;

namespace UniqueCAIRSWPF.Tests
{
    public class DataRelationshipViewModelTests
    {
        /// <summary>
        /// The table flag chooses between an empty TableDefinition and an empty ViewDefinition, so
        /// a view can sit beside the tables.
        /// </summary>
        private static RootDefinition Schema(string key, bool table, params FieldDefinition[] fields)
        {
            var schema = new RootDefinition { Key = key, FieldList = new List<FieldDefinition>(fields) };
            if (table) schema.Table = new TableDefinition();
            else schema.View = new ViewDefinition();
            return schema;
        }

        private static DataRelationshipViewModel NewRelationship()
        {
            var site = Schema("Site", true, new FieldDefinition { Name = "GUID", DataType = "Guid" }, new FieldDefinition { Name = "Site_Number", DataType = "Int32" });
            var building = Schema("Building", true, new FieldDefinition { Name = "Site_GUID", DataType = "Guid" }, new FieldDefinition { Name = "Floors", DataType = "Int16" },
                new FieldDefinition { Name = "Name", DataType = "String" });
            var siteView = Schema("SiteView", false);
            ApplicationData.MetaSchemaData = new ConcurrentDictionary<string, RootDefinition>(new Dictionary<string, RootDefinition>
                { { site.Key, site }, { building.Key, building }, { siteView.Key, siteView } });
            return new DataRelationshipViewModel(new SourceItem(site));
        }

        [Fact]
        public void ARelationshipIsOfferedTheTablesAndIsValidOnceEachPairOfFieldsMatches()
        {
            var relationship = NewRelationship();
            // SiteView is a view and is left out; the two tables come in key order.
            Assert.Equal(new[] { "Building", "Site" }, relationship.DestinationTableList.Select(s => s.Key));
            // Before a destination is chosen, the only error is the prompt to select one.
            Assert.Equal("Select Destination Table", relationship.ValidationErrors);

            relationship.DestinationTable = ApplicationData.GetSchemaItem("Building");
            relationship.SelectedSourceFields[0].SelectedField = relationship.SourceFieldList[0];
            relationship.SelectedDestinationFields[0].SelectedField = relationship.DestinationFieldList[0];
            // AddNewSelectionFields appends a second row to both selection lists, which is then
            // filled at index 1.
            relationship.AddNewSelectionFields();
            relationship.SelectedSourceFields[1].SelectedField = relationship.SourceFieldList[1];
            relationship.SelectedDestinationFields[1].SelectedField = relationship.DestinationFieldList[1];

            Assert.False(relationship.HasValidationErrors);
        }

        [Fact]
        public void APairOfFieldsOfDifferentDataTypesIsAnError()
        {
            var relationship = NewRelationship();
            relationship.DestinationTable = ApplicationData.GetSchemaItem("Building");
            // Source index 1 and destination index 2 form a pair whose data types differ, and the
            // error message is expected to start with "Data type for field".
            relationship.SelectedSourceFields[0].SelectedField = relationship.SourceFieldList[1];
            relationship.SelectedDestinationFields[0].SelectedField = relationship.DestinationFieldList[2];

            Assert.True(relationship.HasValidationErrors);
            Assert.StartsWith("Data type for field", relationship.ValidationErrors);
        }
    }
}
