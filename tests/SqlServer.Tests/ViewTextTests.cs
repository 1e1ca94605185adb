/*
 * Checks that SQL Server keeps a view's text exactly as the last CREATE VIEW or ALTER VIEW
 * statement wrote it, and that INFORMATION_SCHEMA.VIEWS truncates that text where sys.sql_modules
 * does not.
 */
using System.Data.SqlClient;
using Xunit;

namespace SqlServer.Tests
{
    /// <summary>The catalog gives a view's T-SQL text as CREATE VIEW / ALTER VIEW wrote it (the database tool compares with it).</summary>
    public class ViewTextTests : IClassFixture<DatabaseFixture>
    {
        readonly DatabaseFixture _db;
        public ViewTextTests(DatabaseFixture db) { _db = db; }

        object Scalar(string sql)
        {
            using (var c = _db.Open()) return new SqlCommand(sql, c).ExecuteScalar();
        }

        [Fact]
        public void ViewTextIsTheTSqlItWasMadeWith()
        {
            // The CRLF, the brackets and TOP 100 PERCENT are kept in the text, so the equality
            // shows the definition is stored verbatim, not normalized.
            string create = "CREATE VIEW [DeviceNames] AS\r\nSELECT TOP 100 PERCENT Device.Name AS Name, ISNULL(Device.Notes, '') AS Notes FROM Device";
            _db.Execute(create);
            Assert.Equal(create, Scalar("SELECT VIEW_DEFINITION FROM INFORMATION_SCHEMA.VIEWS WHERE TABLE_NAME = 'DeviceNames'"));

            string alter = "ALTER VIEW DeviceNames AS SELECT Device.Name AS Name FROM Device";
            _db.Execute(alter);
            // After ALTER VIEW the stored definition is the ALTER statement itself, not a
            // rewritten CREATE.
            Assert.Equal(alter, Scalar("SELECT m.definition FROM sys.sql_modules m INNER JOIN sys.views v ON v.object_id = m.object_id WHERE v.name = 'DeviceNames'"));
        }

        [Fact]
        public void InformationSchemaCutsTheTextAt4000()
        {
            // The 5000-character literal pushes the text far past 4000 characters, so the two
            // catalog views return different lengths: INFORMATION_SCHEMA gives only the first
            // 4000, sys.sql_modules the whole text.
            string create = "CREATE VIEW LongView AS SELECT Device.Name AS Name FROM Device WHERE Device.Name <> '" + new string('x', 5000) + "'";
            _db.Execute(create);
            Assert.Equal(create.Substring(0, 4000), Scalar("SELECT VIEW_DEFINITION FROM INFORMATION_SCHEMA.VIEWS WHERE TABLE_NAME = 'LongView'"));
            Assert.Equal(create, Scalar("SELECT m.definition FROM sys.sql_modules m INNER JOIN sys.views v ON v.object_id = m.object_id WHERE v.name = 'LongView'"));
        }
    }
}
