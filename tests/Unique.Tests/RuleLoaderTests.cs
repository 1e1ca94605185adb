/*
 * Checks that the rules produced by SchemaRule.AllRules come back from RuleLoader only for the
 * table they belong to. Each test first merges the generated rule metadata into the shared
 * database, then loads the rules for one schema key. It reads the stored rule key and parameters,
 * and also loads a schema that has no rules.
 */
using System.Linq;
using Unique.Framework.MetaAssoc;
using Unique.Meta.BaseRule;
using Unique.Meta.Setting;
using Unique.Meta.Util;
using Xunit;

namespace Unique.Tests
{
    /// <summary>The data rules the metadata tool writes (SchemaRule.AllRules), as the data layer loads them back.</summary>
    public class RuleLoaderTests : IClassFixture<MetadataDatabase>
    {
        private readonly MetadataDatabase _db;

        public RuleLoaderTests(MetadataDatabase db)
        {
            _db = db;
            DAOSettings.OverrideConnectionString = db.ConnectionString;
            // The constructor runs before every test while the fixture database lives on, so the
            // IF guard stops a second run from failing on a table that already exists.
            MetadataDatabase.Execute(db.ConnectionString, @"IF OBJECT_ID('SystemMetadataAssociation') IS NULL
                CREATE TABLE [SystemMetadataAssociation] ([ParentCategory] tinyint NOT NULL, [ParentKey] nvarchar(150) NOT NULL,
                    [ChildCategory] tinyint NOT NULL, [ChildKey] nvarchar(150) NOT NULL)");
        }

        [Fact]
        public void AStoredRuleIsLoadedForItsTableOnly()
        {
            MetaDB.NewInternal("(Rule test)").MergeStorage(SchemaRule.AllRules.GenerateRuleMetadata(), false, false, null);

            RuleSet rules = RuleLoader.LoadSchemaRules("UserProfileAssoc");
            RuleDefinition rule = rules.Rules.Single();
            Assert.Equal("UserProfileAssoc", rules.SchemaKey);
            // The loaded rule keeps the increment rule key that the generator assigned.
            Assert.Equal(SchemaRule.AllRules.IncrementRuleKey, rule.RuleKey);
            Assert.Equal("PrecedenceLevel", rule.GetStringValue("FieldName"));
            Assert.Equal("UserGUID", rule.GetStringValue("QueryFieldName"));
            // A parameter the rule does not have reads as an empty string, not null.
            Assert.Equal(string.Empty, rule.GetStringValue("NoSuchParameter"));

            // A schema with no stored rules gets an empty rule list, not null.
            Assert.Empty(RuleLoader.LoadSchemaRules("SubscriberMain").Rules);
        }
    }
}
