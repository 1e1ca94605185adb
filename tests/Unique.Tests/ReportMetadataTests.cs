/*
 * Tests the report, custom-field and required-field metadata against one database that a fixture
 * builds once for the whole class. The fixture adds profile, field-customization and Circuit
 * tables to a MetadataDatabase. Each test instance points both DAOSettings overrides at that
 * database, so the cache and data-access calls read the rows the test inserts. Rows from one test
 * stay in place for the next. The custom-field test clears the shared schema cache before it
 * starts, so the Circuit schema it has just inserted is read fresh.
 */
using System;
using System.Collections.Generic;
using Unique.Meta.Cache;
using Unique.Meta.DBSchema;
using Unique.Meta.Def;
using Unique.Meta.Report;
using Unique.Meta.Setting;
using Unique.Utilities;
using Xunit;

namespace Unique.Tests
{
    /// <summary>The metadata database with the profile and field requiredness tables the report metadata reads.</summary>
    public sealed class ReportMetadataDatabase : IDisposable
    {
        /// <summary>
        /// The database that every table creation and insert in these tests uses. It is disposed
        /// together with the fixture.
        /// </summary>
        public readonly MetadataDatabase Db = new MetadataDatabase();

        /// <summary>
        /// Runs once per test class through IClassFixture, so these tables are created a single
        /// time and shared by all four tests.
        /// </summary>
        public ReportMetadataDatabase()
        {
            // The Disabled column lets the preview test add a profile that must be left out of the
            // preview.
            MetadataDatabase.Execute(Db.ConnectionString, @"CREATE TABLE [Profile_Main] ([GUID] uniqueidentifier NOT NULL, [Profile_Name] nvarchar(50) NOT NULL PRIMARY KEY,
                [Description] nvarchar(100) NULL, [Limit_By_Ownership] bit NOT NULL DEFAULT 0, [Disabled] bit NOT NULL DEFAULT 0)");
            MetadataDatabase.Execute(Db.ConnectionString, "CREATE TABLE [SecondaryDatabase] ([DatabaseName] nvarchar(100) NOT NULL PRIMARY KEY)");
            // The custom-field test reads the caption row for the new column from this table,
            // finding it by Table_Name and Original_Field_Name.
            MetadataDatabase.Execute(Db.ConnectionString, @"CREATE TABLE [FieldCustomization] ([GUID] uniqueidentifier NOT NULL, [Original_Field_Name] nvarchar(100) NOT NULL,
                [Table_Name] nvarchar(100) NULL, [Custom_Field_Name] nvarchar(100) NULL, [Mask] nvarchar(100) NULL, [Minimum_Length] tinyint NULL, [Maximum_Length] tinyint NULL,
                [Data_Type] nvarchar(50) NULL, [Is_Drop_Down] bit NULL, [Is_Currency] bit NULL, [Required_By_Admin] bit NULL, [Required_By_System] bit NULL,
                [Custom_Field_Help] nvarchar(max) NULL, [Visible_In_SP] bit NULL, [VersionStamp] rowversion)");
            // Circuit starts with only GUID. Adding a custom field adds a column to it, so the
            // table's shape changes once that test has run.
            MetadataDatabase.Execute(Db.ConnectionString, "CREATE TABLE [Circuit] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY)");
        }

        public void Dispose() => Db.Dispose();
    }

    public class ReportMetadataTests : IClassFixture<ReportMetadataDatabase>
    {
        private readonly ReportMetadataDatabase _db;

        /// <summary>
        /// xUnit builds a new instance for each test, so both connection overrides are set again
        /// before every test. Each setting class reads its own override.
        /// </summary>
        public ReportMetadataTests(ReportMetadataDatabase db)
        {
            _db = db;
            DAOSettings.OverrideConnectionString = db.Db.ConnectionString;
            Unique.CoreBase.Root.DAOCore.DAOSettings.OverrideConnectionString = db.Db.ConnectionString;
        }

        [Fact]
        public void ACustomFieldIsAddedToTheTableItsSchemaAndTheCustomizations()
        {
            // The stored schema declares MaxMiscField as 2, so the next misc column is number 3:
            // Circuit_Custom_Misc_3.
            MetadataDatabase.Execute(_db.Db.ConnectionString, @"INSERT INTO SystemMetadataMain (MetadataCategory, MetadataKey, Caption, JSONStandard) VALUES
                (1, 'Circuit', 'Circuit', '{""Key"":""Circuit"",""FieldList"":[{""Name"":""GUID"",""DataType"":""Guid""}],""MaxMiscField"":2}')");
            // An existing row lets the test check what value the new column takes in rows that
            // were already in the table.
            MetadataDatabase.Execute(_db.Db.ConnectionString, "INSERT INTO Circuit (GUID) VALUES ('" + Guid.NewGuid() + "')");
            // Clearing the cache makes the next fetch read the Circuit schema that was just
            // inserted, not an earlier cached copy.
            MetadataCache.Instance.SchemaCache = null;
            var info = new CustomSchemaInfo { SchemaKey = "Circuit", CustomFieldName = "Leased", DataType = "Boolean" };

            string fieldName = AddCustomSchema.AddCustomField(info, new Unique.Framework.Security.Model.UserPrivileges(), null);

            Assert.Equal("Circuit_Custom_Misc_3", fieldName);
            // No existing row holds a non-zero value in the new Boolean column, which fits the
            // field default of "0" checked below.
            Assert.Equal(0, DatabaseCalls.GenericFetchFirst<int>(new Unique.Lib.NPoco.Sql("SELECT COUNT(*) FROM Circuit WHERE Circuit_Custom_Misc_3 <> 0"), false));
            Assert.Contains("Circuit_Custom_Misc_3", DatabaseCalls.GenericFetchFirst<string>(new Unique.Lib.NPoco.Sql("SELECT JSONCustom FROM SystemMetadataMain WHERE MetadataKey = 'Circuit'"), false));
            Assert.Equal("Leased", DatabaseCalls.GenericFetchFirst<string>(new Unique.Lib.NPoco.Sql(
                "SELECT Custom_Field_Name FROM FieldCustomization WHERE Table_Name = 'Circuit' AND Original_Field_Name = 'Circuit_Custom_Misc_3'"), false));
            RootDefinition cached = MetadataCache.Instance.FetchSchemaFromCache("Circuit");
            // The cached definition now shows MaxMiscField raised from 2 to 3.
            Assert.Equal(3, cached.MaxMiscField);
            Assert.True(cached.FieldList.Exists(f => f.Name == "Circuit_Custom_Misc_3" && f.IsCustomField && f.FieldDefaultValue == "0"));
        }

        [Fact]
        public void AStoredReportIsReadBackIntoTheReportCacheWithItsFields()
        {
            // The report is built in code and serialized, so the stored JSON has the shape the
            // report deserializer reads.
            var report = new Report { Key = "SiteList", Caption = "Sites" };
            report.DisplayFieldList.Add(new DisplayField
            {
                Field = new FieldBase { Source = new SingleSource { SchemaKey = "Site" }, Definition = new FieldDefinition { Name = "Site_Name", DataType = "String" } },
                RequiredByAdmin = true
            });
            // Substring(1) drops the serialized object's opening brace so that
            // "{\"SavedRunCount\":50," can be put in front. For example, {"Key":"SiteList",...}
            // becomes {"SavedRunCount":50,"Key":"SiteList",...}. Replace doubles any single quote
            // so the JSON stays inside the SQL string literal.
            MetadataDatabase.Execute(_db.Db.ConnectionString, "INSERT INTO SystemMetadataMain (MetadataCategory, MetadataKey, Caption, JSONStandard) VALUES (6, 'SiteList', 'Sites', '"
                + "{\"SavedRunCount\":50," + report.Serialize().Substring(1).Replace("'", "''") + "')");

            FullReportConfig config = MetadataCache.Instance.FetchReportConfigFromCache("SiteList");

            Assert.Equal(SystemMetadataCategory.Report, config.ReportType);
            Assert.Equal("Sites", config.Standard.Caption);
            DisplayField field = Assert.Single(config.Standard.DisplayFieldList);
            Assert.Equal("Site", field.Field.Source.SchemaKey);
            Assert.Equal("Site_Name", field.Field.Definition.Name);
            Assert.True(field.RequiredByAdmin);
            // SavedRunCount, which was not set on the Report object, still appears after reading
            // and serializing again.
            Assert.Contains("\"SavedRunCount\":50", config.Standard.Serialize());
            // An unknown report key gives null rather than an exception.
            Assert.Null(MetadataCache.Instance.FetchReportConfigFromCache("NoSuchReport"));
        }

        [Fact]
        public void ATableEntryBeatsTheEverywhereEntryAndProfilesWithoutOneTakeTheFieldDefault()
        {
            // Retired is the only disabled profile, so the preview must leave it out.
            Guid clerk = Guid.NewGuid(), manager = Guid.NewGuid(), auditor = Guid.NewGuid(), retired = Guid.NewGuid();
            MetadataDatabase.Execute(_db.Db.ConnectionString, "INSERT INTO Profile_Main (GUID, Profile_Name, Disabled) VALUES " +
                $"('{clerk}', 'Clerk', 0), ('{manager}', 'Manager', 0), ('{auditor}', 'Auditor', 0), ('{retired}', 'Retired', 1)");
            var data = new RequiredDialogData();
            // The field-level default is required, so this is what profiles with no entry of their
            // own, or with UseDefault set, are expected to get.
            data.TableOrView.FieldCustomization = new CommonFieldProps { RequiredByAdmin = true };
            // Clerk is "not required" at table level but "required" everywhere, so the preview
            // shows which of the two levels takes precedence.
            data.TableOrView.ProfileFields.Add(clerk, new FieldProfileProps { Guid = clerk, RequiredByAdmin = false });
            data.Everywhere.ProfileFields.Add(clerk, new FieldProfileProps { Guid = clerk, RequiredByAdmin = true });
            // Manager's only entry asks for the default, so Manager resolves to the field-level
            // true. Auditor has no entry at all and resolves the same way.
            data.Everywhere.ProfileFields.Add(manager, new FieldProfileProps { Guid = manager, UseDefault = true });

            Dictionary<Guid, CommonFieldProps> preview = RequiredPreview.GetRequiredPreview(data);

            Assert.False(preview[clerk].RequiredByAdmin);
            Assert.True(preview[manager].RequiredByAdmin);
            Assert.True(preview[auditor].RequiredByAdmin);
            Assert.False(preview.ContainsKey(retired));
        }

        [Fact]
        public void TheReportsRequiredFlagMakesTheFieldRequiredForEveryProfile()
        {
            Guid clerk = Guid.NewGuid();
            var data = new RequiredDialogData();
            // The report-level flag is set while the table-level entry says not required, so the
            // report flag must win for Clerk.
            data.Report.RequiredByAdmin = true;
            data.TableOrView.ProfileFields.Add(clerk, new FieldProfileProps { Guid = clerk, RequiredByAdmin = false });

            // Clerk is not in Profile_Main, yet the preview holds an entry for it, so profiles
            // named only in the dialog data are included too.
            Dictionary<Guid, CommonFieldProps> preview = RequiredPreview.GetRequiredPreview(data);

            Assert.True(preview[clerk].RequiredByAdmin);
        }
    }
}
