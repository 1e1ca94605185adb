/*
 * Checks every stored report against the live database. The table and column names come in one
 * query into a case-insensitive map of table to column set. Each report then has its root source,
 * and the source and column of each display and sort field, looked up in that map. Every problem
 * becomes a row of a DataTable, which joins DSofFailedReports only when it has rows, so a clean
 * scan leaves the DataSet with no table.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using Unique.Lib.Model.Display;
using Unique.Meta.Def;
using Unique.Meta.Report;
using Unique.Meta.Util;

namespace Unique.Meta.Validation
{
    /// <summary>
    /// The metadata scan (SystemMetadataMain.UPDATE.MetadataScan): checks that the tables, views
    /// and fields the stored reports read stand in the database, so that the global reports
    /// generate. Each report that fails gets its problems in DSofFailedReports.
    /// </summary>
    public class MetaValidationForCairsDotNet
    {
        public const string FailedReportsTable = "Failed Reports";

        public MetaValidationForCairsDotNet()
        {
            DSofFailedReports = new DataSet("Metadata Scan");
        }

        /// <summary>The problems found by ScanMetadata: one table of one row a problem, or no table when none was found.</summary>
        public DataSet DSofFailedReports { get; private set; }

        public void ScanMetadata()
        {
            // INFORMATION_SCHEMA.COLUMNS lists the columns of views as well as tables, so both
            // count as standing; names match in any case, so a field "custid" is found in a column
            // "CustID".
            var columns = new Dictionary<string, HashSet<string>>(StringComparer.OrdinalIgnoreCase);
            using (CairsSqlServerDB db = new CairsSqlServerDB())
            {
                foreach (var column in db.Fetch<SchemaColumn>("SELECT TABLE_NAME, COLUMN_NAME FROM INFORMATION_SCHEMA.COLUMNS"))
                {
                    HashSet<string> names;
                    if (!columns.TryGetValue(column.TABLE_NAME, out names))
                        columns[column.TABLE_NAME] = names = new HashSet<string>(StringComparer.OrdinalIgnoreCase);
                    names.Add(column.COLUMN_NAME);
                }
            }

            DataTable failures = new DataTable(FailedReportsTable);
            failures.Columns.Add("Report Key", typeof(string));
            failures.Columns.Add("Report", typeof(string));
            failures.Columns.Add("Table or View", typeof(string));
            failures.Columns.Add("Field", typeof(string));
            failures.Columns.Add("Problem", typeof(string));

            foreach (var row in MetaDB.LoadByCategory(SystemMetadataCategory.Report))
            {
                Report.Report report;
                try
                {
                    report = Report.Report.DeserializeJSON(row.JSONStandard);
                }
                catch (Exception ex)
                {
                    // A report that can't be deserialized gets one row with empty table and field
                    // cells, and its fields are not checked.
                    failures.Rows.Add(row.MetadataKey, row.Caption, string.Empty, string.Empty, "The report can't be read: " + ex.Message);
                    continue;
                }
                if (report == null) continue;

                // Null entries in either list, and entries with no Field, drop out here rather
                // than failing later.
                var fields = (report.DisplayFieldList ?? new List<DisplayField>()).Select(d => d?.Field)
                    .Concat((report.SortFieldList ?? new List<SortField>()).Select(s => s?.Field))
                    .Where(f => f != null);
                // Made anew for each report, so a missing table is reported once per report that
                // uses it, however many of its fields name it.
                var checkedSchemas = new HashSet<string>(StringComparer.OrdinalIgnoreCase);
                var root = report.GetRootSource();
                if (root != null) CheckSchema(failures, row.MetadataKey, row.Caption, columns, root.SchemaKey, checkedSchemas);
                foreach (FieldBase field in fields)
                {
                    string schemaKey = field.Source?.SchemaKey;
                    // A field whose source fails is skipped, so only its source's problem is
                    // listed, not its column too.
                    if (!CheckSchema(failures, row.MetadataKey, row.Caption, columns, schemaKey, checkedSchemas)) continue;
                    string name = field.Definition?.Name;
                    // The indexer can't fail here: CheckSchema returned true only after
                    // ContainsKey found schemaKey.
                    if (string.IsNullOrEmpty(name))
                        failures.Rows.Add(row.MetadataKey, row.Caption, schemaKey, string.Empty, "A field of the report names no column.");
                    else if (!columns[schemaKey].Contains(name))
                        failures.Rows.Add(row.MetadataKey, row.Caption, schemaKey, name, "The field does not stand in the database.");
                }
            }

            if (failures.Rows.Count > 0)
                DSofFailedReports.Tables.Add(failures);
        }

        /// <summary>True when the table or view stands; else adds its problem once and returns false.</summary>
        private static bool CheckSchema(DataTable failures, string reportKey, string caption, Dictionary<string, HashSet<string>> columns, string schemaKey, HashSet<string> checkedSchemas)
        {
            if (!string.IsNullOrEmpty(schemaKey) && columns.ContainsKey(schemaKey)) return true;
            // Null and empty keys share the "" entry, so a report gets at most one "names no table
            // or view" row.
            if (checkedSchemas.Add(schemaKey ?? string.Empty))
                failures.Rows.Add(reportKey, caption, schemaKey, string.Empty,
                    string.IsNullOrEmpty(schemaKey) ? "A source of the report names no table or view." : "The table or view does not stand in the database.");
            return false;
        }

        /// <summary>
        /// Its property names are the column names the query returns, so each fetched row fills
        /// both.
        /// </summary>
        private class SchemaColumn
        {
            public string TABLE_NAME { get; set; }
            public string COLUMN_NAME { get; set; }
        }
    }
}
