/*
 * Calls UpdateFieldValues.RenameDataChangeDetailFieldValues for one column rename, executes the
 * query it collects in FieldRenameUpdateQuery, and reads the change-history rows back. Site and
 * Building each have one recorded change whose detail names the field Name. The rename must
 * therefore reach only the detail linked through SystemDataChange to the Site record reference.
 */
using System;
using System.Data.SqlClient;
using Unique.CAIRS.Repairs.v213xx;
using Unique.Meta.DBTool;
using Unique.Meta.Setting;
using Unique.Meta.Util;
using Unique.Utilities;
using Xunit;

namespace Unique.CAIRS.Tests
{
    /// <summary>The 2.13 repair that carries table and column renames into the stored field values.</summary>
    public class UpdateFieldValuesTests
    {
        [Fact]
        public void AColumnRenameRenamesOnlyTheChangeHistoryOfItsOwnTable()
        {
            using (var db = new ToolDatabase())
            {
                // Detail ...21 belongs to change ...11 of record ...1 (Site); detail ...22 belongs
                // to change ...12 of record ...2 (Building).
                ToolDatabase.Execute(db.ConnectionString, @"CREATE TABLE [SystemRecordReference] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [SchemaKey] nvarchar(150) NULL);
                    CREATE TABLE [SystemDataChange] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [SystemRecordReferenceGUID] uniqueidentifier NULL);
                    CREATE TABLE [SystemDataChangeDetail] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [SystemDataChangeGUID] uniqueidentifier NULL, [Field_Name] nvarchar(150) NULL);
                    INSERT INTO SystemRecordReference VALUES ('00000000-0000-0000-0000-000000000001', 'Site'), ('00000000-0000-0000-0000-000000000002', 'Building');
                    INSERT INTO SystemDataChange VALUES ('00000000-0000-0000-0000-000000000011', '00000000-0000-0000-0000-000000000001'), ('00000000-0000-0000-0000-000000000012', '00000000-0000-0000-0000-000000000002');
                    INSERT INTO SystemDataChangeDetail VALUES ('00000000-0000-0000-0000-000000000021', '00000000-0000-0000-0000-000000000011', 'Name'), ('00000000-0000-0000-0000-000000000022', '00000000-0000-0000-0000-000000000012', 'Name');");
                DAOSettings.OverrideConnectionString = db.ConnectionString;

                // The storage is empty; only the rename passed on the next line feeds the query.
                var repair = new UpdateFieldValues(MetaJSONStorage.NewInit(), "2.1.0.21300");
                repair.RenameDataChangeDetailFieldValues(new SchemaTableViewChange { Action = SchemaChanges.Column_Rename, OldFieldName = "Name", NewFieldName = "Site_Name" }, "Site");
                // The query built by the rename call is run here, through the connection override
                // set above.
                DatabaseCalls.ExecuteQuery(repair.FieldRenameUpdateQuery);

                using (var c = new SqlConnection(db.ConnectionString))
                {
                    c.Open();
                    // The GUIDs differ only in their final group, which SQL Server compares first,
                    // so the Site detail ...21 is read before the Building detail ...22.
                    var read = new SqlCommand("SELECT Field_Name FROM SystemDataChangeDetail ORDER BY GUID", c).ExecuteReader();
                    Assert.True(read.Read());
                    Assert.Equal("Site_Name", read.GetString(0));
                    Assert.True(read.Read());
                    Assert.Equal("Name", read.GetString(0));
                }
            }
        }
    }
}
