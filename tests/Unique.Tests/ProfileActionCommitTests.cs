/*
 * Runs ProfileActionLibrary.ChangeAction against a SQL Server test database and checks that one
 * action change is written straight to its table, with a change history. The constructor points
 * the data layer at the fixture's database and clears the schema cache. It also creates, once per
 * database, the tables and the metadata row the save reads. The test seeds a disabled action row,
 * changes it as a system administrator, and waits for the history written in the background before
 * checking it.
 */
using System;
using System.Data.SqlClient;
using Unique.Framework.Security.Model;
using Unique.Meta.Cache;
using Unique.Meta.Custom.Profile_Main;
using Unique.Meta.Setting;
using Xunit;

namespace Unique.Tests
{
    public class ProfileActionCommitTests : IClassFixture<MetadataDatabase>
    {
        /// <summary>
        /// One fixture is shared by every test of the class through IClassFixture, while xUnit
        /// builds a new class instance for each test.
        /// </summary>
        private readonly MetadataDatabase _db;

        public ProfileActionCommitTests(MetadataDatabase db)
        {
            _db = db;
            // A process-wide setting: data access after this goes to the fixture's database.
            DAOSettings.OverrideConnectionString = db.ConnectionString;
            // Drops cached schemas so they are read again from this database, which holds the
            // ProfileActionAssoc metadata inserted below.
            MetadataCache.Instance.SchemaCache = null;
            // OBJECT_ID yields NULL, read back as DBNull, when the table is missing; if it exists
            // an earlier constructor has run the script, and a second run would fail on CREATE
            // TABLE.
            if (Scalar("SELECT OBJECT_ID('ProfileActionAssoc')") != DBNull.Value) return;
            // The metadata row describes ProfileActionAssoc with only its GUID and Enabled fields.
            MetadataDatabase.Execute(db.ConnectionString, @"CREATE TABLE [ProfileActionAssoc] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [ProfileGUID] uniqueidentifier NOT NULL,
                    [ActionKey] nvarchar(100) NOT NULL, [Enabled] bit NOT NULL, [Visible] bit NOT NULL);
                CREATE TABLE [SystemRecordReference] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [UserGUID] uniqueidentifier NULL, [SchemaKey] nvarchar(255) NOT NULL,
                    [LookupKey] nvarchar(1024) NOT NULL, [AddSource] tinyint NOT NULL, [CreateDateTime] datetime NOT NULL);
                CREATE TABLE [SystemDataChange] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [SystemRecordReferenceGUID] uniqueidentifier NOT NULL, [UserGUID] uniqueidentifier NOT NULL,
                    [ActivityDateTime] datetime NOT NULL, [ChangeType] tinyint NOT NULL, [ChangeSource] tinyint NOT NULL, [ChangeStatus] tinyint NOT NULL, [VersionStamp] rowversion);
                CREATE TABLE [SystemDataChangeDetail] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [SystemDataChangeGUID] uniqueidentifier NOT NULL, [Field_Name] nvarchar(100) NULL,
                    [Caption] nvarchar(255) NULL, [Value] nvarchar(max) NULL, [Raw_Value] nvarchar(max) NULL, [Original_Value_Before_Update] nvarchar(max) NULL, [Original_Raw_Value_Before_Update] nvarchar(max) NULL,
                    [OldGUID] uniqueidentifier NULL, [NewGUID] uniqueidentifier NULL);
                CREATE TABLE [SystemPendingEdit] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [UserGUID] uniqueidentifier NOT NULL, [SystemRecordReferenceGUID] uniqueidentifier NOT NULL,
                    [RootGUID] uniqueidentifier NULL, [FieldName] nvarchar(100) NOT NULL, [LastModifiedDateTime] datetime NOT NULL, [JSONData] nvarchar(max) NULL,
                    [SystemBulkEditGUID] uniqueidentifier NULL, [CellError] nvarchar(max) NULL);
                CREATE TABLE [BulkEditDataChangeAssoc] ([SystemBulkEditGUID] uniqueidentifier NOT NULL, [SystemDataChangeGUID] uniqueidentifier NOT NULL);
                INSERT INTO SystemMetadataMain (MetadataCategory, MetadataKey, Caption, JSONStandard) VALUES (1, 'ProfileActionAssoc', 'Profile action',
                    '{""Key"":""ProfileActionAssoc"",""FieldList"":[{""Name"":""GUID"",""DataType"":""Guid""},{""Name"":""Enabled"",""DataType"":""Boolean""}]}')");
        }

        private object Scalar(string sql)
        {
            using (var c = new SqlConnection(_db.ConnectionString))
            {
                c.Open();
                // Opens a new connection per query and returns the first column of the first row;
                // a SQL NULL comes back as DBNull.Value.
                return new SqlCommand(sql, c).ExecuteScalar();
            }
        }

        [Fact]
        public void ChangingOneActionSavesItAtOnceWithItsHistoryUnderTheRowsKey()
        {
            Guid profile = Guid.NewGuid(), row = Guid.NewGuid();
            var user = new UserPrivileges { UserGUID = Guid.NewGuid(), UserName = "alice", IsSystemAdministrator = true };
            // The action row starts with Enabled 0 and Visible 1.
            MetadataDatabase.Execute(_db.ConnectionString, $"INSERT INTO ProfileActionAssoc VALUES ('{row}', '{profile}', 'Site.UPDATE', 0, 1)");

            ProfileActionLibrary.ChangeAction(new ActionPack(row.ToString(), "Site.UPDATE", profile.ToString(), "1", "0"), user);

            Assert.True((bool)Scalar($"SELECT Enabled FROM ProfileActionAssoc WHERE GUID = '{row}'"));
            // No pending edit for the user: the change was saved outright rather than staged.
            Assert.Equal(0, (int)Scalar($"SELECT COUNT(*) FROM SystemPendingEdit WHERE UserGUID = '{user.UserGUID}'"));
            // The record system writes the history on a task the save does not wait for.
            for (int i = 0; i < 100 && Scalar("SELECT COUNT(*) FROM SystemDataChangeDetail").Equals(0); i++) System.Threading.Thread.Sleep(100);
            // The wait before this read polls up to 100 times at 100 ms, about ten seconds, for
            // the first detail row.
            Assert.Equal("1", Scalar($"SELECT Value FROM SystemDataChangeDetail WHERE Field_Name = 'Enabled'"));
            // The reference row's LookupKey is the schema key, a hyphen, then the row GUID as
            // encoded by GetEncodedId.
            Assert.Equal("ProfileActionAssoc-" + Unique.Meta.RecordSystem.BaseRecord.GetEncodedId(row.ToString()),
                Scalar($"SELECT LookupKey FROM SystemRecordReference WHERE GUID = '{row}'"));
        }
    }
}
