/*
 * Tests saving staged field edits through the record system. The checks cover the record update,
 * the removal of pending edits, the history rows, and the billing data rule. On the first test in
 * a database, the constructor creates the pending-edit, history, billed-assignment and association
 * tables. It also stores a Note schema whose Text field the sync needs, and a CreateBillingRecords
 * rule tied to Note's Text through BilledAssignmentNoteAssoc. Each test inserts a note and stages
 * an edit with RecordLibrary.SavePendingChange, then saves it and checks the result with direct
 * SQL. History is written on a separate task, so it is polled rather than read once.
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
using Unique.Utilities;
using Xunit;

namespace Unique.Tests
{
    /// <summary>
    /// The record system's save of staged edits (SaveRecord, SaveForExistingRecords): a Note table
    /// whose Text the switch sync needs, a billed assignment tied to the note, and the rules of it.
    /// </summary>
    public class SaveRecordTests : IClassFixture<MetadataDatabase>
    {
        private readonly MetadataDatabase _db;
        /// <summary>
        /// Every test instance gets a fresh user GUID. The same user both stages and saves each
        /// edit.
        /// </summary>
        private readonly UserPrivileges _user = new UserPrivileges { UserGUID = Guid.NewGuid(), UserName = "alice", IsSystemAdministrator = true };

        public SaveRecordTests(MetadataDatabase db)
        {
            _db = db;
            DAOSettings.OverrideConnectionString = db.ConnectionString;
            // OBJECT_ID gives SQL NULL when the table is missing, and ExecuteScalar returns that
            // as DBNull.Value. The setup batch therefore runs only the first time the shared
            // database is seen.
            if (Scalar("SELECT OBJECT_ID('SystemPendingEdit')") == DBNull.Value)
            {
                // The Note JSON lists Text under FieldsNeededBySync and gives it the caption "Note
                // text", which the history assertions expect. The row with category 15 holds the
                // billing rule's parameters, and the association row links the Note schema to that
                // rule.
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
                    CREATE TABLE [BilledAssignment] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [Item_Number_or_Name] nvarchar(255) NULL);
                    CREATE TABLE [BilledAssignmentNoteAssoc] ([BilledAssignmentGUID] uniqueidentifier NOT NULL, [NoteGUID] uniqueidentifier NOT NULL);
                    IF OBJECT_ID('SystemMetadataAssociation') IS NULL
                        CREATE TABLE [SystemMetadataAssociation] ([ParentCategory] tinyint NOT NULL, [ParentKey] nvarchar(150) NOT NULL,
                            [ChildCategory] tinyint NOT NULL, [ChildKey] nvarchar(150) NOT NULL);
                    INSERT INTO SystemMetadataMain (MetadataCategory, MetadataKey, Caption, JSONStandard) VALUES (1, 'Note', 'Note',
                        '{""Key"":""Note"",""FieldList"":[{""Name"":""GUID"",""DataType"":""Guid""},{""Name"":""Text"",""DataType"":""String"",""Caption"":""Note text""}],""SyncInfo"":{""FieldsNeededBySync"":[""Text""]}}');
                    INSERT INTO SystemMetadataMain (MetadataCategory, MetadataKey, Caption, JSONStandard) VALUES (15, 'Note.CreateBillingRecords.Text', 'Billing',
                        '{""Key"":""Note.CreateBillingRecords.Text"",""RuleKey"":""CreateBillingRecords"",""SchemaKey"":""Note"",""Parameters"":{""AssociationTable"":""BilledAssignmentNoteAssoc"",""AssociationField"":""NoteGUID"",""FieldName"":""Text""}}');
                    INSERT INTO SystemMetadataAssociation VALUES (1, 'Note', 15, 'Note.CreateBillingRecords.Text')");
            }
            // Runs for every test, so the Note schema inserted above is read rather than a cached
            // copy.
            MetadataCache.Instance.SchemaCache = null;
        }

        /// <summary>
        /// Opens a new connection for each query and returns the first column of the first row. It
        /// returns null when there is no row and DBNull.Value when the value is SQL NULL.
        /// </summary>
        private object Scalar(string sql)
        {
            using (var c = new SqlConnection(_db.ConnectionString))
            {
                c.Open();
                return new SqlCommand(sql, c).ExecuteScalar();
            }
        }

        /// <summary>
        /// Returns the new note's GUID, which the tests use as both the record and the root.
        /// </summary>
        private Guid NewNote(string text)
        {
            Guid note = Guid.NewGuid();
            MetadataDatabase.Execute(_db.ConnectionString, $"INSERT INTO Note (GUID, Text) VALUES ('{note}', '{text}')");
            return note;
        }

        private void Stage(Guid note, string oldText, string newText)
        {
            // The note is its own root. The field name and the old and new values staged here are
            // what the later save applies.
            RecordLibrary.SavePendingChange(new MetaChange { RecordGUID = note, RootGUID = note, RecordType = "Note", FieldName = "Text", OldValue = oldText, NewValue = newText }, _user);
        }

        /// <summary>The history is written on a task the save does not wait for.</summary>
        private object AwaitHistory(string sql)
        {
            // Polls up to 100 times, 100 ms apart, for about ten seconds. It returns the first
            // value that is neither null nor DBNull, and null on timeout, so the assertion fails
            // instead of waiting forever.
            for (int i = 0; i < 100; i++)
            {
                object value = Scalar(sql);
                if (value != null && value != DBNull.Value) return value;
                Thread.Sleep(100);
            }
            return null;
        }

        [Fact]
        public void ASavedEditUpdatesTheRecordAndLeavesCaptionedHistoryQueuedForTheSync()
        {
            Guid note = NewNote("old");
            Stage(note, "old", "new");

            // This MetaChange only names the record; the field and values come from the staged
            // edit.
            new SaveRecord(new MetaChange { RecordGUID = note, RootGUID = note }, _user).SaveRecordChanges();

            Assert.Equal("new", Scalar($"SELECT Text FROM Note WHERE GUID = '{note}'"));
            // Once saved, the staged edit for this record is gone.
            Assert.Equal(0, (int)Scalar($"SELECT COUNT(*) FROM SystemPendingEdit WHERE SystemRecordReferenceGUID = '{note}'"));
            // The detail row carries the schema caption "Note text", not the field name "Text".
            Assert.Equal("Note text", AwaitHistory($"SELECT d.Caption FROM SystemDataChangeDetail d JOIN SystemDataChange c ON c.GUID = d.SystemDataChangeGUID WHERE c.SystemRecordReferenceGUID = '{note}'"));
            // Once the caption poll has returned, the detail row exists, so the old value can be
            // read directly without polling.
            Assert.Equal("old", Scalar($"SELECT d.Original_Value_Before_Update FROM SystemDataChangeDetail d JOIN SystemDataChange c ON c.GUID = d.SystemDataChangeGUID WHERE c.SystemRecordReferenceGUID = '{note}'"));
            // The query matches only a non-zero status, so polling goes on while the status is 0.
            Assert.Equal((byte)DTO.Table.SystemDataChange.ChangeStatus.Ready_to_Sync,
                AwaitHistory($"SELECT ChangeStatus FROM SystemDataChange WHERE SystemRecordReferenceGUID = '{note}' AND ChangeStatus <> 0"));
        }

        [Fact]
        public void TheCustomRecordSaveGoesThroughTheRecordSystem()
        {
            Guid category = Guid.NewGuid();
            // The IF guards let this setup run in more than one test against the same database.
            // The doubled braces are literal JSON braces inside the interpolated string.
            MetadataDatabase.Execute(_db.ConnectionString, $@"IF OBJECT_ID('NoteCategory') IS NULL CREATE TABLE [NoteCategory] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY,
                    [CategoryName] nvarchar(255) NULL, [SchemaKey] nvarchar(255) NULL, [NoteTemplateHTML] nvarchar(max) NULL);
                IF NOT EXISTS (SELECT 1 FROM SystemMetadataMain WHERE MetadataKey = 'NoteCategory') INSERT INTO SystemMetadataMain (MetadataCategory, MetadataKey, Caption, JSONStandard)
                    VALUES (1, 'NoteCategory', 'Note category', '{{""Key"":""NoteCategory"",""FieldList"":[{{""Name"":""GUID"",""DataType"":""Guid""}},{{""Name"":""CategoryName"",""DataType"":""String"",""Caption"":""Category name""}}]}}');
                INSERT INTO NoteCategory (GUID, CategoryName, SchemaKey) VALUES ('{category}', 'Billing', 'Note')");
            // Clears the cache so the NoteCategory schema just inserted, with its "Category name"
            // caption, is read.
            MetadataCache.Instance.SchemaCache = null;
            var old = new DTO.Table.NoteCategory.DTOBasic { GUID = category, CategoryName = "Billing", SchemaKey = "Note" };
            // The copy is edited, so the old object still holds the values before the change.
            var edited = old.Copy();
            edited.CategoryName = "Invoices";

            new Meta.Custom.NoteCategory(edited, _user).EditRecord(edited, old, category);

            Assert.Equal("Invoices", Scalar($"SELECT CategoryName FROM NoteCategory WHERE GUID = '{category}'"));
            // A captioned history row for the category shows that the custom edit was saved
            // through the record system.
            Assert.Equal("Category name", AwaitHistory($"SELECT d.Caption FROM SystemDataChangeDetail d JOIN SystemDataChange c ON c.GUID = d.SystemDataChangeGUID WHERE c.SystemRecordReferenceGUID = '{category}'"));
        }

        [Fact]
        public void AnEditWithACellErrorStopsTheSaveBeforeAnyUpdate()
        {
            Guid note = NewNote("kept");
            Stage(note, "kept", "lost");
            // The cell error is set directly on the staged row, and the save must then stop with
            // it.
            MetadataDatabase.Execute(_db.ConnectionString, $"UPDATE SystemPendingEdit SET CellError = 'Too long' WHERE SystemRecordReferenceGUID = '{note}'");

            var ex = Assert.Throws<UniqueException>(() => new SaveRecord(new MetaChange { RecordGUID = note, RootGUID = note }, _user).SaveRecordChanges());

            Assert.Contains("Too long", ex.Message);
            // The note still holds its old text, so nothing was written before the error was
            // raised.
            Assert.Equal("kept", Scalar($"SELECT Text FROM Note WHERE GUID = '{note}'"));
        }

        [Fact]
        public void TheBillingRuleRenamesTheRecordsBilledAssignmentsOnly()
        {
            // Each note has its own billed assignment, linked through the association table, so
            // the test can show that only the edited note's assignment changes.
            Guid note = NewNote("A-100"), other = NewNote("B-200");
            Guid assignment = Guid.NewGuid(), otherAssignment = Guid.NewGuid();
            MetadataDatabase.Execute(_db.ConnectionString, $@"INSERT INTO BilledAssignment VALUES ('{assignment}', 'A-100'), ('{otherAssignment}', 'B-200');
                INSERT INTO BilledAssignmentNoteAssoc VALUES ('{assignment}', '{note}'), ('{otherAssignment}', '{other}')");
            Stage(note, "A-100", "A-101");

            // Takes only the user and saves whatever edits are staged; the data rules run as a
            // separate call after the save.
            var save = new SaveForExistingRecords(_user);
            save.SaveRecordChanges();
            save.RunDataRules();

            Assert.Equal("A-101", Scalar($"SELECT Item_Number_or_Name FROM BilledAssignment WHERE GUID = '{assignment}'"));
            // The other note's assignment keeps its old name.
            Assert.Equal("B-200", Scalar($"SELECT Item_Number_or_Name FROM BilledAssignment WHERE GUID = '{otherAssignment}'"));
        }
    }
}
