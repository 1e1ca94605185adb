/*
 * Checks two static helpers of BaseRecordMove. GetDatabaseNames picks the source and target
 * database for a delete and for a restore. IsNullableField reads the required flag of a named
 * field.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using Unique.Meta.DBSchema;
using Unique.Meta.RecordSystem;
using Unique.Meta.Setting;
using Unique.Utilities;
using Xunit;

namespace Unique.Tests
{
    public class RecordMoveTests : IClassFixture<MetadataDatabase>
    {
        private readonly MetadataDatabase _db;

        public RecordMoveTests(MetadataDatabase db)
        {
            _db = db;
            DAOSettings.OverrideConnectionString = db.ConnectionString;
        }

        [Fact]
        public void ADeleteMovesFromTheLiveCatalogIntoTheOpenArchiveAndARestoreTheOtherWay()
        {
            MetadataDatabase.Execute(_db.ConnectionString, @"CREATE TABLE [SecondaryDatabase] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY,
                [DatabaseName] nvarchar(100) NULL, [StartDate] datetime NULL, [EndDate] datetime NULL)");
            // One archive has an end date and the other has none; the asserts expect only the one
            // with no end date to be picked.
            MetadataDatabase.Execute(_db.ConnectionString, "INSERT INTO SecondaryDatabase (GUID, DatabaseName, StartDate, EndDate) VALUES ('" + Guid.NewGuid() + "', 'Archive2020', '2020-01-01', '2020-12-31')");
            MetadataDatabase.Execute(_db.ConnectionString, "INSERT INTO SecondaryDatabase (GUID, DatabaseName, StartDate, EndDate) VALUES ('" + Guid.NewGuid() + "', 'ArchiveOpen', '2021-01-01', NULL)");
            // The live database is the catalog that the fixture's connection string names.
            string live = new SqlConnectionStringBuilder(_db.ConnectionString).InitialCatalog;

            var delete = BaseRecordMove.GetDatabaseNames(false);
            // true asks for a restore, which swaps source and target.
            var restore = BaseRecordMove.GetDatabaseNames(true);

            Assert.Equal(live, delete._MoveFromDB);
            Assert.Equal("ArchiveOpen", delete._MoveToDB);
            Assert.Equal("ArchiveOpen", restore._MoveFromDB);
            Assert.Equal(live, restore._MoveToDB);
        }

        [Fact]
        public void AFieldIsNullableUnlessRequiredAndAnUnknownFieldThrows()
        {
            var fields = new List<FieldDefinition> { new FieldDefinition { Name = "SiteGUID", Required = true }, new FieldDefinition { Name = "OrgGUID" } };

            // The lookup ignores case: siteguid finds SiteGUID, which is Required and so not
            // nullable.
            Assert.False(BaseRecordMove.IsNullableField(fields, "siteguid"));
            Assert.True(BaseRecordMove.IsNullableField(fields, "OrgGUID"));
            // A name missing from the list throws UniqueException rather than returning false.
            Assert.Throws<UniqueException>(() => BaseRecordMove.IsNullableField(fields, "Missing"));
        }
    }
}
