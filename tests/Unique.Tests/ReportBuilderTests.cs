/*
 * Builds a one-field report over Crew and runs its generated SQL through a general connection
 * manager, checking that every Crew GUID comes back under the report's column alias. It also
 * checks that the archive form of the query begins by switching database. Two separate static
 * DAOSettings overrides are set, one in Unique.Meta.Setting and one in
 * Unique.CoreBase.Root.DAOCore, so that both the report code and the connection manager use the
 * fixture's database.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using Unique.CoreBase.Root.DAOCore;
using Unique.Meta.DBSchema;
using Unique.Meta.Report;
using Unique.Meta.Setting;
using Xunit;

namespace Unique.Tests
{
    public class ReportBuilderTests : IClassFixture<MetadataDatabase>
    {
        private readonly MetadataDatabase _db;

        public ReportBuilderTests(MetadataDatabase db)
        {
            _db = db;
            Unique.Meta.Setting.DAOSettings.OverrideConnectionString = db.ConnectionString;
            Unique.CoreBase.Root.DAOCore.DAOSettings.OverrideConnectionString = db.ConnectionString;
            MetadataDatabase.Execute(db.ConnectionString, "IF OBJECT_ID('Crew') IS NULL CREATE TABLE [Crew] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [Crew_Name] nvarchar(50) NULL)");
        }

        [Fact]
        public void TheQueryReturnsTheReportsGuidColumnForEveryRowInTheNamedDatabase()
        {
            Guid a = Guid.NewGuid(), b = Guid.NewGuid();
            // The table survives between tests, so it is emptied first, leaving exactly these two
            // rows.
            MetadataDatabase.Execute(_db.ConnectionString, $"DELETE FROM Crew; INSERT INTO Crew VALUES ('{a}', 'Day'), ('{b}', 'Night')");
            var crew = new SingleSource { SchemaKey = "Crew" };
            var report = new Report { Key = "Crews", PrimarySchemaKey = "Crew" };
            report.AddDisplayField(new DisplayField { Field = new FieldBase { Source = crew, Definition = new FieldDefinition { Name = "GUID", DataType = "Guid" } } });
            // Naming the fixture's own catalog as the archive database lets the archive query run
            // against the same database.
            var builder = new ReportBuilder(report, null) { ArchiveDatabaseName = new SqlConnectionStringBuilder(_db.ConnectionString).InitialCatalog };

            var guids = new List<Guid>();
            using (IConnectionManager cnx = DAOFactory.CreateGeneralConnectionManager(ConnectionInitializationBehavior.ConnectionIsOpenNextCommand))
            using (var cmd = builder.BuildReportQuery(false).BuildDbCommand(true))
            {
                // The connection manager opens its connection on the next command and is attached
                // to this one before it executes.
                cnx.LinkToCommand(cmd);
                using (var reader = cmd.ExecuteReader())
                    while (reader.Read())
                        guids.Add((Guid)reader.GetValue(reader.GetOrdinal("Crew___GUID")));
            }

            // No sort field is set, so rows are compared as sets rather than in order.
            Assert.Equal(new HashSet<Guid> { a, b }, new HashSet<Guid>(guids));
            Assert.StartsWith("USE [", builder.BuildReportQuery(true).BuildDbCommand(true).CommandText);
        }
    }
}
