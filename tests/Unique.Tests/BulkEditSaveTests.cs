/*
 * Sets up the pending-edit and change-history tables and a Note record type in the metadata
 * database. The test stages the same text change for two notes under one bulk-edit GUID, then
 * saves just one of them through SaveRecord. It checks that the saved note's text changed and its
 * staged edit was removed, while the other note's edit stays staged under the bulk GUID.
 * StageInBulk depends on the tables and metadata the constructor creates.
 */
using System;
using System.Data.SqlClient;
using System.Threading;
using Unique.Framework.Security.Model;
using Unique.Meta;
using Unique.Meta.Cache;
using Unique.Meta.RecordSystem;
using Unique.Meta.Setting;
using Unique.Meta.SystemLibrary;
using Xunit;

namespace Unique.Tests
{
    /// <summary>
    /// A bulk edit stages one change per record under one bulk-edit GUID; a record window saves
    /// only the changes under its own root (SaveRecord).
    /// </summary>
    public class BulkEditSaveTests : IClassFixture<MetadataDatabase>
    {
        private readonly MetadataDatabase _db;
        /// <summary>
        /// xUnit builds a new class instance for each test, so each test stages and saves as a
        /// different user GUID.
        /// </summary>
        private readonly UserPrivileges _user = new UserPrivileges { UserGUID = Guid.NewGuid(), UserName = "alice", IsSystemAdministrator = true };

        public BulkEditSaveTests(MetadataDatabase db)
        {
            _db = db;
            // The override is set on the type itself, so the library code the test calls reads and
            // writes this fixture's database.
            DAOSettings.OverrideConnectionString = db.ConnectionString;
            // The constructor runs before every test but the fixture's database is shared, so the
            // tables and the Note metadata row are created only on the first run; the presence of
            // SystemPendingEdit stands for the whole set.
            if (Scalar("SELECT OBJECT_ID('SystemPendingEdit')") == DBNull.Value)
            {
                MetadataDatabase.Execute(db.ConnectionString, @"CREATE TABLE [SystemRecordReference] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [UserGUID] uniqueidentifier NULL, [SchemaKey] nvarchar(255) NOT NULL,
                        [LookupKey] nvarchar(1024) NOT NULL, [AddSource] tinyint NOT NULL, [CreateDateTime] datetime NOT NULL);
                    CREATE TABLE [SystemPendingEdit] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [UserGUID] uniqueidentifier NOT NULL, [SystemRecordReferenceGUID] uniqueidentifier NOT NULL,
                        [RootGUID] uniqueidentifier NULL, [FieldName] nvarchar(100) NOT NULL, [LastModifiedDateTime] datetime NOT NULL, [JSONData] nvarchar(max) NULL,
                        [SystemBulkEditGUID] uniqueidentifier NULL, [CellError] nvarchar(max) NULL);
                    CREATE TABLE [SystemDataChange] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [SystemRecordReferenceGUID] uniqueidentifier NOT NULL, [UserGUID] uniqueidentifier NOT NULL,
                        [ActivityDateTime] datetime NOT NULL, [ChangeType] tinyint NOT NULL, [ChangeSource] tinyint NOT NULL, [ChangeStatus] tinyint NOT NULL, [VersionStamp] rowversion);
                    CREATE TABLE [SystemDataChangeDetail] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [SystemDataChangeGUID] uniqueidentifier NOT NULL, [Field_Name] nvarchar(255) NOT NULL,
                        [Caption] nvarchar(255) NULL, [Value] nvarchar(max) NULL, [Raw_Value] nvarchar(max) NULL, [Original_Value_Before_Update] nvarchar(max) NULL,
                        [Original_Raw_Value_Before_Update] nvarchar(max) NULL, [OldGUID] uniqueidentifier NULL, [NewGUID] uniqueidentifier NULL);
                    CREATE TABLE [BulkEditDataChangeAssoc] ([SystemBulkEditGUID] uniqueidentifier NOT NULL, [SystemDataChangeGUID] uniqueidentifier NOT NULL);
                    INSERT INTO SystemMetadataMain (MetadataCategory, MetadataKey, Caption, JSONStandard) VALUES (1, 'Note', 'Note',
                        '{""Key"":""Note"",""FieldList"":[{""Name"":""GUID"",""DataType"":""Guid""},{""Name"":""Text"",""DataType"":""String"",""Caption"":""Note text""}]}')");
            }
            // Reset after the setup so that no schema cached before the Note metadata existed is
            // used.
            MetadataCache.Instance.SchemaCache = null;
        }

        /// <summary>
        /// Opens its own connection per query and returns the first column of the first row, or
        /// null when there are no rows.
        /// </summary>
        private object Scalar(string sql)
        {
            using (var c = new SqlConnection(_db.ConnectionString))
            {
                c.Open();
                return new SqlCommand(sql, c).ExecuteScalar();
            }
        }

        private Guid StageInBulk(Guid bulk, string text)
        {
            Guid note = Guid.NewGuid();
            // The note row starts with Text 'old', matching the OldValue of the staged change.
            MetadataDatabase.Execute(_db.ConnectionString, $"INSERT INTO Note (GUID, Text) VALUES ('{note}', 'old')");
            // RootGUID is the note itself, so each note is its own root; the bulk-edit GUID is
            // passed as a string.
            RecordLibrary.SavePendingChangeForBulk(new MetaChange { RecordGUID = note, RootGUID = note, RecordType = "Note", FieldName = "Text", OldValue = "old", NewValue = text }, _user, bulk.ToString());
            return note;
        }

        [Fact]
        public void SavingOneRecordOfABulkEditKeepsTheOtherRecordsStagedEdits()
        {
            Guid bulk = Guid.NewGuid();
            Guid saved = StageInBulk(bulk, "new"), other = StageInBulk(bulk, "new");

            // The save is rooted at this note alone; the asserts below show the other note's edit
            // in the same bulk stays staged.
            new SaveRecord(new MetaChange { RecordGUID = saved, RootGUID = saved }, _user).SaveRecordChanges();

            Assert.Equal("new", Scalar($"SELECT Text FROM Note WHERE GUID = '{saved}'"));
            Assert.Equal(0, (int)Scalar($"SELECT COUNT(*) FROM SystemPendingEdit WHERE SystemRecordReferenceGUID = '{saved}'"));
            Assert.Equal(1, (int)Scalar($"SELECT COUNT(*) FROM SystemPendingEdit WHERE SystemRecordReferenceGUID = '{other}' AND SystemBulkEditGUID = '{bulk}'"));
            // The history is written on a task the save does not wait for; let it land before the
            // database goes.
            for (int i = 0; i < 100 && (int)Scalar($"SELECT COUNT(*) FROM SystemDataChange WHERE SystemRecordReferenceGUID = '{saved}'") == 0; i++) Thread.Sleep(100);
        }
    }
}
