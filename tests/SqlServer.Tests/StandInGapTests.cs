using System;
using System.Data;
using System.Data.SqlClient;
using Xunit;

namespace SqlServer.Tests
{
    /// <summary>What SQL Server takes and the stand-in once refused: ntext parameters, a uniqueidentifier compared with a
    /// string, NULLs across UNION ALL, the declared types of columns in the catalog, MERGE without INTO, SET options that
    /// end with the sp_executesql statement that sets them.</summary>
    public class StandInGapTests : IClassFixture<DatabaseFixture>
    {
        readonly DatabaseFixture _db;
        public StandInGapTests(DatabaseFixture db) { _db = db; }

        object Scalar(string sql, params SqlParameter[] pars)
        {
            using (var c = _db.Open())
            {
                var cmd = new SqlCommand(sql, c);
                cmd.Parameters.AddRange(pars);
                return cmd.ExecuteScalar();
            }
        }

        [Fact]
        public void NTextParameter()
        {
            Assert.Equal("Set 1", Scalar("SELECT @p", new SqlParameter("@p", SqlDbType.NText) { Value = "Set 1" }));
        }

        [Fact]
        public void UniqueidentifierEqualsString()
        {
            _db.Execute("CREATE TABLE Appearance (Line_GUID uniqueidentifier NULL, Line_Ref nvarchar(50) NULL)");
            _db.Execute("INSERT INTO Appearance VALUES ('00000000-0000-0000-0000-000000000001', '00000000-0000-0000-0000-000000000001')");
            Assert.Equal(1, Scalar("SELECT COUNT(*) FROM Appearance WHERE Line_Ref = Line_GUID"));
        }

        [Fact]
        public void NullsBeforeANumberAcrossUnionAll()
        {
            _db.Execute("CREATE TABLE CallCost (Cost decimal(10, 2) NULL)");
            _db.Execute("INSERT INTO CallCost VALUES (2.5)");
            _db.Execute("CREATE VIEW CombinedCost AS SELECT NULL AS Cost UNION ALL SELECT NULL UNION ALL SELECT Cost FROM CallCost");
            Assert.Equal(2.5m, Scalar("SELECT SUM(Cost) FROM CombinedCost"));
        }

        [Fact]
        public void MergeWithoutIntoUpdatesAndInserts()
        {
            _db.Execute("CREATE TABLE Lookup (Id int NOT NULL PRIMARY KEY, Name nvarchar(20) NULL)");
            _db.Execute("INSERT INTO Lookup VALUES (1, 'old')");
            Assert.Equal(2, _db.Execute("MERGE Lookup AS t USING (SELECT 1 AS Id, 'new' AS Name UNION ALL SELECT 2, 'added') AS src ON t.Id = src.Id " +
                "WHEN MATCHED THEN UPDATE SET t.Name = src.Name WHEN NOT MATCHED THEN INSERT (Id, Name) VALUES (src.Id, src.Name);"));
            Assert.Equal("new", Scalar("SELECT Name FROM Lookup WHERE Id = 1"));
            Assert.Equal("added", Scalar("SELECT Name FROM Lookup WHERE Id = 2"));
        }

        [Fact]
        public void ColumnsReportTheirDeclaredTypes()
        {
            _db.Execute("CREATE TABLE Rate (Code nvarchar(50) NULL, Band tinyint NULL, Amount money NULL, Stamp varbinary(100) NULL)");
            _db.Execute("ALTER TABLE Rate ALTER COLUMN Code nvarchar(80) NULL");
            var seen = new System.Collections.Generic.List<string>();
            using (var c = _db.Open())
            using (var r = new SqlCommand("SELECT COLUMN_NAME, DATA_TYPE, CHARACTER_MAXIMUM_LENGTH FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Rate' ORDER BY ORDINAL_POSITION", c).ExecuteReader())
                while (r.Read()) seen.Add(r.GetString(0) + " " + r.GetString(1) + (r.IsDBNull(2) ? "" : "(" + r.GetValue(2) + ")"));
            Assert.Equal(new[] { "Code nvarchar(80)", "Band tinyint", "Amount money", "Stamp varbinary(100)" }, seen);
        }

        [Fact]
        public void ASchemaReadOfAParameterizedQueryEndsWithIt()
        {
            _db.Execute("CREATE TABLE OrderState (GUID uniqueidentifier NOT NULL PRIMARY KEY, Current_Status tinyint NOT NULL)");
            var id = Guid.NewGuid();
            _db.Execute("INSERT INTO OrderState VALUES ('" + id + "', 8)");
            using (var c = _db.Open())
            {
                // SqlCommandBuilder reads the key columns so (SchemaOnly through sp_executesql), then updates on the same session.
                var select = new SqlCommand("SELECT GUID, Current_Status FROM OrderState WHERE GUID = @g", c);
                select.Parameters.AddWithValue("@g", id);
                var adapter = new SqlDataAdapter(select);
                var builder = new SqlCommandBuilder(adapter);
                var table = new DataTable();
                adapter.FillSchema(table, SchemaType.Source);
                adapter.Fill(table);
                table.Rows[0]["Current_Status"] = (byte)4;
                adapter.Update(table);
            }
            Assert.Equal((byte)4, Scalar("SELECT Current_Status FROM OrderState"));
        }

        [Fact]
        public void ADatetimeOrANumberLikeAPattern()
        {
            _db.Execute("CREATE TABLE CallCharge (Call_Date datetime NULL, Cost money NULL)");
            _db.Execute("INSERT INTO CallCharge VALUES ('2026-12-16 01:05', 12.55)");
            Assert.Equal(1, Scalar("SELECT COUNT(*) FROM CallCharge WHERE Call_Date LIKE @p AND Cost LIKE '%55%'", new SqlParameter("@p", "%dec 16%")));
        }

        [Fact]
        public void AStringNotEqualToAnInt()
        {
            _db.Execute("CREATE VIEW NumberState AS SELECT CASE WHEN 1 = 1 THEN '3' END AS Status");
            Assert.Equal(1, Scalar("SELECT COUNT(*) FROM NumberState WHERE Status <> @p", new SqlParameter("@p", 2)));
        }

        [Fact]
        public void AStringComparedWithABit()
        {
            _db.Execute("CREATE VIEW PortState AS SELECT CASE WHEN 1 = 1 THEN 'False' END AS Reserved");
            Assert.Equal(1, Scalar("SELECT COUNT(*) FROM PortState WHERE Reserved = @p", new SqlParameter("@p", false)));
        }
    }
}
