/*
 * Runs RecordMove on a stored delete plan and checks a permanent delete from start to end in a SQL
 * Server test database. The constructor points the data layer at the fixture's database and clears
 * the schema cache. It creates, once, the plan tables, the lookup and data-change association
 * tables, SecondaryDatabase and two data tables. The test seeds a site, a linked building and a
 * plan with one delete item and one disconnect item. It then runs MoveRecords and checks the data
 * rows, the plan's items and its status.
 */
using System;
using System.Data.SqlClient;
using Unique.Framework.Security.Model;
using Unique.Meta.Cache;
using Unique.Meta.RecordSystem;
using Unique.Meta.Setting;
using Xunit;

namespace Unique.Tests
{
    public class RecordMoveDeleteTests : IClassFixture<MetadataDatabase>
    {
        private readonly MetadataDatabase _db;

        public RecordMoveDeleteTests(MetadataDatabase db)
        {
            _db = db;
            DAOSettings.OverrideConnectionString = db.ConnectionString;
            MetadataCache.Instance.SchemaCache = null;
            // If DeleteRefLookupItem exists the script has already run here, and CREATE TABLE
            // would fail a second time.
            if (Scalar("SELECT OBJECT_ID('DeleteRefLookupItem')") != DBNull.Value) return;
            MetadataDatabase.Execute(db.ConnectionString, @"CREATE TABLE [SecondaryDatabase] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [DatabaseName] nvarchar(100) NULL, [StartDate] datetime NULL, [EndDate] datetime NULL);
                CREATE TABLE [DeleteRef] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [UserName] nvarchar(100) NULL,
                [DeleteData] nvarchar(max) NULL, [DeleteStartDate] datetime NOT NULL, [DeleteConfirmDate] datetime NULL, [DeleteFinishDate] datetime NULL,
                [DeleteStatus] tinyint NOT NULL, [BulkDeleteGUID] uniqueidentifier NULL, [Message] nvarchar(max) NULL, [VersionStamp] rowversion);
                CREATE TABLE [DeleteRefItem] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [DeleteRefGUID] uniqueidentifier NOT NULL, [RecordGUID] uniqueidentifier NOT NULL,
                [AssociationGUID] uniqueidentifier NULL, [TableName] nvarchar(100) NOT NULL, [DeleteSource] tinyint NOT NULL, [Disconnect] bit NOT NULL,
                [FieldToDisconnect] nvarchar(100) NULL, [VersionStamp] rowversion);
                CREATE TABLE [DeleteRefLookupItem] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [DeleteRefGUID] uniqueidentifier NOT NULL, [RecordGUID] uniqueidentifier NOT NULL, [TableName] nvarchar(100) NOT NULL);
                CREATE TABLE [DeleteRefDataChangeAssoc] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [DeleteRefGUID] uniqueidentifier NOT NULL);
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

        [Fact]
        public void APermanentDeleteRemovesThePlansRecordsDisconnectsTheOthersAndFinishesThePlan()
        {
            Guid site = Guid.NewGuid(), building = Guid.NewGuid(), plan = Guid.NewGuid();
            // Here DeleteData maps both Site and Building to their GUID key field; the building
            // item clears SiteGUID on a building that is kept, not removed.
            MetadataDatabase.Execute(_db.ConnectionString, $@"INSERT INTO Site VALUES ('{site}', 'North'); INSERT INTO Building VALUES ('{building}', '{site}');
                INSERT INTO DeleteRef (GUID, UserName, DeleteData, DeleteStartDate, DeleteStatus) VALUES ('{plan}', 'alice', '{{""PrimaryKeyFields"": {{""Site"": ""GUID"", ""Building"": ""GUID""}}}}', '2024-01-01', 0);
                INSERT INTO DeleteRefItem (GUID, DeleteRefGUID, RecordGUID, TableName, DeleteSource, Disconnect) VALUES ('{Guid.NewGuid()}', '{plan}', '{site}', 'Site', 0, 0);
                INSERT INTO DeleteRefItem (GUID, DeleteRefGUID, RecordGUID, AssociationGUID, TableName, DeleteSource, Disconnect, FieldToDisconnect)
                    VALUES ('{Guid.NewGuid()}', '{plan}', '{building}', '{site}', 'Building', 0, 1, 'SiteGUID')");

            // Run as a system administrator with no user identity set.
            new RecordMove(plan, false, true, new UserPrivileges { IsSystemAdministrator = true }).MoveRecords();

            Assert.Equal(0, (int)Scalar($"SELECT COUNT(*) FROM Site WHERE GUID = '{site}'"));
            Assert.Equal(DBNull.Value, Scalar($"SELECT SiteGUID FROM Building WHERE GUID = '{building}'"));
            // The plan's items are gone once processed, while the DeleteRef row stays to hold the
            // status.
            Assert.Equal(0, (int)Scalar($"SELECT COUNT(*) FROM DeleteRefItem WHERE DeleteRefGUID = '{plan}'"));
            // DeleteStatus is tinyint, so the stored value comes back as a byte, and
            // Convert.ToByte compares it with the enum's byte value.
            Assert.Equal((byte)Unique.DTO.Table.DeleteRef.DeleteStatus.Finished, Convert.ToByte(Scalar($"SELECT DeleteStatus FROM DeleteRef WHERE GUID = '{plan}'")));
        }
    }
}
