/*
 * PendingMetadataDatabase creates a database with the metadata and association tables plus their
 * pending twins. MetadataImportManagerTests runs the move process and checks that pending rows
 * update or add main rows, keep the custom JSON and the profile flag, move the associations and
 * leave both pending tables empty. A separate test checks which item types CustomerCodeItemTypes
 * accepts.
 */
using System;
using System.Data.SqlClient;
using Unique.DTO.Table.BilledAssignment;
using Unique.Framework.Billing.Dynamic;
using Unique.Meta.DBTool;
using Unique.Meta.Setting;
using Unique.Utilities;
using Xunit;

namespace Unique.Tests
{
    /// <summary>A fresh database with the metadata tables and their pending twins, dropped at the end.</summary>
    public sealed class PendingMetadataDatabase : IDisposable
    {
        /// <summary>
        /// Server-level connection with no database, used only to create and drop this fixture's
        /// database.
        /// </summary>
        const string Server = "Server=127.0.0.1,1433;User ID=sa;Password=StandIn_1;Encrypt=false";
        readonly string _name = "UniqueTest" + Guid.NewGuid().ToString("N").Substring(0, 8);

        public PendingMetadataDatabase()
        {
            // Uses the shared Execute helper from MetadataDatabase, which opens a connection for
            // each statement.
            MetadataDatabase.Execute(Server, "CREATE DATABASE [" + _name + "]");
            ConnectionString = new SqlConnectionStringBuilder(Server) { InitialCatalog = _name }.ConnectionString;
            MetadataDatabase.Execute(ConnectionString, @"CREATE TABLE [SystemMetadataMain] ([MetadataCategory] tinyint NOT NULL, [MetadataKey] nvarchar(150) NOT NULL,
                [Caption] nvarchar(250) NULL, [JSONStandard] nvarchar(max) NULL, [JSONCustom] nvarchar(max) NULL, [IsLimitByProfile] bit NOT NULL DEFAULT 0,
                [VersionStamp] rowversion, PRIMARY KEY ([MetadataCategory], [MetadataKey]))");
            // Pending rows are tagged with the import GUID and have no primary key. Caption and
            // JSONStandard are required here, while JSONCustom may be null.
            MetadataDatabase.Execute(ConnectionString, @"CREATE TABLE [SystemMetadataMainPending] ([MetaFileImportGUID] uniqueidentifier NOT NULL, [MetadataCategory] tinyint NOT NULL,
                [MetadataKey] nvarchar(150) NOT NULL, [Caption] nvarchar(250) NOT NULL, [JSONStandard] nvarchar(max) NOT NULL, [JSONCustom] nvarchar(max) NULL)");
            // The association table and its pending twin have the same four columns.
            foreach (string table in new[] { "SystemMetadataAssociation", "SystemMetadataAssociationPending" })
                MetadataDatabase.Execute(ConnectionString, "CREATE TABLE [" + table + "] ([ParentCategory] tinyint NOT NULL, [ParentKey] nvarchar(150) NOT NULL, [ChildCategory] tinyint NOT NULL, [ChildKey] nvarchar(150) NOT NULL)");
        }

        public string ConnectionString { get; }

        public void Dispose()
        {
            // Same teardown as MetadataDatabase: clear the override, release pooled connections,
            // then drop the database.
            DAOSettings.OverrideConnectionString = null;
            SqlConnection.ClearAllPools();
            MetadataDatabase.Execute(Server, "DROP DATABASE [" + _name + "]");
        }
    }

    /// <summary>The Metadata Import Manager service process moves the pending metadata to the metadata tables.</summary>
    public class MetadataImportManagerTests : IClassFixture<PendingMetadataDatabase>
    {
        private readonly PendingMetadataDatabase _db;

        public MetadataImportManagerTests(PendingMetadataDatabase db)
        {
            _db = db;
            DAOSettings.OverrideConnectionString = db.ConnectionString;
        }

        /// <summary>
        /// Returns the first column of the first row, or null, through a new connection.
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
        public void PendingRowsReplaceTheStandardPartKeepTheCustomPartAndLeaveThePendingTablesEmpty()
        {
            // 'Old' already exists with custom JSON and IsLimitByProfile set. The pending rows
            // rename it, replace its standard JSON with a null custom part, and add 'New'. One
            // pending association links Old to New.
            MetadataDatabase.Execute(_db.ConnectionString, @"INSERT INTO SystemMetadataMain (MetadataCategory, MetadataKey, Caption, JSONStandard, JSONCustom, IsLimitByProfile) VALUES (5, 'Old', 'Old', '{""v"":1}', '{""c"":1}', 1);
                INSERT INTO SystemMetadataMainPending (MetaFileImportGUID, MetadataCategory, MetadataKey, Caption, JSONStandard, JSONCustom) VALUES (NEWID(), 5, 'Old', 'Renamed', '{""v"":2}', NULL), (NEWID(), 5, 'New', 'New', '{}', NULL);
                INSERT INTO SystemMetadataAssociationPending (ParentCategory, ParentKey, ChildCategory, ChildKey) VALUES (5, 'Old', 5, 'New')");

            // The model state name is passed as a string. The move reads both pending tables and
            // writes the main tables.
            MoveMetadataCESProcess.MoveMetadataBetweenTables(new ModelState("WindowService.MetadataImportManager"));

            // SQL string concatenation with NULL gives NULL, so a match here also shows that the
            // custom JSON was kept. The result is: caption Renamed, standard {"v":2}, custom
            // {"c":1} kept, flag still True.
            Assert.Equal("Renamed|{\"v\":2}|{\"c\":1}|True", Scalar("SELECT Caption + '|' + JSONStandard + '|' + JSONCustom + '|' + CASE WHEN IsLimitByProfile = 1 THEN 'True' ELSE 'False' END FROM SystemMetadataMain WHERE MetadataKey = 'Old'"));
            // A pending key with no main row becomes exactly one new row.
            Assert.Equal(1, Convert.ToInt32(Scalar("SELECT COUNT(*) FROM SystemMetadataMain WHERE MetadataKey = 'New'")));
            Assert.Equal("New", Scalar("SELECT ChildKey FROM SystemMetadataAssociation WHERE ParentKey = 'Old'"));
            // Both pending tables must be empty after the move.
            Assert.Equal(0, Convert.ToInt32(Scalar("SELECT (SELECT COUNT(*) FROM SystemMetadataMainPending) + (SELECT COUNT(*) FROM SystemMetadataAssociationPending)")));
        }
    }

    /// <summary>The configured item window's enhanced customer code pane by item type.</summary>
    public class CustomerCodeItemTypesTests
    {
        [Fact]
        public void RecordsWithTheirOwnCodesShowThemBilledItemsTakeTheirsAndOtherRecordsNone()
        {
            // Billing_Account allows association editing from a billed assignment but fails the
            // item-type customer code check. Circuit is the reverse, and Subscriber fails the
            // check.
            Assert.True(CustomerCodeItemTypes.AllowAssocEditingFromBilledAssignment(ItemType.Billing_Account));
            Assert.False(CustomerCodeItemTypes.CheckCustCodeByItemType(ItemType.Billing_Account));
            Assert.False(CustomerCodeItemTypes.AllowAssocEditingFromBilledAssignment(ItemType.Circuit));
            Assert.True(CustomerCodeItemTypes.CheckCustCodeByItemType(ItemType.Circuit));
            Assert.False(CustomerCodeItemTypes.CheckCustCodeByItemType(ItemType.Subscriber));
        }
    }
}
