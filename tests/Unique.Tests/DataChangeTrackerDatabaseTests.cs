/*
 * Checks against a real database that logging an edited, history-tracked record writes a record
 * reference, a change row and one detail row for the changed field. The class fixture supplies a
 * shared database with a Note table. The constructor points the data layer at that database and
 * creates the three change-tracking tables if they are not already there. Scalar reads single
 * values back so the test can check what LogChanges stored.
 */
using System;
using System.Data.SqlClient;
using Unique.CoreBase.DTO;
using Unique.DTO.Model;
using Unique.Framework.Security.Model;
using Unique.Meta.Setting;
using Unique.Utilities.DTO.Reflection;
using Xunit;

namespace Unique.Tests
{
    /// <summary>
    /// Maps to the Note table that the MetadataDatabase fixture creates, so the tracker has a real
    /// schema key ("Note") to record.
    /// </summary>
    [TableOrView("Note")]
    public class NoteRecord : IDTOBase, GUIDField
    {
        [PrimaryKey]
        [Column("GUID")]
        public Guid GUID { get; set; }

        [Column("Text")]
        public string Text { get; set; }
    }

    public class DataChangeTrackerDatabaseTests : IClassFixture<MetadataDatabase>
    {
        private readonly MetadataDatabase _db;

        public DataChangeTrackerDatabaseTests(MetadataDatabase db)
        {
            _db = db;
            // Every data call made by LogChanges goes to this fixture database from here on,
            // because the override is a single process-wide value.
            DAOSettings.OverrideConnectionString = db.ConnectionString;
            // xUnit runs the constructor once per test while the fixture database lives for the
            // whole class, so the IF OBJECT_ID guard keeps a second test from failing on CREATE
            // TABLE.
            MetadataDatabase.Execute(db.ConnectionString, @"IF OBJECT_ID('SystemRecordReference') IS NULL CREATE TABLE [SystemRecordReference] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY,
                [UserGUID] uniqueidentifier NULL, [SchemaKey] nvarchar(255) NOT NULL, [LookupKey] nvarchar(1024) NOT NULL, [AddSource] tinyint NOT NULL,
                [CreateDateTime] datetime NOT NULL, [VersionStamp] rowversion)");
            MetadataDatabase.Execute(db.ConnectionString, @"IF OBJECT_ID('SystemDataChange') IS NULL CREATE TABLE [SystemDataChange] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY,
                [SystemRecordReferenceGUID] uniqueidentifier NOT NULL, [UserGUID] uniqueidentifier NOT NULL, [ActivityDateTime] datetime NOT NULL,
                [ChangeType] tinyint NOT NULL, [ChangeSource] tinyint NOT NULL, [ChangeStatus] tinyint NOT NULL, [VersionStamp] rowversion)");
            MetadataDatabase.Execute(db.ConnectionString, @"IF OBJECT_ID('SystemDataChangeDetail') IS NULL CREATE TABLE [SystemDataChangeDetail] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY,
                [SystemDataChangeGUID] uniqueidentifier NOT NULL, [Field_Name] nvarchar(100) NULL, [Caption] nvarchar(100) NULL, [Value] nvarchar(max) NULL,
                [Raw_Value] nvarchar(max) NULL, [Original_Value_Before_Update] nvarchar(max) NULL, [Original_Raw_Value_Before_Update] nvarchar(max) NULL,
                [OldGUID] uniqueidentifier NULL, [NewGUID] uniqueidentifier NULL)");
        }

        /// <summary>
        /// Opens a new connection for each query and returns the first column of the first row, or
        /// null when no row matches.
        /// </summary>
        private object Scalar(string sql)
        {
            using (var c = new SqlConnection(_db.ConnectionString))
            {
                c.Open();
                return new SqlCommand(sql, c).ExecuteScalar();
            }
        }

        [Fact]
        public void AnEditIsLoggedWithItsRecordReferenceAndTheChangedFieldOnly()
        {
            var user = new UserPrivileges { UserGUID = Guid.NewGuid() };
            var note = new NoteRecord { GUID = Guid.NewGuid(), Text = "old" };
            // History tracking takes a snapshot of the DTO as it is now, so only edits made after
            // wrapping count as changes.
            var wrapper = new DTOStateWrapper<NoteRecord>(note, p_trackHistory: true);
            wrapper.DTO.Text = "new";

            // The change's SystemRecordReferenceGUID is the record's own GUID, and the reference
            // row stores the table name as SchemaKey.
            var change = DataChangeTrackerForMetaFramework.LogChanges(user, wrapper);

            Assert.Equal(note.GUID, change.SystemRecordReferenceGUID);
            Assert.Equal("Note", Scalar("SELECT SchemaKey FROM SystemRecordReference WHERE GUID = '" + note.GUID + "'"));
            Assert.Equal(user.UserGUID, (Guid)Scalar("SELECT UserGUID FROM SystemDataChange WHERE GUID = '" + change.GUID + "'"));
            // GUID keeps its value and only Text changed, so exactly one detail row is expected.
            Assert.Equal(1, Convert.ToInt32(Scalar("SELECT COUNT(*) FROM SystemDataChangeDetail WHERE SystemDataChangeGUID = '" + change.GUID + "'")));
            // No change GUID filter is needed here because only this test writes detail rows in
            // this class's database.
            Assert.Equal("old", Scalar("SELECT Original_Value_Before_Update FROM SystemDataChangeDetail WHERE Field_Name = 'Text'"));
        }
    }
}
