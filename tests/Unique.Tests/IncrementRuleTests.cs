/*
 * Tests IncrementRule.IncrementField against a real OrderItem table. The next line number is one
 * more than the largest Line_Number among rows linked by OrderGUID. When there are no rows, or
 * only negative values, it starts at 1.
 */
using System;
using Unique.Meta.BaseRule;
using Unique.Meta.Cache;
using Unique.Meta.RecordSystem;
using Unique.Meta.Setting;
using Xunit;

namespace Unique.Tests
{
    public class IncrementRuleTests : IClassFixture<MetadataDatabase>
    {
        private readonly MetadataDatabase _db;

        public IncrementRuleTests(MetadataDatabase db)
        {
            _db = db;
            DAOSettings.OverrideConnectionString = db.ConnectionString;
            // Clearing the schema cache makes schemas load again from this fixture's database and
            // not from an earlier test class.
            MetadataCache.Instance.SchemaCache = null;
        }

        private static RuleDefinition Rule()
        {
            // Builds an Increment rule on OrderItem. The parameters name the field to number, the
            // table to search and the column that links rows to their parent.
            RuleDefinition rule = RuleDefinition.NewRule("OrderItem", "Increment", "Line", "Line number");
            rule.Parameters["FieldName"] = "Line_Number";
            rule.Parameters["ParentTable"] = "OrderItem";
            rule.Parameters["QueryFieldName"] = "OrderGUID";
            return rule;
        }

        [Fact]
        public void TheNextValueIsOneAboveTheLargestOfTheLinkedRecord()
        {
            Guid order = Guid.NewGuid(), other = Guid.NewGuid();
            // Each test inserts rows under new GUIDs, so rows from the other test in the same
            // table do not affect its results.
            MetadataDatabase.Execute(_db.ConnectionString, $@"IF OBJECT_ID('OrderItem') IS NULL
                    CREATE TABLE [OrderItem] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [OrderGUID] uniqueidentifier NOT NULL, [Line_Number] int NOT NULL);
                INSERT INTO OrderItem VALUES (NEWID(), '{order}', 3), (NEWID(), '{order}', 7), (NEWID(), '{order}', 5), (NEWID(), '{other}', 40)");

            // The order's values are 3, 7 and 5, so the result is 7 + 1 = 8. The other parent's
            // single 40 gives 41, which shows that the query is limited to the given GUID.
            Assert.Equal(8, IncrementRule.IncrementField(Rule(), order.ToString()));
            Assert.Equal(41, IncrementRule.IncrementField(Rule(), other.ToString()));
        }

        [Fact]
        public void ARecordWithNoValuesOrOnlyNegativeOnesStartsAtOne()
        {
            Guid empty = Guid.NewGuid(), negative = Guid.NewGuid();
            MetadataDatabase.Execute(_db.ConnectionString, $@"IF OBJECT_ID('OrderItem') IS NULL
                    CREATE TABLE [OrderItem] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [OrderGUID] uniqueidentifier NOT NULL, [Line_Number] int NOT NULL);
                INSERT INTO OrderItem VALUES (NEWID(), '{negative}', -4)");

            Assert.Equal(1, IncrementRule.IncrementField(Rule(), empty.ToString()));
            // A largest value of -4 does not give -3. The result starts at 1, the same as a parent
            // with no rows.
            Assert.Equal(1, IncrementRule.IncrementField(Rule(), negative.ToString()));
        }
    }
}
