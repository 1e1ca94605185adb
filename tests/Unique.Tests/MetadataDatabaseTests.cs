/*
 * MetadataDatabase is a class fixture that creates a uniquely named SQL Server database with
 * SystemMetadataMain and Note tables, and drops it on Dispose. Test classes take it through
 * IClassFixture and point DAOSettings at its ConnectionString in their constructors. The tests
 * here check that schemas are read from the metadata table with their custom fields, that a
 * connection set through the Core settings reaches the models, and that a batch with a failing
 * statement is rolled back.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using Unique.Lib.NPoco;
using Unique.Meta.Cache;
using Unique.Meta.Setting;
using Unique.Utilities;
using Xunit;

// DAOSettings.OverrideConnectionString is one value for the process, so the test classes run one at a time.
[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace Unique.Tests
{
    /// <summary>A fresh database with a SystemMetadataMain table on the SQL Server stand-in, dropped at the end.</summary>
    public sealed class MetadataDatabase : IDisposable
    {
        /// <summary>
        /// Server-level connection with no database, used only to create and drop the test
        /// database.
        /// </summary>
        const string Server = "Server=127.0.0.1,1433;User ID=sa;Password=StandIn_1;Encrypt=false";
        /// <summary>
        /// Eight hex characters from a new GUID keep databases from separate runs apart.
        /// </summary>
        readonly string _name = "UniqueTest" + Guid.NewGuid().ToString("N").Substring(0, 8);

        public MetadataDatabase()
        {
            Execute(Server, "CREATE DATABASE [" + _name + "]");
            // The connection that all test work uses: the same server with the new database as its
            // initial catalog.
            ConnectionString = new SqlConnectionStringBuilder(Server) { InitialCatalog = _name }.ConnectionString;
            // MetadataCategory and MetadataKey together are the key, so one key can appear once in
            // each category.
            Execute(ConnectionString, @"CREATE TABLE [SystemMetadataMain] ([MetadataCategory] tinyint NOT NULL,
                [MetadataKey] nvarchar(100) NOT NULL, [Caption] nvarchar(100) NULL, [JSONStandard] nvarchar(max) NULL,
                [JSONCustom] nvarchar(max) NULL, [IsLimitByProfile] bit NOT NULL DEFAULT 0, [VersionStamp] rowversion, PRIMARY KEY ([MetadataCategory], [MetadataKey]))");
            // The Note table is used by the change tracker tests and by the batch rollback test
            // below.
            Execute(ConnectionString, "CREATE TABLE [Note] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [Text] nvarchar(50) NULL)");
        }

        public string ConnectionString { get; }

        /// <summary>
        /// Opens a connection for a single statement and closes it once that statement has run.
        /// </summary>
        public static void Execute(string connectionString, string sql)
        {
            using (var c = new SqlConnection(connectionString))
            {
                c.Open();
                new SqlCommand(sql, c).ExecuteNonQuery();
            }
        }

        public void Dispose()
        {
            // Clearing the override stops a later class from reaching a database that is about to
            // be dropped.
            DAOSettings.OverrideConnectionString = null;
            // Pooled connections still hold the database open, and DROP DATABASE fails while it is
            // in use.
            SqlConnection.ClearAllPools();
            Execute(Server, "DROP DATABASE [" + _name + "]");
        }
    }

    public class MetadataDatabaseTests : IClassFixture<MetadataDatabase>
    {
        private readonly MetadataDatabase _db;

        public MetadataDatabaseTests(MetadataDatabase db)
        {
            _db = db;
            DAOSettings.OverrideConnectionString = db.ConnectionString;
        }

        [Fact]
        public void SchemasAreReadFromTheMetadataTableWithTheirCustomFields()
        {
            // Adds a schema row with custom fields and a row in another category that has the same
            // caption.
            MetadataDatabase.Execute(_db.ConnectionString, @"INSERT INTO SystemMetadataMain (MetadataCategory, MetadataKey, Caption, JSONStandard, JSONCustom) VALUES
                (1, 'Site', 'Site', '{""Key"":""Site"",""FieldList"":[{""Name"":""GUID"",""DataType"":""Guid""}]}', '{""FieldList"":[{""Name"":""Misc_1"",""DataType"":""String""}]}'),
                (2, 'SiteMenu', 'Site', '{}', NULL)");
            // Clearing the cache makes the next fetch read the rows just inserted.
            MetadataCache.Instance.SchemaCache = null;

            var site = MetadataCache.Instance.FetchSchemaFromCache("Site");

            // The custom field Misc_1 comes after the standard GUID field.
            Assert.Equal(new[] { "GUID", "Misc_1" }, site.FieldList.ConvertAll(f => f.Name));
            // The category 2 row is not read as a schema, so fetching its key gives null.
            Assert.Null(MetadataCache.Instance.FetchSchemaFromCache("SiteMenu"));
        }

        [Fact]
        public void AConnectionSetThroughTheCoreSettingsIsTheOneTheModelsUse()
        {
            // The Application Name suffix makes this string different from the Meta setting, which
            // shows which override the model reads.
            var other = _db.ConnectionString + ";Application Name=Core";
            Unique.CoreBase.Root.DAOCore.DAOSettings.OverrideConnectionString = other;

            // The model's database object must take its connection from the Core override.
            using (var db = new Unique.Lib.Model.Display.CairsSqlServerDB())
                Assert.Equal(other, db.ConnectionString);
        }

        [Fact]
        public void AFailingStatementUndoesTheOthersOfItsBatch()
        {
            var guid = Guid.NewGuid();
            // Both inserts use the same GUID, so the second one breaks the primary key.
            var batch = new List<Sql>
            {
                new Sql("INSERT INTO Note (GUID, Text) VALUES (@0, @1)", guid, "first"),
                new Sql("INSERT INTO Note (GUID, Text) VALUES (@0, @1)", guid, "same key again")
            };

            Assert.ThrowsAny<Exception>(() => DatabaseCalls.ExecuteQueries(batch));

            // No row with the GUID remains, so the first insert was undone along with the failing
            // one.
            Assert.Equal(0, DatabaseCalls.GenericFetchFirst<int>(new Sql("SELECT COUNT(*) FROM Note WHERE GUID = @0", guid), false));
        }
    }
}
