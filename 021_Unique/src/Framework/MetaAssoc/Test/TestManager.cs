/*
 * Checks stored metadata and gathers pass or fail results. RunAllTests runs the schema checks and
 * then the report scan into one TestResultSet. The schema checks first read every stored DB schema
 * into a dictionary keyed by metadata key, ignoring case. They then validate each schema against
 * that whole set. A schema that can't be read gets only a failing result, and it is neither
 * validated nor seen by the others. The report scan turns the scanner's failed-report rows into
 * one failing result per report.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using Unique.Framework.Security.Model;
using Unique.Meta.DBSchema;
using Unique.Meta.Def;
using Unique.Meta.Package.Data;
using Unique.Meta.Tests;
using Unique.Meta.Util;
using Unique.Meta.Validation;

namespace Unique.Framework.MetaAssoc.Test
{
    /// <summary>
    /// The developer tests run on the server (SystemMetadataMain.UPDATE.RunDeveloperTests): the
    /// stored metadata is checked with the program's own validations. Each stored DB schema must
    /// read and pass the schema validation against the other stored schemas, and the stored
    /// reports must pass the metadata scan.
    /// </summary>
    public static class TestManager
    {
        public static TestResultSet RunAllTests(UserPrivileges coreUser)
        {
            var results = new TestResultSet();
            RunSchemaTests(results);
            RunReportScan(results);
            return results;
        }

        private static void RunSchemaTests(TestResultSet results)
        {
            // Keys that differ only in case share one entry, so a later row replaces an earlier
            // one.
            var schemas = new Dictionary<string, RootDefinition>(StringComparer.OrdinalIgnoreCase);
            foreach (var row in MetaDB.LoadByCategory(SystemMetadataCategory.DbSchema))
            {
                string testName = "DB schema " + row.MetadataKey;
                try
                {
                    RootDefinition schema = RootDefinition.DeserializeJSON(row, true);
                    if (schema == null)
                        results.Add(testName, false, "The stored schema can't be read.");
                    else
                        schemas[row.MetadataKey] = schema;
                }
                catch (Exception ex)
                {
                    results.Add(testName, false, "The stored schema can't be read: " + ex.Message);
                }
            }

            // Validation starts only after every schema is read, since each item is checked
            // against the complete set as ExistingSchema.
            var validation = new SchemaValidation(schemas);
            foreach (var schema in schemas)
            {
                MetaTable problems = validation.ValidateMetadataItem(new ValidationParams { MetadataItem = schema.Value, ExistingSchema = schemas });
                // The schema passes when no problem rows come back; the message joins the last
                // cell of each problem row with "; ".
                results.Add("DB schema " + schema.Key, problems.Rows.Count == 0,
                    string.Join("; ", problems.Rows.Select(r => Convert.ToString(r.Data.LastOrDefault()))));
            }
        }

        private static void RunReportScan(TestResultSet results)
        {
            var scan = new MetaValidationForCairsDotNet();
            scan.ScanMetadata();
            // A scan that yields no table at all counts as one passing result.
            if (scan.DSofFailedReports.Tables.Count == 0)
            {
                results.Add("Metadata scan of the reports", true);
                return;
            }
            // Rows are grouped by their first column. For each row, the message gives the third
            // column, then ".fourth" when the fourth column isn't empty, then ": fifth", for
            // example "A.B: C"; the rows are joined with "; ".
            foreach (var report in scan.DSofFailedReports.Tables[0].Rows.Cast<DataRow>().GroupBy(r => Convert.ToString(r[0])))
            {
                results.Add("Report " + report.Key, false,
                    string.Join("; ", report.Select(r => Convert.ToString(r[2]) + (string.IsNullOrEmpty(Convert.ToString(r[3])) ? "" : "." + r[3]) + ": " + r[4])));
            }
        }
    }
}
