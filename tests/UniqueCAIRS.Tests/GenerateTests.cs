/*
 * Checks the metadata that Generate builds in memory, one method per kind: menus, security limits,
 * data rules, report delivery options, external integrations and custom UI layouts. Each method
 * returns a MetaJSONStorage of primary rows, keyed by category and key with a JSON body, plus
 * association rows. The tests parse that JSON with Json.NET and compare its fields with the menu
 * classes found by reflection. The last test writes several storages to a file, runs the program's
 * own entry point with an import command against a fresh ToolDatabase, and reads the rows back
 * through MetaDB.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using Newtonsoft.Json.Linq;
using Unique.CAIRS.Menus;
using Unique.Meta.Def;
using Unique.Meta.Setting;
using Unique.Meta.Util;
using Xunit;

namespace Unique.CAIRS.Tests
{
    /// <summary>The metadata the "generate" command writes (Generate), but the schema pass.</summary>
    public class GenerateTests
    {
        /// <summary>
        /// The handler does nothing, so any progress reported while generating is discarded.
        /// </summary>
        private static Generate NewGenerate()
        {
            var generate = new Generate();
            generate.ProgressUpdate += (value, description, maxValue, canCancel) => { };
            return generate;
        }

        /// <summary>
        /// Single also fails the test when the category and key match no row, or more than one.
        /// </summary>
        private static JObject Json(MetaJSONStorage storage, SystemMetadataCategory category, string key)
        {
            var row = storage.PrimaryList.Single(item => item.MetadataCategory == (byte)category && item.MetadataKey == key);
            return JObject.Parse(row.JSONStandard);
        }

        [Fact]
        public void MenuMetadataHoldsEveryMenuWithItsParentAndChildrenAndLinksItsKeyToItsDbKey()
        {
            MetaJSONStorage storage = NewGenerate().GenerateMenuMetadata();

            // One Menu row is expected per concrete MenuBase subclass in the menus assembly.
            int menuClasses = typeof(MenuBase).Assembly.GetTypes().Count(t => t.IsSubclassOf(typeof(MenuBase)) && !t.IsAbstract);
            Assert.Equal(menuClasses, storage.PrimaryList.Count);
            Assert.All(storage.PrimaryList, row => Assert.Equal((byte)SystemMetadataCategory.Menu, row.MetadataCategory));

            // The row key is the cleaned DBKey: "Authorization Codes (accounting)" loses its
            // spaces and parentheses to give AuthorizationCodesaccounting, while the JSON keeps
            // the original DBKey.
            JObject item = Json(storage, SystemMetadataCategory.Menu, "AuthorizationCodesaccounting");
            Assert.Equal("Accounting", (string)item["ParentKey"]);
            Assert.Equal("Authorization Codes (accounting)", (string)item["DBKey"]);
            Assert.Equal("AuthorizationCode", (string)item["ViewList"][0]["SchemaKey"]);

            JObject accounting = Json(storage, SystemMetadataCategory.Menu, "Accounting");
            Assert.Equal("cairs", (string)accounting["ParentKey"]);
            // Children are listed by their cleaned keys, not by their DBKeys.
            Assert.Contains("AuthorizationCodesaccounting", accounting["ChildMenuList"].Select(child => (string)child));

            // The association links each menu's key to its DBKey, with both ends in the Menu
            // category.
            var link = storage.AssociationList.Single(row => row.ParentKey == "AuthorizationCodesaccounting");
            Assert.Equal("Authorization Codes (accounting)", link.ChildKey);
            Assert.Equal((byte)SystemMetadataCategory.Menu, link.ParentCategory);
            Assert.Equal((byte)SystemMetadataCategory.Menu, link.ChildCategory);
        }

        [Fact]
        public void EverySecurityLimitAMenuViewNamesIsGenerated()
        {
            MetaJSONStorage storage = NewGenerate().GenerateSecurityLimits();
            var limitKeys = new HashSet<string>(storage.PrimaryList.Select(row => row.MetadataKey));

            // Creates an instance of every concrete menu class and gathers the distinct
            // LimitBySecurityKey values of all their views, treating a null view list or limit
            // list as empty.
            var named = typeof(MenuBase).Assembly.GetTypes()
                .Where(t => t.IsSubclassOf(typeof(MenuBase)) && !t.IsAbstract)
                .Select(t => (MenuBase)Activator.CreateInstance(t))
                .SelectMany(menu => menu.ViewList ?? new List<Unique.Meta.Menu.MenuView>())
                .SelectMany(view => view.SecurityLimitList ?? new List<Unique.Meta.Menu.SecurityMenuLimitAssociation>())
                .Select(limit => limit.LimitBySecurityKey)
                .Distinct()
                .ToList();

            // Without this check, an empty list would pass the All check below trivially.
            Assert.NotEmpty(named);
            Assert.All(named, key => Assert.Contains(key, limitKeys));
            Assert.All(storage.PrimaryList, row => Assert.Equal((byte)SystemMetadataCategory.ProfileLimitAssoc, row.MetadataCategory));
            Assert.Equal("WorkCenterGUID", (string)Json(storage, SystemMetadataCategory.ProfileLimitAssoc, "LimitByWorkCenter")["UserValueFieldName"]);
        }

        [Fact]
        public void RuleMetadataTiesEachRuleToItsTable()
        {
            MetaJSONStorage storage = NewGenerate().GenerateRuleMetadata();

            // The storage is expected to hold exactly one rule and one association.
            var rule = storage.PrimaryList.Single();
            Assert.Equal((byte)SystemMetadataCategory.DataRule, rule.MetadataCategory);
            JObject json = JObject.Parse(rule.JSONStandard);
            Assert.Equal("UserProfileAssoc", (string)json["SchemaKey"]);
            Assert.Equal("PrecedenceLevel", (string)json["Parameters"]["FieldName"]);
            Assert.Equal("UserGUID", (string)json["Parameters"]["QueryFieldName"]);

            var link = storage.AssociationList.Single();
            // The association runs from the rule's table, as a DbSchema entry, to the rule.
            Assert.Equal((byte)SystemMetadataCategory.DbSchema, link.ParentCategory);
            Assert.Equal("UserProfileAssoc", link.ParentKey);
            Assert.Equal((byte)SystemMetadataCategory.DataRule, link.ChildCategory);
            Assert.Equal(rule.MetadataKey, link.ChildKey);
        }

        [Fact]
        public void DeliveryIntegrationAndLayoutDefinitionsAreWrittenUnderTheirCategories()
        {
            Generate generate = NewGenerate();

            JObject delivery = Json(generate.GenerateDeliveryOptions(), SystemMetadataCategory.CustomReportDelivery, "BillingRunCustomerCodeDelivery");
            Assert.Equal("BillingCustomerCode", (string)delivery["KeyField"]["Source"]["SchemaKey"]);
            Assert.False((bool)delivery["UseReportSchedule"]);

            JObject portal = Json(generate.GenerateExternalIntegrationDefinition(), SystemMetadataCategory.ExternalIntegration, "SubscriberPortal");
            Assert.Equal("SubscriberMain", (string)portal["InputDefinitionList"][0]["DropdownTableName"]);

            MetaJSONStorage layouts = generate.GenerateCustomUILayout();
            // Compared in order, so the layouts must come out Table before Form.
            Assert.Equal(new[] { "Table", "Form" }, layouts.PrimaryList.Select(row => row.MetadataKey));
            Assert.All(layouts.PrimaryList, row => Assert.Equal((byte)SystemMetadataCategory.CustomUILayout, row.MetadataCategory));
        }

        [Fact]
        public void GeneratedMetadataImportsIntoADatabase()
        {
            Generate generate = NewGenerate();
            // Security limits, the rule and the layouts make up the imported set; the counts
            // checked at the end match what the earlier tests expect from each method.
            var storages = new List<MetaJSONStorage> { generate.GenerateSecurityLimits(), generate.GenerateRuleMetadata(), generate.GenerateCustomUILayout() };

            using (var db = new ToolDatabase())
            {
                // The database starts empty, so the metadata tables and SecondaryDatabase are
                // created before the import runs.
                ToolDatabase.Execute(db.ConnectionString, @"CREATE TABLE [SystemMetadataMain] ([MetadataCategory] tinyint NOT NULL, [MetadataKey] nvarchar(150) NOT NULL,
                    [Caption] nvarchar(250) NULL, [JSONStandard] nvarchar(max) NULL, [JSONCustom] nvarchar(max) NULL, [IsLimitByProfile] bit NOT NULL DEFAULT 0,
                    PRIMARY KEY ([MetadataCategory], [MetadataKey]))");
                ToolDatabase.Execute(db.ConnectionString, @"CREATE TABLE [SystemMetadataAssociation] ([ParentCategory] tinyint NOT NULL, [ParentKey] nvarchar(150) NOT NULL,
                    [ChildCategory] tinyint NOT NULL, [ChildKey] nvarchar(150) NOT NULL)");
                ToolDatabase.Execute(db.ConnectionString, @"CREATE TABLE [SecondaryDatabase] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [DatabaseName] nvarchar(128) NULL,
                    [StartDate] datetime NULL, [EndDate] datetime NULL, [DbType] tinyint NOT NULL, [Status] tinyint NOT NULL)");
                string file = Path.GetTempFileName();
                // The list of storages is serialized into one file, which the entry point reads as
                // its third argument.
                File.WriteAllText(file, Builder.SerializeObject(storages));
                TextWriter console = Console.Out;
                // Console output from the program goes to a discarded writer; the finally block
                // restores the console and deletes the temporary file even if the invocation
                // throws.
                Console.SetOut(new StringWriter());
                try
                {
                    // Main takes a string array, so the arguments are wrapped in an object array
                    // for Invoke; an exit code of 0 is expected.
                    Assert.Equal(0, (int)typeof(Generate).Assembly.EntryPoint.Invoke(null, new object[] { new[] { "import", db.ConnectionString, file } }));
                }
                finally
                {
                    Console.SetOut(console);
                    File.Delete(file);
                }

                // This ToolDatabase is not the class fixture, so the override is set here for
                // MetaDB, and disposing the database at the end of the using block clears it. The
                // assembly runs test classes one at a time, so no other class uses the override
                // meanwhile.
                DAOSettings.OverrideConnectionString = db.ConnectionString;
                Assert.Equal(new[] { "LimitByOwnership", "LimitByWorkCenter" },
                    MetaDB.LoadByCategory(SystemMetadataCategory.ProfileLimitAssoc).Select(m => m.MetadataKey).OrderBy(k => k));
                Assert.Single(MetaDB.LoadByCategory(SystemMetadataCategory.DataRule));
                Assert.Equal(2, MetaDB.LoadByCategory(SystemMetadataCategory.CustomUILayout).Count);
            }
        }
    }
}
