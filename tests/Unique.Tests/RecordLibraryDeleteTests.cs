/*
 * Runs RecordLibrary.DeleteRecord on a delete plan stored in the database and checks its effect on
 * the data tables and on the plan's status. The constructor creates the plan tables and two small
 * data tables once per database. Plan seeds a site, a building linked to it and the plan's items.
 * One test expects the site gone, the building's link cleared and status 2. The other adds an item
 * for a table that does not exist and expects an exception, both data rows unchanged, status 3 and
 * a message.
 */
using System;
using System.Data.SqlClient;
using Unique.Framework.Security.Model;
using Unique.Meta.Cache;
using Unique.Meta.Setting;
using Unique.Meta.SystemLibrary;
using Xunit;

namespace Unique.Tests
{
    public class RecordLibraryDeleteTests : IClassFixture<MetadataDatabase>
    {
        private readonly MetadataDatabase _db;

        public RecordLibraryDeleteTests(MetadataDatabase db)
        {
            _db = db;
            DAOSettings.OverrideConnectionString = db.ConnectionString;
            MetadataCache.Instance.SchemaCache = null;
            // If DeleteRefItem exists the script has already run here, and CREATE TABLE would fail
            // a second time.
            if (Scalar("SELECT OBJECT_ID('DeleteRefItem')") != DBNull.Value) return;
            MetadataDatabase.Execute(db.ConnectionString, @"CREATE TABLE [DeleteRef] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [UserName] nvarchar(100) NULL,
                [DeleteData] nvarchar(max) NULL, [DeleteStartDate] datetime NOT NULL, [DeleteConfirmDate] datetime NULL, [DeleteFinishDate] datetime NULL,
                [DeleteStatus] tinyint NOT NULL, [BulkDeleteGUID] uniqueidentifier NULL, [Message] nvarchar(max) NULL, [VersionStamp] rowversion);
                CREATE TABLE [DeleteRefItem] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [DeleteRefGUID] uniqueidentifier NOT NULL, [RecordGUID] uniqueidentifier NOT NULL,
                [AssociationGUID] uniqueidentifier NULL, [TableName] nvarchar(100) NOT NULL, [DeleteSource] tinyint NOT NULL, [Disconnect] bit NOT NULL,
                [FieldToDisconnect] nvarchar(100) NULL, [VersionStamp] rowversion);
                CREATE TABLE [Site] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [Site_Name] nvarchar(50) NULL);
                CREATE TABLE [Building] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [SiteGUID] uniqueidentifier NULL)");
        }

        private object Scalar(string sql)
        {
            using (var c = new SqlConnection(_db.ConnectionString))
            {
                c.Open();
                return new SqlCommand(sql, c).ExecuteScalar();
            }
        }

        /// <summary>A plan deleting a site and disconnecting its building; extra items are added after them.</summary>
        private Guid Plan(Guid site, Guid building, string extraTable = null)
        {
            Guid plan = Guid.NewGuid();
            // Doubled braces are literal braces in the interpolated string, so DeleteData holds
            // JSON mapping Site to its GUID key field. The site item deletes its row; the building
            // item has Disconnect set, so SiteGUID is cleared instead, with AssociationGUID naming
            // the site.
            MetadataDatabase.Execute(_db.ConnectionString, $@"INSERT INTO Site VALUES ('{site}', 'North'); INSERT INTO Building VALUES ('{building}', '{site}');
                INSERT INTO DeleteRef (GUID, UserName, DeleteData, DeleteStartDate, DeleteStatus) VALUES ('{plan}', 'alice', '{{""PrimaryKeyFields"": {{""Site"": ""GUID""}}}}', '2024-01-01', 0);
                INSERT INTO DeleteRefItem (GUID, DeleteRefGUID, RecordGUID, TableName, DeleteSource, Disconnect) VALUES ('{Guid.NewGuid()}', '{plan}', '{site}', 'Site', 0, 0);
                INSERT INTO DeleteRefItem (GUID, DeleteRefGUID, RecordGUID, AssociationGUID, TableName, DeleteSource, Disconnect, FieldToDisconnect)
                    VALUES ('{Guid.NewGuid()}', '{plan}', '{building}', '{site}', 'Building', 0, 1, 'SiteGUID')");
            if (extraTable != null)
            {
                // The extra item's RecordGUID is new and matches no row; its table name is what
                // the failing test varies.
                MetadataDatabase.Execute(_db.ConnectionString, $"INSERT INTO DeleteRefItem (GUID, DeleteRefGUID, RecordGUID, TableName, DeleteSource, Disconnect) VALUES ('{Guid.NewGuid()}', '{plan}', '{Guid.NewGuid()}', '{extraTable}', 0, 0)");
            }
            return plan;
        }

        [Fact]
        public void APlanDeletesItsRecordsDisconnectsTheOthersAndEndsFinished()
        {
            Guid site = Guid.NewGuid(), building = Guid.NewGuid();
            Guid plan = Plan(site, building);

            // System administrator privileges, with no user GUID or name set.
            RecordLibrary.DeleteRecord(plan.ToString(), new UserPrivileges { IsSystemAdministrator = true });

            // Each test uses new GUIDs, so counts filtered by GUID stay exact even though earlier
            // tests' rows remain in the shared database.
            Assert.Equal(0, Convert.ToInt32(Scalar($"SELECT COUNT(*) FROM Site WHERE GUID = '{site}'")));
            Assert.Equal(DBNull.Value, Scalar($"SELECT SiteGUID FROM Building WHERE GUID = '{building}'"));
            // DeleteStatus is tinyint and comes back as a byte, so Convert.ToInt32 is needed where
            // an unboxing cast to int would throw.
            Assert.Equal(2, Convert.ToInt32(Scalar($"SELECT DeleteStatus FROM DeleteRef WHERE GUID = '{plan}'")));
        }

        [Fact]
        public void AFailingStatementChangesNothingAndLeavesThePlanInError()
        {
            Guid site = Guid.NewGuid(), building = Guid.NewGuid();
            Guid plan = Plan(site, building, "NoSuchTable");

            Assert.ThrowsAny<Exception>(() => RecordLibrary.DeleteRecord(plan.ToString(), new UserPrivileges { IsSystemAdministrator = true }));

            // The site still exists and the building still points at it, so the statements run
            // before the failing one left no trace.
            Assert.Equal(1, Convert.ToInt32(Scalar($"SELECT COUNT(*) FROM Site WHERE GUID = '{site}'")));
            Assert.Equal(site, Scalar($"SELECT SiteGUID FROM Building WHERE GUID = '{building}'"));
            // The plan ends with status 3 instead of the 2 of a successful run, and Message holds
            // a string.
            Assert.Equal(3, Convert.ToInt32(Scalar($"SELECT DeleteStatus FROM DeleteRef WHERE GUID = '{plan}'")));
            Assert.NotNull(Scalar($"SELECT Message FROM DeleteRef WHERE GUID = '{plan}'") as string);
        }
    }
}
