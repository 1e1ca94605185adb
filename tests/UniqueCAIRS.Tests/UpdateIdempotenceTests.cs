using System.Linq;
using Unique.Meta.DBTool;
using Unique.Meta.Def;
using Unique.Meta.Util;
using Xunit;

namespace Unique.CAIRS.Tests
{
    /// <summary>The metadata tool's update leaves a database that already matches the metadata as it is.</summary>
    public class UpdateIdempotenceTests
    {
        // The metadata and version tables the update writes to, a table with the tables its keys name, and a view
        // read from it (a view class that inherits a table class).
        private static readonly string[] Schema = { "SystemMetadataMain", "SystemMetadataAssociation", "Version",
            "BillingPeriodFB60", "BillingPeriodRun", "BillingPeriod", "BillingFiscalYear", "BillingPeriodFB60ByFunded" };

        private static int Update(string connectionString, MetaJSONStorage schema)
        {
            var updater = new Updater();
            updater.OnProgressUpdate += (value, description, maxValue, canCancel) => { };
            updater.OnProgressComplete += () => { };
            Assert.False(updater.Run(connectionString, schema, true), string.Join("\n", updater.SyntaxList.Where(s => s.Message != null).Select(s => s.Syntax + ": " + s.Message)));
            return updater.AllSyntaxLists.Values.Sum(db => db.Sum(pass => pass.Count));
        }

        [Fact]
        public void ASecondUpdateRunsNoSchemaCommand()
        {
            var generate = new Generate();
            generate.ProgressUpdate += (value, description, maxValue, canCancel) => { };
            MetaJSONStorage schema = generate.GenerateSchemaMetadata();
            schema.PrimaryList = schema.PrimaryList.Where(m => m.MetadataCategory == (byte)SystemMetadataCategory.DbSchema && Schema.Contains(m.MetadataKey)).ToList();

            using (var db = new ToolDatabase())
            {
                Assert.NotEqual(0, Update(db.ConnectionString, schema));
                Assert.Equal(0, Update(db.ConnectionString, schema));
            }
        }
    }
}
