/*
 * Runs the report Generator end to end over buildings joined to their sites, with Trim and Upper
 * Case applied to the site name, a Contains search and a descending sort. ReportGeneratorDatabase
 * is the class fixture: it creates and seeds both tables once and disposes its MetadataDatabase at
 * the end. The test constructor only points both static connection overrides at that database.
 * Generator reads the report from ModelState.HashTable under ReportModelKey and leaves a DataSet
 * under DataSetModelKey.
 */
using System;
using System.Collections.Generic;
using System.Data;
using Unique.Meta.DBSchema;
using Unique.Meta.Report;
using Unique.Meta.Setting;
using Unique.Utilities;
using Xunit;

namespace Unique.Tests
{
    /// <summary>The metadata database with two related tables a report reads: buildings and their sites.</summary>
    public sealed class ReportGeneratorDatabase : IDisposable
    {
        public readonly MetadataDatabase Db = new MetadataDatabase();
        /// <summary>
        /// Static so that the seeded rows and any test refer to the same site GUIDs.
        /// </summary>
        public static readonly Guid North = Guid.NewGuid(), South = Guid.NewGuid();

        public ReportGeneratorDatabase()
        {
            MetadataDatabase.Execute(Db.ConnectionString, "CREATE TABLE [Site] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [Site_Name] nvarchar(50) NULL)");
            MetadataDatabase.Execute(Db.ConnectionString, @"CREATE TABLE [Building] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY,
                [Site_GUID] uniqueidentifier NULL, [Building_Name] nvarchar(50) NULL)");
            // The north name carries leading and trailing spaces so that Trim has a visible
            // effect.
            MetadataDatabase.Execute(Db.ConnectionString, "INSERT INTO Site (GUID, Site_Name) VALUES ('" + North + "', ' north campus '), ('" + South + "', 'south campus')");
            // Hall B is inserted before Hall A under North, Hall C is under South, and Shed has no
            // site; Shed does not appear in the result.
            MetadataDatabase.Execute(Db.ConnectionString, @"INSERT INTO Building (GUID, Site_GUID, Building_Name) VALUES
                ('" + Guid.NewGuid() + "', '" + North + "', 'Hall B'), ('" + Guid.NewGuid() + "', '" + North + "', 'Hall A'), ('" + Guid.NewGuid() + "', '" + South + "', 'Hall C'), ('" + Guid.NewGuid() + "', NULL, 'Shed')");
        }

        public void Dispose() => Db.Dispose();
    }

    public class ReportGeneratorTests : IClassFixture<ReportGeneratorDatabase>
    {
        public ReportGeneratorTests(ReportGeneratorDatabase db)
        {
            DAOSettings.OverrideConnectionString = db.Db.ConnectionString;
            Unique.CoreBase.Root.DAOCore.DAOSettings.OverrideConnectionString = db.Db.ConnectionString;
        }

        private static FieldBase Field(SingleSource source, string name)
        {
            return new FieldBase { Source = source, Definition = new FieldDefinition { Name = name, DataType = "String" } };
        }

        [Fact]
        public void ATwoSourceReportJoinsItsSourcesAppliesFunctionsSearchesAndSorts()
        {
            var building = new SingleSource { SchemaKey = "Building" };
            // The site source is a child of the building source, joined from Building.Site_GUID to
            // Site.GUID.
            var site = new SingleSource { SchemaKey = "Site", ParentSource = building, RelationshipToParent = ForeignKeyDefinition.NewSingle("Building", "Site_GUID", "Site", "GUID") };
            var options = new FunctionOptionList();
            var report = new Report { Key = "BuildingsBySite", Caption = "Buildings by Site", PrimarySchemaKey = "Building" };
            report.AddDisplayField(new DisplayField { Field = Field(building, "Building_Name"), CustomCaption = "Building" });
            report.AddDisplayField(new DisplayField
            {
                Field = Field(site, "Site_Name"),
                Functions = new List<SingleFunction> { options.RootGroup.Functions.Find(f => f.Name == "Trim").Copy(), options.RootGroup.Functions.Find(f => f.Name == "Upper Case").Copy() }
            });
            // Descending on Building_Name yields Hall C, Hall B, Hall A, regardless of site.
            report.AddSortField(new SortField { Field = Field(building, "Building_Name"), IsDescending = true });
            var search = new SearchGroup();
            search.Items.Add(new SearchField { Field = Field(site, "Site_Name"), SearchType = "Contains", Value = "campus" });
            report.AddSearchRoot(search);
            var ms = new ModelState("GlobalCustomReport.LIST.GenerateReport");
            ms.HashTable[Generator.ReportModelKey] = report;

            Generator.Run(ms, null);

            DataTable table = ((DataSet)ms.HashTable[Generator.DataSetModelKey]).Tables[0];
            // Two display fields give two columns, and the CustomCaption becomes the first
            // column's caption.
            Assert.Equal(2, table.Columns.Count);
            Assert.Equal("Building", table.Columns[0].Caption);
            var rows = new List<string>();
            foreach (DataRow row in table.Rows)
                rows.Add(row[0] + "|" + row[1]);
            // ' north campus ' is trimmed to 'north campus' and then upper-cased to 'NORTH
            // CAMPUS'.
            Assert.Equal(new[] { "Hall C|SOUTH CAMPUS", "Hall B|NORTH CAMPUS", "Hall A|NORTH CAMPUS" }, rows);
        }
    }
}
