/*
 * Drives the tool's update command end to end and checks its comparison step on its own. The first
 * test generates schema metadata, narrows it to two tables, writes it to a temp file and runs Main
 * with update. The main database lists one active secondary switch database, and both start with
 * an older SystemMetadataMain and a Version row. On both databases, the test then checks one
 * result from each phase: the added column, the created tables and the rows filled into them. The
 * second class feeds a hand-built table definition to MetadataToDatabaseCompare and checks the
 * ALTER statements it produces.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.IO;
using System.Linq;
using Newtonsoft.Json;
using Unique.Meta.DBSchema;
using Unique.Meta.DBTool;
using Unique.Meta.Def;
using Unique.Meta.Util;
using Xunit;

namespace Unique.CAIRS.Tests
{
    /// <summary>
    /// The metadata tool's "update" command: the repairs before the schema update, Updater.Run, the
    /// repairs after it, and the same for each secondary switch database through Updater's events.
    /// </summary>
    public class UpdateCommandTests
    {
        // The tables that the repairs' startup data writes to, as the generator describes them.
        private static readonly string[] Tables = { "Switch Connection Key", "BillingCyclePlan" };

        /// <summary>
        /// Builds the state before the update: the older metadata table, the association table, and
        /// a Version table with one row carrying CyveVik.Product.Version and a Require_System_Init
        /// of 0.
        /// </summary>
        private static void CreateMetadataAndVersionTables(ToolDatabase db)
        {
            // SystemMetadataMain as it was before IsLimitByProfile: the before-repair adds it.
            ToolDatabase.Execute(db.ConnectionString, @"CREATE TABLE [SystemMetadataMain] ([MetadataCategory] tinyint NOT NULL, [MetadataKey] nvarchar(150) NOT NULL,
                [Caption] nvarchar(250) NULL, [JSONStandard] nvarchar(max) NULL, [JSONCustom] nvarchar(max) NULL, PRIMARY KEY ([MetadataCategory], [MetadataKey]))");
            ToolDatabase.Execute(db.ConnectionString, @"CREATE TABLE [SystemMetadataAssociation] ([ParentCategory] tinyint NOT NULL, [ParentKey] nvarchar(150) NOT NULL,
                [ChildCategory] tinyint NOT NULL, [ChildKey] nvarchar(150) NOT NULL)");
            ToolDatabase.Execute(db.ConnectionString, "CREATE TABLE [Version] ([Version_Number] nvarchar(50) NULL, [Conversion_Date] datetime NULL, [Require_System_Init] bit NULL)");
            ToolDatabase.Execute(db.ConnectionString, "INSERT INTO [Version] VALUES ('" + CyveVik.Product.Version + "', GETDATE(), 0)");
        }

        /// <summary>
        /// Returns the first column of the first row. COUNT(*) comes back as a boxed int, which
        /// Assert.Equal compares with the int literals below.
        /// </summary>
        private static object Scalar(ToolDatabase db, string sql)
        {
            using (var c = new SqlConnection(db.ConnectionString))
            {
                c.Open();
                return new SqlCommand(sql, c).ExecuteScalar();
            }
        }

        [Fact]
        public void UpdateRunsTheRepairsAroundTheSchemaUpdateOnTheMainAndEachSecondarySwitchDatabase()
        {
            var generate = new Generate();
            generate.ProgressUpdate += (value, description, maxValue, canCancel) => { };
            MetaJSONStorage schema = generate.GenerateSchemaMetadata();
            // Keeps only DbSchema entries whose key is in Tables, so the update creates just those
            // two tables.
            schema.PrimaryList = schema.PrimaryList.Where(m => m.MetadataCategory == (byte)SystemMetadataCategory.DbSchema && Tables.Contains(m.MetadataKey)).ToList();

            using (var main = new ToolDatabase())
            using (var secondary = new ToolDatabase())
            {
                CreateMetadataAndVersionTables(main);
                CreateMetadataAndVersionTables(secondary);
                ToolDatabase.Execute(main.ConnectionString, @"CREATE TABLE [SecondaryDatabase] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [DatabaseName] nvarchar(128) NULL,
                    [StartDate] datetime NULL, [EndDate] datetime NULL, [DbType] tinyint NOT NULL, [Status] tinyint NOT NULL)");
                // The secondary is registered by catalog name, with its type and status written as
                // their byte values.
                string secondaryName = new SqlConnectionStringBuilder(secondary.ConnectionString).InitialCatalog;
                ToolDatabase.Execute(main.ConnectionString, "INSERT INTO SecondaryDatabase (GUID, DatabaseName, DbType, Status) VALUES (NEWID(), '" + secondaryName + "', "
                    + (byte)SecondaryDatabaseType.SecondarySwitch + ", " + (byte)SecondaryDatabaseStatus.Active + ")");

                string file = Path.GetTempFileName();
                File.WriteAllText(file, Builder.SerializeObject(new List<MetaJSONStorage> { schema }));
                var output = new StringWriter();
                TextWriter console = Console.Out;
                // Main writes its progress to the console, so the console is captured here and its
                // messages are checked after the run.
                Console.SetOut(output);
                try
                {
                    // The return value is not checked; the test judges the run by its output and
                    // the database state.
                    typeof(Generate).Assembly.EntryPoint.Invoke(null, new object[] { new[] { "update", main.ConnectionString, file } });
                }
                finally
                {
                    // The console is restored and the temp file removed even if Main throws.
                    Console.SetOut(console);
                    File.Delete(file);
                }

                // A conversion line and a line prefixed with the secondary's name both appear,
                // showing the secondary went through the same run.
                Assert.Contains("***Running Conversion: ", output.ToString());
                Assert.Contains(secondaryName + ": ", output.ToString());
                foreach (var db in new[] { main, secondary })
                {
                    // Before: the metadata table's column; the update: the tables; after: their startup rows.
                    Assert.Equal(1, Scalar(db, "SELECT COUNT(*) FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'SystemMetadataMain' AND COLUMN_NAME = 'IsLimitByProfile'"));
                    // 10 and 24 are the counts of startup rows the after-repairs are expected to
                    // have inserted into the two new tables.
                    Assert.Equal(10, Scalar(db, "SELECT COUNT(*) FROM [Switch Connection Key]"));
                    Assert.Equal(24, Scalar(db, "SELECT COUNT(*) FROM BillingCyclePlan"));
                }
            }
        }
    }

    /// <summary>The update's comparison of generated schema metadata with a table the database holds.</summary>
    public class UpdateComparisonTests
    {
        [Fact]
        public void GeneratedSqlTypeNamesGetColumnTypesAndAPrimaryKeyColumnIsNotMadeNullable()
        {
            using (var db = new ToolDatabase())
            {
                // The table already has its GUID key column, so the comparison should only add the
                // other two fields.
                ToolDatabase.Execute(db.ConnectionString, "CREATE TABLE [Doc] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY)");
                var doc = new RootDefinition { Key = "Doc", Caption = "Doc", Table = new TableDefinition() };
                // As the generator writes them: a type's short name, and a key field not marked required.
                doc.FieldList.Add(new FieldDefinition { Name = "GUID", DataType = "Guid" });
                doc.FieldList.Add(new FieldDefinition { Name = "Data", DataType = "SqlBinary" });
                doc.FieldList.Add(new FieldDefinition { Name = "VersionStamp", DataType = "SqlDateTime" });
                // GUID is the primary key while its field is not marked required. The expected
                // statements contain no change to GUID, so the comparison must not make a key
                // column nullable.
                var pk = new UniqueKeyDefinition { IndexName = "PK_Doc", TableKey = "Doc", IsPrimaryKey = true, IsClustered = true };
                pk.FieldList.Add(IndexField.NewStandard("GUID"));
                doc.Table.UniqueKeyList.Add(pk);
                var storage = MetaJSONStorage.NewInit();
                storage.PrimaryList.Add(new Unique.DTO.Table.SystemMetadataMain.DTOBasic { MetadataCategory = (byte)SystemMetadataCategory.SchemaObject,
                    MetadataKey = "Doc", Caption = "Doc", JSONStandard = JsonConvert.SerializeObject(doc), JSONCustom = "" });

                // The progress callback does nothing; the test only needs the resulting changes.
                var compare = new MetadataToDatabaseCompare(storage, false, (v, d, m, c) => { });
                compare.DoComparison(db.Util);
                DatabaseProperties changes = compare.GetDbChanges();

                // The precheck messages serve as the failure text, so a failed precheck shows why.
                Assert.False(compare.PrecheckErrorsFound, compare.PrecheckErrorMessages);
                // Short type names map to SQL types: SqlBinary gives VarBinary(max) NULL and
                // SqlDateTime gives rowversion. The statements are sorted, so the order they are
                // generated in does not matter.
                Assert.Equal(new[] { "ALTER TABLE [Doc] ADD [Data] VarBinary(max) NULL", "ALTER TABLE [Doc] ADD [VersionStamp] rowversion" },
                    changes.AlterTables.Select(s => s.SYNTAX).OrderBy(s => s));
            }
        }
    }
}
