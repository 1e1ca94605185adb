/*
 * Stores a serialized Report as a SystemMetadataMain row, then runs MetaSync.Sync.SyncCurrent
 * against that database. There is no assertion, so the test passes when the sync gets through the
 * stored report and its one display field without throwing.
 */
using System.Collections.Generic;
using System.Data.SqlClient;
using Unique.Meta.DBSchema;
using Unique.Meta.Report;
using Unique.Meta.Setting;
using Unique.Meta.Util;
using Xunit;

namespace Unique.CAIRS.Tests
{
    public class MetadataSyncTests
    {
        [Fact]
        public void ASyncReadsTheFieldsOfAStoredReport()
        {
            var report = new Report { Key = "MetadataKeys", Caption = "Metadata keys" };
            // The single display field points at SystemMetadataMain.MetadataKey, a column the
            // table created below actually has.
            report.AddDisplayField(new DisplayField { Field = new FieldBase { Source = new SingleSource { SchemaKey = "SystemMetadataMain" }, Definition = new FieldDefinition { Name = "MetadataKey" } } });

            using (var db = new ToolDatabase())
            {
                ToolDatabase.Execute(db.ConnectionString, @"CREATE TABLE [SystemMetadataMain] ([MetadataCategory] tinyint NOT NULL, [MetadataKey] nvarchar(150) NOT NULL,
                    [Caption] nvarchar(250) NULL, [JSONStandard] nvarchar(max) NULL, [JSONCustom] nvarchar(max) NULL, [IsLimitByProfile] bit NOT NULL DEFAULT 0,
                    PRIMARY KEY ([MetadataCategory], [MetadataKey]))");
                using (var c = new SqlConnection(db.ConnectionString))
                {
                    c.Open();
                    // The report's Key serves as both MetadataKey and Caption, and JSONStandard
                    // holds the whole report as Builder serializes it.
                    var cmd = new SqlCommand("INSERT INTO SystemMetadataMain (MetadataCategory, MetadataKey, Caption, JSONStandard, JSONCustom) VALUES (6, @key, @key, @json, '')", c);
                    cmd.Parameters.AddWithValue("@key", report.Key);
                    cmd.Parameters.AddWithValue("@json", Builder.SerializeObject(report));
                    cmd.ExecuteNonQuery();
                }
                // SyncCurrent reads through the static connection override, so the override must
                // be set before the call.
                DAOSettings.OverrideConnectionString = db.ConnectionString;

                MetaSync.Sync.SyncCurrent(new Dictionary<string, string>());
            }
        }
    }
}
