/*
 * Runs the metadata-to-database tooling against a real SQL Server database. ToolDatabase creates a
 * uniquely named database per test class. Each test writes table, view or rename definitions into
 * a MetaJSONStorage, lets MetadataToDatabaseCompare derive the SQL needed to match them, and
 * checks the generated commands; some tests then run those commands, or call DbUtil and MetaDB
 * directly, and inspect the database. All tests in a class share one database, so tables created
 * by one test stay visible to the rest. Static calls reach that database through
 * DAOSettings.OverrideConnectionString, which the test constructor sets and fixture disposal
 * clears.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Linq;
using Newtonsoft.Json;
using Unique.DBCommandTools;
using Unique.Meta.DBSchema;
using Unique.Meta.DBTool;
using Unique.Meta.Def;
using Unique.Meta.Util;
using Xunit;
using MainDTOBasic = Unique.DTO.Table.SystemMetadataMain.DTOBasic;

// DAOSettings.OverrideConnectionString is one value for the process, so the test classes run one at a time.
[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace Unique.CAIRS.Tests
{
    /// <summary>A fresh database on the SQL Server stand-in, dropped at the end.</summary>
    public sealed class ToolDatabase : IDisposable
    {
        /// <summary>
        /// Names no catalog, so the login's default database is used, and that is where the test
        /// database is created and dropped.
        /// </summary>
        const string Server = "Server=127.0.0.1,1433;User ID=sa;Password=StandIn_1;Encrypt=false";
        /// <summary>
        /// The first 8 of the 32 hex digits of a GUID in "N" format, giving for example
        /// MetaToolTest9c41e07a, keep databases from separate runs or fixtures apart.
        /// </summary>
        readonly string _name = "MetaToolTest" + Guid.NewGuid().ToString("N").Substring(0, 8);

        public ToolDatabase()
        {
            Execute(Server, "CREATE DATABASE [" + _name + "]");
            ConnectionString = new SqlConnectionStringBuilder(Server) { InitialCatalog = _name }.ConnectionString;
        }

        public string ConnectionString { get; }

        /// <summary>
        /// A new DbUtil is built on every read, so view lists and parsed commands set on one
        /// instance are not seen by the next; tests keep the instance in a local.
        /// </summary>
        public DbUtil Util
        {
            get { return new DbUtil { ConnString = ConnectionString, DatabaseName = _name }; }
        }

        public static void Execute(string connectionString, string sql)
        {
            using (var c = new SqlConnection(connectionString))
            {
                c.Open();
                new SqlCommand(sql, c).ExecuteNonQuery();
            }
        }

        /// <summary>
        /// The pools are cleared before the drop because SQL Server refuses to drop a database that
        /// still has open connections, and pooled connections stay open after disposal.
        /// </summary>
        public void Dispose()
        {
            Unique.Meta.Setting.DAOSettings.OverrideConnectionString = null;
            SqlConnection.ClearAllPools();
            Execute(Server, "DROP DATABASE [" + _name + "]");
        }
    }

    public class DatabaseToolTests : IClassFixture<ToolDatabase>
    {
        private readonly ToolDatabase _db;

        public DatabaseToolTests(ToolDatabase db)
        {
            _db = db;
            Unique.Meta.Setting.DAOSettings.OverrideConnectionString = db.ConnectionString;
        }

        private static FieldDefinition Field(string name, string type, int maxLength = 0, bool required = false)
        {
            return new FieldDefinition { Name = name, DataType = type, MaxLength = maxLength, Required = required };
        }

        /// <summary>
        /// Adds a clustered primary key named PK_ plus the key on a GUID column, so callers must
        /// include a GUID field.
        /// </summary>
        private static RootDefinition Table(string key, params FieldDefinition[] fields)
        {
            var schema = new RootDefinition { Key = key, Caption = key, Table = new TableDefinition() };
            schema.FieldList.AddRange(fields);
            var pk = new UniqueKeyDefinition { IndexName = "PK_" + key, TableKey = key, IsPrimaryKey = true, IsClustered = true };
            pk.FieldList.Add(IndexField.NewStandard("GUID"));
            schema.Table.UniqueKeyList.Add(pk);
            return schema;
        }

        /// <summary>
        /// A RootDefinition becomes a SchemaObject row carrying its JSON serialization with an
        /// empty custom part; any other item must already be a MainDTOBasic, or the cast throws.
        /// </summary>
        private static MetaJSONStorage Storage(params object[] items)
        {
            var storage = MetaJSONStorage.NewInit();
            foreach (object item in items)
            {
                var schema = item as RootDefinition;
                if (schema != null)
                    storage.PrimaryList.Add(new MainDTOBasic { MetadataCategory = (byte)SystemMetadataCategory.SchemaObject, MetadataKey = schema.Key, Caption = schema.Key, JSONStandard = JsonConvert.SerializeObject(schema), JSONCustom = "" });
                else
                    storage.PrimaryList.Add((MainDTOBasic)item);
            }
            return storage;
        }

        private DatabaseProperties Compare(MetaJSONStorage storage, out MetadataToDatabaseCompare compare)
        {
            // The no-op callback takes the progress reports; the out parameter lets tests read
            // name lists, renames and precheck errors after the comparison.
            compare = new MetadataToDatabaseCompare(storage, false, (v, d, m, c) => { });
            compare.DoComparison(_db.Util);
            return compare.GetDbChanges();
        }

        [Fact]
        public void TheComparisonBuildsMissingTablesColumnsAndViewsAndItsCommandsBringTheDatabaseInLine()
        {
            // The existing Site has Name as nvarchar(max) and Code as int. The metadata keeps
            // Name, makes Code Int64 and adds Active, so exactly two ALTERs are expected.
            ToolDatabase.Execute(_db.ConnectionString, "CREATE TABLE [Site] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [Name] nvarchar(max) NULL, [Code] int NULL)");
            var site = Table("Site", Field("GUID", "Guid", required: true), Field("Name", "String"), Field("Code", "Int64"), Field("Active", "Boolean"));
            var building = Table("Building", Field("GUID", "Guid", required: true), Field("SiteGUID", "Guid"));
            building.Table.ForeignKeyList.Add(ForeignKeyDefinition.NewToGUID("Building", "SiteGUID", "Site"));
            var view = new RootDefinition { Key = "View_Building", Caption = "Buildings", View = new ViewDefinition { QueryDefinition = "SELECT GUID, SiteGUID FROM Building" } };

            MetadataToDatabaseCompare compare;
            DatabaseProperties changes = Compare(Storage(site, building, view), out compare);

            Assert.Contains(changes.NewTables, s => s.ObjectName == "Building" && s.SYNTAX.StartsWith("CREATE TABLE [Building]"));
            Assert.Equal(new[] { "ALTER TABLE [Site] ADD [Active] Bit NULL", "ALTER TABLE [Site] ALTER COLUMN [Code] BigInt NULL" },
                changes.AlterTables.Select(s => s.SYNTAX).OrderBy(s => s));
            // Widening Code from int to BigInt changes an existing column, and that is the command
            // expected to be flagged risky.
            Assert.True(changes.AlterTables.Single(s => s.SYNTAX.Contains("[Code]")).IsRiskyQuery);
            Assert.Contains(changes.NewViews, s => s.SYNTAX.StartsWith("CREATE VIEW [View_Building] AS"));

            // Parsing splits the foreign keys out of the CREATE TABLE commands into
            // FKAlterTablesHash and orders the new views by their dependencies.
            var util = _db.Util;
            util.ParseTableAndConstraintQueries(changes.NewTables);
            util.SetNewViewsBuild = changes.NewViews;
            util.ParseViewQueries();
            var tool = new DBCommandTool(_db.ConnectionString);
            // Tables are created before the foreign-key ALTERs, which need both Building and Site
            // to exist, and views come last because View_Building reads Building; RUN_RAW_CMD
            // returning an empty string is taken as success.
            foreach (SyntaxBuilder command in changes.NewTables.Concat(util.FKAlterTablesHash).Concat(changes.AlterTables).Concat(util.CreateViewsWithDependenciesHash))
            {
                Assert.Equal(string.Empty, tool.RUN_RAW_CMD(command.SYNTAX));
            }

            // Comparing again against the updated database should show nothing left to create or
            // alter.
            DatabaseProperties again = Compare(Storage(site, building, view), out compare);
            Assert.Equal(0, again.NewTables.Count + again.AlterTables.Count + again.CreateIndexes.Count);
            Assert.Contains("Building", compare.AllExistingTableNames);
        }

        [Fact]
        public void ARenamedTableIsRenamedInsteadOfCreatedAndADeletedTableIsDropped()
        {
            ToolDatabase.Execute(_db.ConnectionString, "CREATE TABLE [OldNote] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY)");
            ToolDatabase.Execute(_db.ConnectionString, "CREATE TABLE [Legacy] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY)");
            // Only entries 1 and 2 name tables that exist; entry 3 renames Gone, which is not in
            // the database.
            var changesList = new Dictionary<string, SchemaTableViewChange>
            {
                { "1", new SchemaTableViewChange { Action = SchemaChanges.RenameTable, OldTableName = "OldNote", NewTableName = "NoteMain", DateChanges = new DateTime(2020, 1, 1) } },
                { "2", new SchemaTableViewChange { Action = SchemaChanges.DeleteMe, OldTableName = "Legacy", DateChanges = new DateTime(2020, 1, 2) } },
                { "3", new SchemaTableViewChange { Action = SchemaChanges.RenameTable, OldTableName = "Gone", NewTableName = "Other", DateChanges = new DateTime(2020, 1, 3) } }
            };
            var list = new MainDTOBasic { MetadataCategory = (byte)SystemMetadataCategory.SchemaDeleteRenameList, MetadataKey = "SchemaRenameDeleteList", JSONStandard = JsonConvert.SerializeObject(changesList) };

            MetadataToDatabaseCompare compare;
            DatabaseProperties changes = Compare(Storage(Table("NoteMain", Field("GUID", "Guid", required: true)), list), out compare);
            // Deletes are loaded apart from the comparison, from the tables the compare reports as
            // deleted and the existing table names.
            changes.LoadTableDeletes(compare.GetDeletedTables(), compare.AllExistingTableNames, null);

            // Single shows that the rename of the missing Gone table produced no command.
            SyntaxBuilder rename = Assert.Single(changes.BeginningQueries);
            Assert.Equal("EXEC sp_rename N'OldNote', N'NoteMain'", rename.SYNTAX);
            Assert.True(rename.CommandSetRequiresRecomparison);
            Assert.Equal("NoteMain", rename.RenameListForMetadataMainRecords.Single().NewTableName);
            Assert.Equal(new Dictionary<string, string> { { "OldNote", "NoteMain" } }, compare.AllTableRenames);
            // NoteMain is expected to come from the rename, so no CREATE TABLE is generated for
            // it.
            Assert.Empty(changes.NewTables);
            SyntaxBuilder drop = Assert.Single(changes.DeleteTables);
            Assert.Equal("DROP TABLE [Legacy]", drop.SYNTAX);
            Assert.True(drop.IsRiskyQuery);
        }

        [Fact]
        public void ARepairCreatesATableAndAColumnFromTheirMetadata()
        {
            var crate = Table("Crate", Field("GUID", "Guid", required: true), Field("Label", "String"));
            // Serialized before Label is removed, so item's JSON still has Label while
            // withoutLabel's does not.
            var item = new MainDTOBasic { MetadataCategory = (byte)SystemMetadataCategory.SchemaObject, MetadataKey = "Crate", JSONStandard = JsonConvert.SerializeObject(crate), JSONCustom = "" };
            crate.FieldList.RemoveAt(1);
            var withoutLabel = new MainDTOBasic { MetadataCategory = item.MetadataCategory, MetadataKey = "Crate", JSONStandard = JsonConvert.SerializeObject(crate), JSONCustom = "" };

            // These are static calls, so they reach the fixture database through the override set
            // in the constructor.
            DbUtil.AddNewTableMetadataItem(withoutLabel);
            Assert.True(SimpleStatic.TableExists("Crate"));
            Assert.False(SimpleStatic.ColumnExists("Crate", "Label"));

            DbUtil.AddNewColumnFromMetadataItem(item, "Label");
            Assert.True(SimpleStatic.ColumnExists("Crate", "Label"));
            // Label is a String with MaxLength 0, and the column it gets reports a maximum length
            // of int.MaxValue, as nvarchar(max) does.
            Assert.Equal(int.MaxValue, SimpleStatic.GetColumnMaxLength("Crate", "Label"));
            // Weight is not a field in item's definition.
            Assert.Throws<Unique.Utilities.UniqueException>(() => DbUtil.AddNewColumnFromMetadataItem(item, "Weight"));
        }

        [Fact]
        public void AFieldWithoutAColumnTypeIsAPrecheckError()
        {
            MetadataToDatabaseCompare compare;
            // Object is given as the data type; the test expects the comparison to report a
            // precheck error naming the field, and the returned changes are ignored.
            Compare(Storage(Table("Odd", Field("GUID", "Guid", required: true), Field("Blob", "Object"))), out compare);

            Assert.True(compare.PrecheckErrorsFound);
            Assert.Contains("field Blob", compare.PrecheckErrorMessages);
        }

        [Fact]
        public void ANewViewIsBuiltAfterTheNewViewsItReads()
        {
            var util = _db.Util;
            // View_B reads View_A but is listed first; each command carries its view's name in
            // ObjectName.
            util.SetNewViewsBuild = new List<SyntaxBuilder>
            {
                new SyntaxBuilder(QueryType.CreateView, "CREATE VIEW [View_B] AS SELECT * FROM [View_A]") { ObjectName = "View_B" },
                new SyntaxBuilder(QueryType.CreateView, "CREATE VIEW [View_A] AS SELECT 1 AS One") { ObjectName = "View_A" }
            };

            util.ParseViewQueries();

            // The parse is expected to move View_A ahead of View_B.
            Assert.Equal(new[] { "View_A", "View_B" }, util.CreateViewsWithDependenciesHash.Select(v => v.ObjectName));
        }

        [Fact]
        public void AMergeKeepsTheStoredCustomPartAndCleansUpOnlyTheCategoriesNotSkipped()
        {
            // Created without an existence check, so this can run only once per fixture database.
            ToolDatabase.Execute(_db.ConnectionString, @"CREATE TABLE [SystemMetadataMain] ([MetadataCategory] tinyint NOT NULL, [MetadataKey] nvarchar(150) NOT NULL,
                [Caption] nvarchar(250) NULL, [JSONStandard] nvarchar(max) NULL, [JSONCustom] nvarchar(max) NULL, [IsLimitByProfile] bit NOT NULL DEFAULT 0,
                PRIMARY KEY ([MetadataCategory], [MetadataKey]))");
            ToolDatabase.Execute(_db.ConnectionString, @"CREATE TABLE [SystemMetadataAssociation] ([ParentCategory] tinyint NOT NULL, [ParentKey] nvarchar(150) NOT NULL,
                [ChildCategory] tinyint NOT NULL, [ChildKey] nvarchar(150) NOT NULL)");
            // Keep has a stored custom part; Stale exists only in the database; Site also exists
            // only in the database, but in category 1.
            ToolDatabase.Execute(_db.ConnectionString, @"INSERT INTO SystemMetadataMain (MetadataCategory, MetadataKey, Caption, JSONStandard, JSONCustom) VALUES
                (2, 'Keep', 'Old', 'old', 'custom'), (2, 'Stale', 'Stale', 's', ''), (1, 'Site', 'Site', 'x', 'site custom')");

            var storage = MetaJSONStorage.NewInit();
            storage.PrimaryList.Add(new MainDTOBasic { MetadataCategory = 2, MetadataKey = "Keep", Caption = "New", JSONStandard = "new", JSONCustom = "" });
            storage.PrimaryList.Add(new MainDTOBasic { MetadataCategory = 1, MetadataKey = "Note", Caption = "Note", JSONStandard = "n", JSONCustom = "" });
            storage.AssociationList.Add(new Unique.DTO.Table.SystemMetadataAssociation.DTOBasic { ParentCategory = 2, ParentKey = "Keep", ChildCategory = 1, ChildKey = "Note" });

            // With cleanUp on and category 1 skipped, the assertions expect Stale, missing from
            // storage, to be removed, while Site, also missing but in category 1, stays beside the
            // new Note.
            MetaDB.NewInternal("(Test)").MergeStorage(storage, overrideLoad: false, cleanUp: true, progress: null, skipMissingCategories: new List<byte> { 1 });

            var menus = MetaDB.LoadByCategory(SystemMetadataCategory.Menu);
            MainDTOBasic keep = Assert.Single(menus);
            // Keep takes the new standard JSON, but its stored custom part survives even though
            // storage supplies an empty one.
            Assert.Equal("new", keep.JSONStandard);
            Assert.Equal("custom", keep.JSONCustom);
            Assert.Equal(new[] { "Note", "Site" }, MetaDB.LoadByCategory(SystemMetadataCategory.SchemaObject).Select(s => s.MetadataKey).OrderBy(k => k));
        }
    }
}
