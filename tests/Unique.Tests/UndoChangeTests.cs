/*
 * Tests undoing a single recorded field change. Each test seeds a site rename into the
 * change-history tables. It then asks UndoSingleChange.UndoChangeSet to undo that rename by the
 * detail row's GUID, for a user built with chosen action keys, and checks both the returned
 * FilterChanges and the SystemPendingEdit table. With the needed update right, the undo comes back
 * as a staged change and is written as a pending edit; without it, the undo comes back as an undo
 * cell and nothing is written.
 */
using System;
using System.Data.SqlClient;
using Unique.Framework.Security.Model;
using Unique.Meta;
using Unique.Meta.Cache;
using Unique.Meta.RecordSystem;
using Unique.Meta.Setting;
using Xunit;

namespace Unique.Tests
{
    public class UndoChangeTests : IClassFixture<MetadataDatabase>
    {
        private readonly MetadataDatabase _db;

        public UndoChangeTests(MetadataDatabase db)
        {
            _db = db;
            // The override is static, so every data access the undo code makes in this process
            // goes to the fixture database.
            DAOSettings.OverrideConnectionString = db.ConnectionString;
            // Set to null on every test instance, so the process-wide cache starts each test with
            // no stored schema.
            MetadataCache.Instance.SchemaCache = null;
            // xUnit builds a new test class instance per test but shares the fixture, so each
            // CREATE is guarded by OBJECT_ID and only runs the first time; rows seeded by earlier
            // tests stay in these tables.
            MetadataDatabase.Execute(db.ConnectionString, @"IF OBJECT_ID('SystemRecordReference') IS NULL CREATE TABLE [SystemRecordReference] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY,
                [UserGUID] uniqueidentifier NULL, [SchemaKey] nvarchar(255) NOT NULL, [LookupKey] nvarchar(1024) NOT NULL, [AddSource] tinyint NOT NULL, [CreateDateTime] datetime NOT NULL)");
            MetadataDatabase.Execute(db.ConnectionString, @"IF OBJECT_ID('SystemDataChange') IS NULL CREATE TABLE [SystemDataChange] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY,
                [SystemRecordReferenceGUID] uniqueidentifier NOT NULL, [UserGUID] uniqueidentifier NOT NULL, [ActivityDateTime] datetime NOT NULL,
                [ChangeType] tinyint NOT NULL, [ChangeSource] tinyint NOT NULL, [ChangeStatus] tinyint NOT NULL)");
            MetadataDatabase.Execute(db.ConnectionString, @"IF OBJECT_ID('SystemDataChangeDetail') IS NULL CREATE TABLE [SystemDataChangeDetail] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY,
                [SystemDataChangeGUID] uniqueidentifier NOT NULL, [Field_Name] nvarchar(100) NULL, [Caption] nvarchar(100) NULL, [Value] nvarchar(max) NULL, [Raw_Value] nvarchar(max) NULL,
                [Original_Value_Before_Update] nvarchar(max) NULL, [Original_Raw_Value_Before_Update] nvarchar(max) NULL, [OldGUID] uniqueidentifier NULL, [NewGUID] uniqueidentifier NULL)");
            MetadataDatabase.Execute(db.ConnectionString, @"IF OBJECT_ID('SystemPendingEdit') IS NULL CREATE TABLE [SystemPendingEdit] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY,
                [UserGUID] uniqueidentifier NOT NULL, [SystemRecordReferenceGUID] uniqueidentifier NOT NULL, [RootGUID] uniqueidentifier NULL, [FieldName] nvarchar(100) NOT NULL,
                [LastModifiedDateTime] datetime NOT NULL, [JSONData] nvarchar(max) NULL, [SystemBulkEditGUID] uniqueidentifier NULL, [CellError] nvarchar(max) NULL, [VersionStamp] rowversion)");
        }

        /// <summary>
        /// Opens its own connection per call and returns the first column of the first row, or null
        /// when the query yields no rows.
        /// </summary>
        private object Scalar(string sql)
        {
            using (var c = new SqlConnection(_db.ConnectionString))
            {
                c.Open();
                return new SqlCommand(sql, c).ExecuteScalar();
            }
        }

        /// <summary>A site whose name was changed from North to South; returns the detail GUID.</summary>
        private static Guid SiteRenamed(MetadataDatabase db, Guid site)
        {
            Guid change = Guid.NewGuid(), detail = Guid.NewGuid();
            // The record reference uses the site GUID both as its own GUID and as its lookup key.
            // The change row gets a random user, and the detail sets only the field name, the new
            // value South and the prior value North, leaving the other detail columns null.
            MetadataDatabase.Execute(db.ConnectionString, $@"INSERT INTO SystemRecordReference VALUES ('{site}', NULL, 'Site', '{site}', 0, '2024-01-01');
                INSERT INTO SystemDataChange VALUES ('{change}', '{site}', '{Guid.NewGuid()}', '2024-01-02', 2, 0, 0);
                INSERT INTO SystemDataChangeDetail (GUID, SystemDataChangeGUID, Field_Name, Value, Original_Value_Before_Update) VALUES ('{detail}', '{change}', 'Site_Name', 'South', 'North')");
            return detail;
        }

        /// <summary>
        /// Every listed action key is granted, enabled and visible, under one profile; fresh user
        /// and profile GUIDs keep each test's pending edits apart from rows left by other tests.
        /// </summary>
        private static UserPrivileges User(params string[] actionKeys)
        {
            var profile = new ProfilePrivileges { ProfileGUID = Guid.NewGuid() };
            foreach (string key in actionKeys) profile.ActionKeyList.Add(key, new ResourcePermission { Enabled = true, Visible = true });
            var user = new UserPrivileges { UserGUID = Guid.NewGuid(), UserName = "alice" };
            user.ProfileAssoc.Add(profile);
            return user;
        }

        [Fact]
        public void UndoingASingleChangeStagesThePreviousValue()
        {
            Guid site = Guid.NewGuid();
            UserPrivileges user = User("Site.UPDATE");

            FilterChanges result = UndoSingleChange.UndoChangeSet(SiteRenamed(_db, site).ToString(), user);

            MetaChange staged = Assert.Single(result.NewChanges);
            // Undoing swaps the values: the staged change sets the name back to North, with the
            // current South as its old value.
            Assert.Equal(("Site", "Site_Name", "North", "South"), (staged.RecordType, staged.FieldName, staged.NewValue, staged.OldValue));
            Assert.Empty(result.UndoCells);
            // The pending edit is looked up by this test's user, site and field; the JSON check
            // only needs the NewValue pair to appear somewhere in the stored text.
            string json = (string)Scalar($"SELECT JSONData FROM SystemPendingEdit WHERE UserGUID = '{user.UserGUID}' AND SystemRecordReferenceGUID = '{site}' AND FieldName = 'Site_Name'");
            Assert.Contains("\"NewValue\":\"North\"", json);
        }

        [Fact]
        public void AnUndoTheUserMayNotMakeIsHandedBackAsAnUndoCell()
        {
            Guid site = Guid.NewGuid();
            // Only Building.UPDATE is granted, so the user lacks the Site.UPDATE key that the
            // first test grants.
            UserPrivileges user = User("Building.UPDATE");

            FilterChanges result = UndoSingleChange.UndoChangeSet(SiteRenamed(_db, site).ToString(), user);

            Assert.Empty(result.NewChanges);
            Assert.Equal("Site_Name", Assert.Single(result.UndoCells).FieldName);
            // Counted for any user, since the site GUID is new to this test; COUNT(*) comes back
            // from ExecuteScalar as an int.
            Assert.Equal(0, (int)Scalar($"SELECT COUNT(*) FROM SystemPendingEdit WHERE SystemRecordReferenceGUID = '{site}'"));
        }
    }
}
