/*
 * Runs single T-SQL statements and small views against the fixture's database and checks the
 * values SQL Server returns for expressions that generated views rely on: aggregates over
 * uniqueidentifier, blank strings mixed with numbers, datetime subtraction and PIVOT. Each test
 * creates its own table or uses only literals, and Scalar reads back one value.
 */
using System;
using System.Data.SqlClient;
using Xunit;

namespace SqlServer.Tests
{
    /// <summary>T-SQL that the database creator's views write and SQL Server takes.</summary>
    public class ViewConstructTests : IClassFixture<DatabaseFixture>
    {
        readonly DatabaseFixture _db;
        public ViewConstructTests(DatabaseFixture db) { _db = db; }

        /// <summary>
        /// Opens a connection from the fixture for this one query and returns the first column of
        /// the first row; the using block disposes the connection afterwards.
        /// </summary>
        object Scalar(string sql)
        {
            using (var c = _db.Open()) return new SqlCommand(sql, c).ExecuteScalar();
        }

        [Fact]
        public void MinAndMaxOfUniqueidentifier()
        {
            _db.Execute("CREATE TABLE Acct (AcctGUID uniqueidentifier NULL)");
            _db.Execute("INSERT INTO Acct VALUES ('00000000-0000-0000-0000-000000000002'), ('00000000-0000-0000-0000-000000000001')");
            _db.Execute("CREATE VIEW AcctRange AS SELECT MIN(AcctGUID) AS Low, MAX(AcctGUID) AS High FROM Acct");
            // The two rows differ only in their last group, so MIN returns the ...01 value even
            // though it was inserted second.
            Assert.Equal(new Guid("00000000-0000-0000-0000-000000000001"), Scalar("SELECT Low FROM AcctRange"));
        }

        [Fact]
        public void BlankBesideANumberIsZero()
        {
            // Where the other argument is a number, the blank string is converted to that number
            // type and comes back as 0; beside nvarchar it stays a string.
            Assert.Equal(0L, Scalar("SELECT COALESCE(CAST(NULL AS bigint), '')"));
            Assert.Equal(0, Scalar("SELECT ISNULL(CAST(NULL AS int), '')"));
            Assert.Equal("", Scalar("SELECT COALESCE(CAST(NULL AS nvarchar(10)), '')"));
        }

        [Fact]
        public void DatetimeMinusDatetimeCastToIntIsDays()
        {
            // The difference is 2 days 13 hours, about 2.54 days, and the cast gives 3, so the
            // days are rounded, not truncated.
            Assert.Equal(3, Scalar("SELECT CAST(CAST('2020-01-03 13:00' AS datetime) - CAST('2020-01-01' AS datetime) AS INT)"));
        }

        [Fact]
        public void PivotSumsEachListedValue()
        {
            _db.Execute("CREATE TABLE Charge (Code nvarchar(10) NULL, Billed datetime NULL, Amount decimal(10, 2) NULL)");
            _db.Execute("INSERT INTO Charge VALUES ('A', '2020-10-05', 2), ('A', '2020-10-20', 3), ('A', '2020-11-01', 4)");
            // October's two rows sum to 2 + 3 = 5, and the November row of 4 goes only into [Nov];
            // the month abbreviation comes from DATENAME, which follows the session language.
            Assert.Equal(5m, Scalar("SELECT P.[Oct] FROM (SELECT Code AS [Code], LEFT(DATENAME(MONTH, Billed), 3) AS [MonthAbbr], Amount AS [Amount] FROM Charge) AS S "
                + "PIVOT (SUM([Amount]) FOR [MonthAbbr] IN ([Oct], [Nov])) AS P WHERE P.[Code] = 'A'"));
        }
    }
}
