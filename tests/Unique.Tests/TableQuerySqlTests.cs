/*
 * Reads the SQL that StandardLoadSingle, StandardUpdate and StandardTotalQuery build for
 * Manufacturer.DTOBasic, and checks that NPoco maps a DTO and a display model through their
 * attributes. Column names come from the attributes (Manufacturer_Name), never from the property
 * names (ManufacturerName).
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Meta.Setting;
using Xunit;
using Manufacturer = Unique.DTO.Table.Manufacturer;

namespace Unique.Tests
{
    /// <summary>
    /// The SQL that the query classes build for a table DTO, read from the command before it runs
    /// (no connection is opened).
    /// </summary>
    public class TableQuerySqlTests
    {
        /// <summary>
        /// xUnit makes a new instance for every test, so each test gets the connection string
        /// before its command is built.
        /// </summary>
        public TableQuerySqlTests()
        {
            DAOSettings.OverrideConnectionString = "Data Source=127.0.0.1;Initial Catalog=CAIRS;User ID=test;Password=test";
        }

        [Fact]
        public void LoadSingleSelectsTheColumnsNamedByTheDtoAttributesByGuid()
        {
            using (var cmd = new StandardLoadSingle<Manufacturer.DTOBasic>())
            {
                string sql = cmd.LastSqlQuery;
                // Each column is aliased to its own name, and the single row is found by @GUID.
                Assert.Contains("SELECT  TOP (1) Manufacturer.GUID AS GUID,Manufacturer.Manufacturer_Name AS Manufacturer_Name,", sql);
                Assert.EndsWith(",Manufacturer.Notes AS Notes FROM Manufacturer WHERE GUID = @GUID", sql);
                Assert.DoesNotContain("ManufacturerName", sql);
            }
        }

        [Fact]
        public void UpdateSetsEveryMappedColumnAndKeysOnTheGuid()
        {
            using (var cmd = new StandardUpdate<Manufacturer.DTOBasic>())
            {
                string sql = cmd.LastSqlQuery;
                Assert.Contains("UPDATE Manufacturer SET GUID = @GUID,Manufacturer_Name = @Manufacturer_Name,", sql);
                // GUID appears both in SET and in WHERE, so the key parameter is named @GUID_1 to
                // keep the two apart.
                Assert.EndsWith(",Notes = @Notes WHERE GUID = @GUID_1", sql);
            }
        }

        [Fact]
        public void TotalCountsTheRowsOfTheDtoTable()
        {
            using (var cmd = new StandardTotalQuery<Manufacturer.DTOBasic>())
            {
                Assert.Equal("SELECT COUNT(*) AS TotalRecords FROM Manufacturer", cmd.LastSqlQuery);
            }
        }
    }

    /// <summary>
    /// The Unique.Lib.NPoco attributes on the data classes are read by NPoco itself.
    /// </summary>
    public class NPocoMappingTests
    {
        private static NPoco.PocoData Map(System.Type type)
        {
            // A fresh factory with an empty mapper collection, so only the attributes drive the
            // mapping.
            return new NPoco.PocoDataFactory(new NPoco.MapperCollection()).ForType(type);
        }

        [Fact]
        public void TableDtoMapsItsTableKeyAndColumnNames()
        {
            var pd = Map(typeof(Manufacturer.DTOBasic));
            Assert.Equal("Manufacturer", pd.TableInfo.TableName);
            Assert.Equal("GUID", pd.TableInfo.PrimaryKey);
            Assert.Contains("Manufacturer_Name", pd.Columns.Keys);
            Assert.DoesNotContain("ManufacturerName", pd.Columns.Keys);
        }

        [Fact]
        public void ModelKeepsItsGivenKeyAndRowVersionColumn()
        {
            var pd = Map(typeof(Unique.Lib.Model.Display.SystemRecentList));
            // The model's key is not auto-increment, and VersionStamp is a row-version column.
            Assert.False(pd.TableInfo.AutoIncrement);
            Assert.Equal(NPoco.VersionColumnType.RowVersion, pd.Columns["VersionStamp"].VersionColumnType);
        }
    }
}
