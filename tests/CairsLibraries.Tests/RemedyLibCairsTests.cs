/*
 * Database tests of the CAIRS side of the ticket library. SiteDatabase, shared by every test in
 * the class through IClassFixture, creates a uniquely named database with Site, OfficeHuntGroup
 * and OfficeHuntGroupMember tables and points DAOSettings.OverrideConnectionString at it, so the
 * record classes read and write there; Dispose clears that setting and drops the database. The
 * tests create and find sites, save and fetch records with and without their child records, and
 * check that CairsOrder refuses a qualification carrying a second statement and an unknown status
 * name.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Linq;
using Remedy.Lib.Cairs;
using Remedy.Lib.Models;
using Remedy.Lib.Remedy;
using Unique.Lib.Model.Display;
using Unique.Meta.Setting;
using Xunit;

namespace CairsLibraries.Tests
{
    /// <summary>A fresh database with a Site table on the SQL Server stand-in, dropped at the end.</summary>
    public sealed class SiteDatabase : IDisposable
    {
        const string Server = "Server=127.0.0.1,1433;User ID=sa;Password=StandIn_1;Encrypt=false";
        /// <summary>
        /// Eight hex digits of a new Guid keep the name apart from databases of other runs.
        /// </summary>
        readonly string _name = "RemedyTest" + Guid.NewGuid().ToString("N").Substring(0, 8);

        public SiteDatabase()
        {
            // The database is created over a connection with no catalog; the override must then be
            // set before the tables and any record code use it.
            Execute(Server, "CREATE DATABASE [" + _name + "]");
            DAOSettings.OverrideConnectionString = new SqlConnectionStringBuilder(Server) { InitialCatalog = _name }.ConnectionString;
            Execute(DAOSettings.OverrideConnectionString, @"CREATE TABLE [Site] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY,
                [ParentGUID] uniqueidentifier NULL, [Site_Level] tinyint NOT NULL, [Site_Code] nvarchar(50) NULL,
                [Site] nvarchar(50) NULL, [ResourceManagerGUID] uniqueidentifier NULL, [Site_Description] nvarchar(255) NULL,
                [CommandingOfficerGUID] uniqueidentifier NULL, [Hide_Site_In_Portal] bit NOT NULL,
                [Call_Pricing_Group] uniqueidentifier NULL, [Site_911_Prefix] nvarchar(10) NULL, [Unit_Value] int NOT NULL,
                [Billing_Interval] tinyint NOT NULL, [Round_First_Period] bit NOT NULL, [Round_to_Next_Period] bit NOT NULL,
                [Rax] int NULL, [Cxgrp] nvarchar(50) NULL)");
            Execute(DAOSettings.OverrideConnectionString, @"CREATE TABLE [OfficeHuntGroup] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY,
                [SiteGUID] uniqueidentifier NOT NULL, [SwitchGUID] uniqueidentifier NOT NULL, [Office_Hunt_Name] nvarchar(50) NULL,
                [Description] nvarchar(255) NULL)");
            Execute(DAOSettings.OverrideConnectionString, @"CREATE TABLE [OfficeHuntGroupMember] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY,
                [OfficeHuntGroupGUID] uniqueidentifier NOT NULL, [Number] uniqueidentifier NOT NULL,
                [Forward_Number] uniqueidentifier NOT NULL, [Position] int NOT NULL)");
        }

        /// <summary>
        /// Each statement opens its own connection, closed when the using block ends.
        /// </summary>
        static void Execute(string connectionString, string sql)
        {
            using (var c = new SqlConnection(connectionString))
            {
                c.Open();
                new SqlCommand(sql, c).ExecuteNonQuery();
            }
        }

        public void Dispose()
        {
            DAOSettings.OverrideConnectionString = null;
            // Pooled connections still open on the test database would make DROP DATABASE fail, so
            // the pools are cleared first.
            SqlConnection.ClearAllPools();
            Execute(Server, "DROP DATABASE [" + _name + "]");
        }
    }

    public class RemedyLibCairsTests : IClassFixture<SiteDatabase>
    {
        [Fact]
        public void SiteIsCreatedOnceThenFound()
        {
            var settings = new RCISettings { SiteName = "Remedy North" };

            // The first call creates the site by name and the second finds that same row, with
            // Unit_Value set to 1.
            Site created = CairsValues.GetSiteUser(settings);
            Site found = CairsValues.GetSiteUser(settings);

            Assert.NotEqual(Guid.Empty, created.GUID);
            Assert.Equal(created.GUID, found.GUID);
            Assert.Equal(1, found.Unit_Value);
        }

        [Fact]
        public void SavingAFetchedRecordUpdatesIt()
        {
            Site site = CairsValues.CreateRCISite("Remedy South");
            site.Site_Description = "changed";
            // Save on a record from CreateRCISite updates the row instead of inserting, so the
            // fetch finds exactly one Remedy South.
            site.Save();

            var rows = CairsSqlServerDB.Record<Site>.Fetch("WHERE Site = @0", "Remedy South");
            Assert.Single(rows);
            Assert.Equal("changed", rows[0].Site_Description);
        }

        [Fact]
        public void FetchFillsForeignKeyRecordsAndFetchSimpleDoesNot()
        {
            var group = new OfficeHuntGroup { Office_Hunt_Name = "Front desk" };
            group.Save();
            new OfficeHuntGroupMember { OfficeHuntGroupGUID = group.GUID, Position = 1 }.Save();
            new OfficeHuntGroupMember { OfficeHuntGroupGUID = group.GUID, Position = 2 }.Save();

            // The group is saved through the Display model and read back through the ParentDisplay
            // model of the same table.
            var full = CairsSqlServerDB.Record<Unique.Lib.Model.ParentDisplay.OfficeHuntGroup>.Fetch("WHERE GUID = @0", group.GUID);
            var simple = CairsSqlServerDB.Record<Unique.Lib.Model.ParentDisplay.OfficeHuntGroup>.FetchSimple("WHERE GUID = @0", group.GUID);

            // Fetch fills the foreign-key member collection with both saved members; FetchSimple
            // leaves it null.
            Assert.Equal(2, full[0].OfficeHuntGroupMemberRecords.Count());
            Assert.Null(simple[0].OfficeHuntGroupMemberRecords);
        }

        [Fact]
        public void DangerousQualificationIsRefused()
        {
            var order = new CairsOrder(new RCISettings());
            var service = new RemedyService { RemedyServiceName = "Orders", Qualification = "WHERE 1=1; DELETE FROM Site" };

            // Assert.Throws needs exactly Exception, not a subclass, for the semicolon-separated
            // DELETE in the qualification.
            Assert.Throws<Exception>(() => order.GetOrdersFromService(service));
        }

        [Fact]
        public void UnknownRemedyStatusIsNotSet()
        {
            var order = new CairsOrder(new RCISettings());
            var fields = new List<FieldMap> { new FieldMap { Special = FieldMap.SpecialField.Status, Value = "NoSuchStatus" } };

            // A status name that is not known gives false.
            Assert.False(order.SetCairsTicketStatus(new KeyValuePair<int, List<FieldMap>>(1, fields), "R-1", new RemedyService()));
        }
    }
}
