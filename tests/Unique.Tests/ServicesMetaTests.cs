/*
 * Tests two kinds of metadata conversion that need no database. The first is turning a utility
 * search into its stored group form and cleaning menu keys. The second is the JSON round trips of
 * the schema rename list and of metadata storage, including several storages in one text. The
 * storage tests also check that AddItem stores a menu item only once per category and key.
 */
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

            // Without limits, every condition is kept. The nested group built by AddNewGroup comes
            // out as a child group.
            var stored = Group.NewFromUtilitySearch(search, null);

            // Operators are stored with spaces on both sides, " AND " and " OR ".
            Assert.Equal(" AND ", stored.SearchOperator);
            var item = Assert.Single(stored.Items);
            Assert.Equal("Status", item.Field);
            Assert.Equal("=", item.SearchType);
            // The byte value 3 is stored as the text "3", and its DbType as the name "Byte".
            Assert.Equal("3", item.Value);
            Assert.Equal("Byte", item.DataType);
            var storedChild = Assert.Single(stored.Groups);
            Assert.Equal(" OR ", storedChild.SearchOperator);
            // A DBNull value is stored with IsNull set instead of as a value.
            Assert.True(Assert.Single(storedChild.Items).IsNull);
        }

        [Fact]
        public void ConditionsOnSecurityLimitedFieldsAreLeftOut()
        {
            var search = new UtilitySearch.Group(UtilitySearch.SearchOperator.AND);
            // The field is written "Created_By_User_GUID", while the limit names
            // "Created_by_User_GUID". The condition is still dropped, so the two names match
            // despite the different case.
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
            // Spaces and parentheses are removed while letters keep their case. The second call
            // relies on the default for the second argument and removes a hyphen.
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
            // RenameField is written but Column_Rename is expected back, so the round trip must
            // turn one into the other, or both name the same value.
            Assert.Equal(SchemaChanges.Column_Rename, change.Action);
            Assert.Equal(new DateTime(2013, 5, 2), change.DateChanges);
            Assert.Equal("Old_Notes", change.OldFieldName);
            Assert.Equal("Notes", change.NewFieldName);
        }

        /// <summary>
        /// One primary row whose JSONStandard is itself JSON held as a string, plus one association
        /// row. The triple backslashes give an escaped quote inside that inner string.
        /// </summary>
        private const string StoredMetadata =
            "{\"PrimaryList\":[{\"MetadataCategory\":1,\"MetadataKey\":\"SystemMetadataMainPending\",\"Caption\":\"System Metadata Main Pending\"," +
            "\"JSONStandard\":\"{\\\"Version\\\":1,\\\"Category\\\":1,\\\"Key\\\":\\\"SystemMetadataMainPending\\\"}\",\"JSONCustom\":\"\",\"VersionStamp\":0}]," +
            "\"AssociationList\":[{\"ParentCategory\":2,\"ParentKey\":\"SetManagement\",\"ChildCategory\":2,\"ChildKey\":\"Set Management\",\"VersionStamp\":0}]}";

        [Fact]
        public void MetadataStorageSurvivesJsonRoundTrip()
        {
            var storage = MetaJSONStorage.DeserializeJSON(StoredMetadata);

            // Deserialize, serialize, then deserialize again. JSONStandard is compared with the
            // first read, so the nested JSON string comes through unchanged.
            var again = MetaJSONStorage.DeserializeJSON(Newtonsoft.Json.JsonConvert.SerializeObject(storage));

            var row = Assert.Single(again.PrimaryList);
            Assert.Equal(1, row.MetadataCategory);
            Assert.Equal("SystemMetadataMainPending", row.MetadataKey);
            Assert.Equal(storage.PrimaryList[0].JSONStandard, row.JSONStandard);
            var assoc = Assert.Single(again.AssociationList);
            Assert.Equal("SetManagement", assoc.ParentKey);
            Assert.Equal("Set Management", assoc.ChildKey);
        }

        [Fact]
        public void SeveralStoragesInOneFileAreAllRead()
        {
            // One storage object on its own line, then an array of two more. All three are read
            // into one list.
            var list = MetaJSONStorage.DeserializeToListOfJSON(StoredMetadata + "\n[" + StoredMetadata + "," + StoredMetadata + "]");

            Assert.Equal(3, list.Count);
        }

        [Fact]
        public void MenuItemIsStoredOncePerCategoryAndKey()
        {
            var storage = MetaJSONStorage.NewInit();
            var menu = new StandardMenuItem { Key = "SetManagement", DBKey = "Set Management", Caption = "Set Management" };

            var row = storage.AddItem(menu, "");
            // The key differs from "SetManagement" only in case, and AddItem returns null, so keys
            // in the primary list are compared without regard to case.
            var repeated = storage.AddItem(new StandardMenuItem { Key = "setmanagement" });

            Assert.NotNull(row);
            Assert.Null(repeated);
            Assert.Equal((byte)Unique.Meta.Def.SystemMetadataCategory.Menu, row.MetadataCategory);
            Assert.Equal("Set Management", Builder.DeserializeObject<StandardMenuItem>(row.JSONStandard).DBKey);
            // An upper-case lookup returns the very row object that AddItem created.
            Assert.Same(row, storage.GetItemInPrimaryList("SETMANAGEMENT"));
        }
    }
}
