/*
 * Runs MetadataImport.SyncMetadataWithDatabase against a main database and the secondary databases
 * listed in its SecondaryDatabase table, then reads the results back through MetaDB. Each test
 * builds its databases by hand with the helpers below, queues one menu entry in a MetaJSONStorage,
 * and collects the text of every ProgressUpdate event. MetaDB reads whichever database the static
 * DAOSettings.OverrideConnectionString names. MenuKeys therefore resets it before each read, and
 * the tests also check that the import leaves it on the main database.
 */
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Linq;
using Unique.Meta.DBTool;
using Unique.Meta.Def;
using Unique.Meta.Setting;
using Unique.Meta.Util;
using Xunit;
using MainDTOBasic = Unique.DTO.Table.SystemMetadataMain.DTOBasic;

namespace Unique.CAIRS.Tests
{
    public class MetadataImportTests
    {
        /// <summary>
        /// Creates the two metadata tables the import writes to. The primary key on category plus
        /// key lets a database hold at most one row per pair.
        /// </summary>
        private static void CreateMetadataTables(ToolDatabase db)
        {
            ToolDatabase.Execute(db.ConnectionString, @"CREATE TABLE [SystemMetadataMain] ([MetadataCategory] tinyint NOT NULL, [MetadataKey] nvarchar(150) NOT NULL,
                [Caption] nvarchar(250) NULL, [JSONStandard] nvarchar(max) NULL, [JSONCustom] nvarchar(max) NULL, [IsLimitByProfile] bit NOT NULL DEFAULT 0,
                PRIMARY KEY ([MetadataCategory], [MetadataKey]))");
            ToolDatabase.Execute(db.ConnectionString, @"CREATE TABLE [SystemMetadataAssociation] ([ParentCategory] tinyint NOT NULL, [ParentKey] nvarchar(150) NOT NULL,
                [ChildCategory] tinyint NOT NULL, [ChildKey] nvarchar(150) NOT NULL)");
        }

        /// <summary>
        /// Registers a database in main's SecondaryDatabase table by its catalog name. The enum
        /// values are cast to byte to match the tinyint DbType and Status columns, and StartDate
        /// and EndDate are left NULL.
        /// </summary>
        private static void AddSecondary(ToolDatabase main, string databaseName, SecondaryDatabaseStatus status, SecondaryDatabaseType type)
        {
            using (var c = new SqlConnection(main.ConnectionString))
            {
                c.Open();
                var cmd = new SqlCommand("INSERT INTO SecondaryDatabase (GUID, DatabaseName, DbType, Status) VALUES (NEWID(), @name, @type, @status)", c);
                cmd.Parameters.AddWithValue("@name", databaseName);
                cmd.Parameters.AddWithValue("@type", (byte)type);
                cmd.Parameters.AddWithValue("@status", (byte)status);
                cmd.ExecuteNonQuery();
            }
        }

        /// <summary>
        /// Points MetaDB at the given database and returns its menu keys sorted, so assertions
        /// compare against a fixed order. The override stays set afterwards, and later reads in a
        /// test rely on that.
        /// </summary>
        private static List<string> MenuKeys(ToolDatabase db)
        {
            DAOSettings.OverrideConnectionString = db.ConnectionString;
            return MetaDB.LoadByCategory(SystemMetadataCategory.Menu).Select(m => m.MetadataKey).OrderBy(k => k).ToList();
        }

        private static string DatabaseName(ToolDatabase db)
        {
            // The catalog name is what SecondaryDatabase rows hold and what the import's progress
            // text is expected to contain.
            return new SqlConnectionStringBuilder(db.ConnectionString).InitialCatalog;
        }

        [Fact]
        public void AnImportMergesIntoTheMainAndEachVisibleSecondarySwitchDatabaseAndKeepsRowsOfTheVersionUpdateCategory()
        {
            using (var main = new ToolDatabase())
            using (var secondary = new ToolDatabase())
            using (var hidden = new ToolDatabase())
            {
                // The hidden database gets the tables too, so its empty menu list at the end shows
                // it was skipped rather than that a write to it failed.
                foreach (var db in new[] { main, secondary, hidden }) CreateMetadataTables(db);
                ToolDatabase.Execute(main.ConnectionString, @"CREATE TABLE [SecondaryDatabase] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [DatabaseName] nvarchar(128) NULL,
                    [StartDate] datetime NULL, [EndDate] datetime NULL, [DbType] tinyint NOT NULL, [Status] tinyint NOT NULL)");
                AddSecondary(main, DatabaseName(secondary), SecondaryDatabaseStatus.Active, SecondaryDatabaseType.SecondarySwitch);
                // One Active and one Hidden secondary switch database; only the Active one is
                // expected to receive the import.
                AddSecondary(main, DatabaseName(hidden), SecondaryDatabaseStatus.Hidden, SecondaryDatabaseType.SecondarySwitch);
                // Stale has no match in the storage, so the merge is expected to remove it, while
                // Kept is expected to survive.
                ToolDatabase.Execute(main.ConnectionString, @"INSERT INTO SystemMetadataMain (MetadataCategory, MetadataKey, Caption, JSONStandard, JSONCustom) VALUES
                    (2, 'Stale', 'Stale', 's', ''), (26, 'Kept', 'Kept', 'k', '')");

                var storage = MetaJSONStorage.NewInit();
                storage.PrimaryList.Add(new MainDTOBasic { MetadataCategory = 2, MetadataKey = "Orders", Caption = "Orders", JSONStandard = "{}", JSONCustom = "" });
                var import = new MetadataImport(main.ConnectionString, "metadata.json");
                var progress = new List<string>();
                import.ProgressUpdate += (value, description, max, cancel) => progress.Add(description);

                import.SyncMetadataWithDatabase(storage);

                // The import moves the override to each secondary in turn, and it must end back on
                // main.
                Assert.Equal(main.ConnectionString, DAOSettings.OverrideConnectionString);
                Assert.Contains("Importing/Updating Metadata in Database: " + DatabaseName(secondary), progress);
                Assert.Equal(new[] { "Orders" }, MenuKeys(main));
                // MetaDB still reads main here, because MenuKeys(main) on the previous line was
                // the last to set the override.
                Assert.Equal(new[] { "Kept" }, MetaDB.LoadByCategory(SystemMetadataCategory.SkipOnVersionUpdate).Select(m => m.MetadataKey));
                Assert.Equal(new[] { "Orders" }, MenuKeys(secondary));
                Assert.Empty(MenuKeys(hidden));
            }
        }

        [Fact]
        public void ASecondaryDatabaseThatFailsIsReportedAndTheNextOneIsStillImported()
        {
            using (var main = new ToolDatabase())
            using (var broken = new ToolDatabase())
            using (var secondary = new ToolDatabase())
            {
                // Only main and secondary get tables; broken is left without them, so writing
                // metadata into it fails.
                CreateMetadataTables(main);
                CreateMetadataTables(secondary);
                ToolDatabase.Execute(main.ConnectionString, @"CREATE TABLE [SecondaryDatabase] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [DatabaseName] nvarchar(128) NULL,
                    [StartDate] datetime NULL, [EndDate] datetime NULL, [DbType] tinyint NOT NULL, [Status] tinyint NOT NULL)");
                // Broken is registered ahead of the working secondary; the test expects its
                // failure to be reported and the working one still to be filled.
                AddSecondary(main, DatabaseName(broken), SecondaryDatabaseStatus.Active, SecondaryDatabaseType.SecondarySwitch);
                AddSecondary(main, DatabaseName(secondary), SecondaryDatabaseStatus.Active, SecondaryDatabaseType.SecondarySwitch);

                var storage = MetaJSONStorage.NewInit();
                storage.PrimaryList.Add(new MainDTOBasic { MetadataCategory = 2, MetadataKey = "Orders", Caption = "Orders", JSONStandard = "{}", JSONCustom = "" });
                var import = new MetadataImport(main.ConnectionString, "metadata.json");
                var progress = new List<string>();
                import.ProgressUpdate += (value, description, max, cancel) => progress.Add(description);

                import.SyncMetadataWithDatabase(storage);

                // Only the start of the error text, up to the failing database's name, is checked.
                Assert.Contains(progress, p => p.StartsWith("Error importing metadata into secondary database " + DatabaseName(broken)));
                Assert.Equal(main.ConnectionString, DAOSettings.OverrideConnectionString);
                Assert.Equal(new[] { "Orders" }, MenuKeys(secondary));
            }
        }
    }
}
