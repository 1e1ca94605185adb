/*
 * Runs the auto-number generator of StandardActions against a real SQL Server database created for
 * the test class. AutoNumberDatabase creates a uniquely named database with the number schema,
 * peer association and billing cycle tables, and drops it on dispose. xUnit shares that one
 * instance across the class's tests, and each test constructor points the static connection
 * override at it. The tests check mask formatting, the increment shared between linked components,
 * and the default settings used when a component has no row.
 */
using System;
using System.Data.SqlClient;
using Unique.DTO.Table.AutoNumberSchema;
using Unique.Framework.AutoNumber.Data;
using Unique.Meta.Setting;
using Xunit;

namespace UniqueCAIRSWPF.Tests
{
    /// <summary>
    /// A database on the SQL Server stand-in (127.0.0.1) with the tables the number generator reads.
    /// </summary>
    public sealed class AutoNumberDatabase : IDisposable
    {
        const string Server = "Server=127.0.0.1,1433;User ID=sa;Password=StandIn_1;Encrypt=false";
        /// <summary>
        /// The suffix is the first 8 hex digits of a new GUID, so separate runs get different
        /// database names.
        /// </summary>
        readonly string _name = "AutoNumberTest" + Guid.NewGuid().ToString("N").Substring(0, 8);

        public AutoNumberDatabase()
        {
            Execute(Server, "CREATE DATABASE [" + _name + "]");
            // The connection string is the server string with InitialCatalog set to the new name,
            // built only after CREATE DATABASE succeeds.
            ConnectionString = new SqlConnectionStringBuilder(Server) { InitialCatalog = _name }.ConnectionString;
            Execute(ConnectionString, @"CREATE TABLE [AutoNumberSchema] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [Component] int NOT NULL,
                [Mask] nvarchar(255) NULL, [Enabled] bit NOT NULL, [Current_Increment] nvarchar(128) NULL, [Last_Increment_Update] datetime NULL,
                [ResetIncrementValue] int NOT NULL, [UseFiscalYear] bit NOT NULL)");
            Execute(ConnectionString, "CREATE TABLE [AutoNumberPeerAssociation] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [From_Component] int NOT NULL, [To_Component] int NOT NULL)");
            Execute(ConnectionString, @"CREATE TABLE [BillingCyclePlan] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [Sequence] tinyint NOT NULL,
                [From_Date] datetime NOT NULL, [To_Date] datetime NOT NULL, [Billing_Date] datetime NOT NULL, [Due_Date] datetime NOT NULL, [Account_Type] tinyint NOT NULL)");
        }

        public string ConnectionString { get; }

        /// <summary>
        /// Opens a new connection per call and runs one non-query. It is static, so it serves both
        /// the server-level string and the database's own.
        /// </summary>
        public static void Execute(string connectionString, string sql)
        {
            using (var c = new SqlConnection(connectionString))
            {
                c.Open();
                new SqlCommand(sql, c).ExecuteNonQuery();
            }
        }

        public object Scalar(string sql)
        {
            using (var c = new SqlConnection(ConnectionString))
            {
                c.Open();
                return new SqlCommand(sql, c).ExecuteScalar();
            }
        }

        public void Dispose()
        {
            // The override is cleared first so no later code reaches the dropped database. Pools
            // are then cleared because a pooled open connection keeps the database in use, and
            // DROP DATABASE would fail.
            DAOSettings.OverrideConnectionString = null;
            SqlConnection.ClearAllPools();
            Execute(Server, "DROP DATABASE [" + _name + "]");
        }
    }

    public class AutoNumberGeneratorDatabaseTests : IClassFixture<AutoNumberDatabase>
    {
        private readonly AutoNumberDatabase _db;

        public AutoNumberGeneratorDatabaseTests(AutoNumberDatabase db)
        {
            _db = db;
            // This runs before every test, since xUnit builds a new test class instance per test,
            // while the fixture and its rows persist across them.
            DAOSettings.OverrideConnectionString = db.ConnectionString;
        }

        [Fact]
        public void NumbersFollowTheStoredMaskAndTheIncrementIsSharedWithLinkedComponents()
        {
            // Component 4 stores 7 and component 5 stores 9, and 4 is linked to 5 as a peer; both
            // rows are enabled with a reset value of 1 and no fiscal year.
            AutoNumberDatabase.Execute(_db.ConnectionString, @"INSERT INTO AutoNumberSchema VALUES (NEWID(), 4, 'AC-{INCYEAR:0000}', 1, '7', NULL, 1, 0);
                INSERT INTO AutoNumberSchema VALUES (NEWID(), 5, 'PD{INCYEAR:000}', 1, '9', NULL, 1, 0);
                INSERT INTO AutoNumberPeerAssociation VALUES (NEWID(), 4, 5)");

            Assert.True(StandardActions.IsAutoNumberEnabled(Component.Auth_Code));
            // The number uses 9, the peer's stored value rather than the component's own 7, padded
            // to four digits by the 0000 mask.
            Assert.Equal("AC-0009", StandardActions.GenerateNumber(Component.Auth_Code));
            // After generating, the Component = 4 row holds 10, and that counter is what component
            // 5 formats next with its 000 mask, giving PD010.
            Assert.Equal("10", _db.Scalar("SELECT Current_Increment FROM AutoNumberSchema WHERE Component = 4"));
            Assert.Equal("PD010", StandardActions.GenerateNumber(Component.Payment_Deposit_Number));
        }

        [Fact]
        public void AComponentWithoutStoredSettingsGetsTheDefaultMaskAndIsSavedAfterItsFirstNumber()
        {
            // No row exists yet for this component, so it reports not enabled, yet GenerateNumber
            // still produces a number.
            Assert.False(StandardActions.IsAutoNumberEnabled(Component.General_Task));

            string number = StandardActions.GenerateNumber(Component.General_Task);

            // The default gives the current year, a dash and the increment padded to five digits,
            // starting at 1.
            Assert.Equal(DateTime.Now.Year + "-00001", number);
            // Generating saved exactly one settings row, read back under Component = 12.
            Assert.Equal(1, Convert.ToInt32(_db.Scalar("SELECT COUNT(*) FROM AutoNumberSchema WHERE Component = 12")));
        }
    }
}
