/*
 * Saves an external report integration with five inputs, then loads it as an
 * ExternalIntegrationSet for one parent-filter table. The test checks which inputs are offered
 * before and after BeforeBindData.
 */
using System.Linq;
using Unique.Meta.Def;
using Unique.Meta.Report;
using Unique.Meta.Setting;
using Xunit;

namespace Unique.Tests
{
    public class ExternalIntegrationTests : IClassFixture<MetadataDatabase>
    {
        private readonly MetadataDatabase _db;

        public ExternalIntegrationTests(MetadataDatabase db)
        {
            _db = db;
            DAOSettings.OverrideConnectionString = db.ConnectionString;
            // The Meta and Core layers each have their own override, and both are set so that Save
            // and Load reach this database through either layer.
            Unique.CoreBase.Root.DAOCore.DAOSettings.OverrideConnectionString = db.ConnectionString;
        }

        /// <summary>
        /// Builds one input definition. By default it is not a parent filter, not excluded from the
        /// UI filter, and Required.
        /// </summary>
        private static CustomInputDefinition Input(string table, bool parentFilter = false, bool excluded = false, CustomInputSetting setting = CustomInputSetting.Required)
        {
            return new CustomInputDefinition { DropdownTableName = table, IsParentFilter = parentFilter, ExcludeFromUIFilter = excluded, Setting = setting };
        }

        [Fact]
        public void ARecordsIntegrationSetTakesItsParentFilterAndOffersOnlyTheInputsAUserFillsIn()
        {
            var portal = new ExternalReportIntegration { Key = "SubscriberPortal", Caption = "Subscriber Portal" };
            portal.InputDefinitionList.Add(Input("CollectSource", parentFilter: true));
            portal.InputDefinitionList.Add(Input("Site", parentFilter: true));
            portal.InputDefinitionList.Add(Input("Account"));
            portal.InputDefinitionList.Add(Input("Organization", excluded: true));
            portal.InputDefinitionList.Add(Input("Building", setting: CustomInputSetting.Disabled));
            // Save writes the integration as a metadata row in the fixture's SystemMetadataMain
            // table.
            new CustomExternalIntegration { Standard = portal }.Save();

            // Loading with "CollectSource" as the parent filter keeps only that parent-filter
            // input at first. The other parent filter, Site, is dropped.
            var set = ExternalIntegrationSet.Load("SubscriberPortal", "CollectSource");
            Assert.Equal(new[] { "CollectSource" }, set.InputList.Select(i => i.Definition.DropdownTableName));

            set.BeforeBindData();
            // The second call must not add the inputs again, so the list stays free of duplicates.
            set.BeforeBindData();
            // Account is added because it is Required and not a parent filter. Organization is
            // excluded from the UI filter and Building is Disabled.
            Assert.Equal(new[] { "CollectSource", "Account" }, set.InputList.Select(i => i.Definition.DropdownTableName));
            Assert.Equal((byte)SystemMetadataCategory.ExternalIntegration, set.Metadata.Standard.Category);
        }
    }
}
