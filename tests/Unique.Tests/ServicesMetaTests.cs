using System;
using System.Collections.Generic;
using System.Data;
using Unique.Meta.DBSchema;
using Unique.Meta.DBTool;
using Unique.Meta.Menu;
using Unique.Meta.MetaSearch;
using Unique.Meta.Util;
using Xunit;
using UtilitySearch = Unique.Utilities.Search;

namespace Unique.Tests
{
    public class ServicesMetaSearchTests
    {
        [Fact]
        public void ClientSearchIsStoredWithItsNestedGroups()
        {
            var search = new UtilitySearch.Group(UtilitySearch.SearchOperator.AND);
            search.AddItemToSearch(new UtilitySearch.Item("Status", "=", 3, DbType.Byte));
            var child = search.AddNewGroup(UtilitySearch.SearchOperator.OR);
            child.AddItemToSearch(new UtilitySearch.Item("SiteGUID", "=", DBNull.Value, DbType.Guid));

            var stored = Group.NewFromUtilitySearch(search, null);

            Assert.Equal(" AND ", stored.SearchOperator);
            var item = Assert.Single(stored.Items);
            Assert.Equal("Status", item.Field);
            Assert.Equal("=", item.SearchType);
            Assert.Equal("3", item.Value);
            Assert.Equal("Byte", item.DataType);
            var storedChild = Assert.Single(stored.Groups);
            Assert.Equal(" OR ", storedChild.SearchOperator);
            Assert.True(Assert.Single(storedChild.Items).IsNull);
        }

        [Fact]
        public void ConditionsOnSecurityLimitedFieldsAreLeftOut()
        {
            var search = new UtilitySearch.Group(UtilitySearch.SearchOperator.AND);
            search.AddItemToSearch(new UtilitySearch.Item("Created_By_User_GUID", "=", Guid.NewGuid(), DbType.Guid));
            search.AddItemToSearch(new UtilitySearch.Item("Order_Number", "LIKE", "A%", DbType.String));
            var limits = new List<SecurityMenuLimitAssociation>
            {
                new SecurityMenuLimitAssociation { LimitBySecurityKey = "LimitByOwnership", RelatedTableName = "WorkOrderMain", RelatedFieldName = "Created_by_User_GUID", AlwaysApply = true }
            };

            var stored = Group.NewFromUtilitySearch(search, limits);

            Assert.Equal("Order_Number", Assert.Single(stored.Items).Field);
        }

        [Fact]
        public void MenuKeysKeepOnlyLettersAndDigits()
        {
            Assert.Equal("AuthorizationCodesaccounting", Builder.CleanKey("Authorization Codes (accounting)", false));
            Assert.Equal("BillingHistoryOfficial", Builder.CleanKey("Billing History-Official"));
        }
    }

    public class ServicesMetadataJsonTests
    {
        [Fact]
        public void SchemaRenameListSurvivesJsonRoundTrip()
        {
            var changes = new Dictionary<string, SchemaTableViewChange>
            {
                ["WorkOrderMain.Old_Notes"] = new SchemaTableViewChange
                {
                    Action = SchemaChanges.RenameField,
                    DateChanges = new DateTime(2013, 5, 2),
                    OldTableName = "WorkOrderMain",
                    OldFieldName = "Old_Notes",
                    NewTableName = "WorkOrderMain",
                    NewFieldName = "Notes"
                }
            };

            var read = SchemaDeleteRenameList.DeserializeObject(Builder.SerializeObject(changes));

            var change = Assert.Single(read).Value;
            Assert.Equal(SchemaChanges.Column_Rename, change.Action);
            Assert.Equal(new DateTime(2013, 5, 2), change.DateChanges);
            Assert.Equal("Old_Notes", change.OldFieldName);
            Assert.Equal("Notes", change.NewFieldName);
        }
    }
}
