using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Linq;
using Unique.DataFile.XLSX.Export;
using Unique.Framework.Security.Model;
using Unique.Utilities;

namespace Unique.Meta.Report
{
    /// <summary>
    /// Builds the export file of a group of custom reports on the server: each report is run (as
    /// Generator runs it) and written to a sheet of one .xlsx workbook, a header row of its column
    /// captions and then its rows. The file goes back in the model state: its bytes under
    /// "ReturnValue", its name under "FileName".
    /// <para>
    /// Model state read: "ReportList" (the reports of the group: Reports, FullReportConfigs or
    /// their JSON) or "ReportKeyList" (the keys of stored reports); with neither, the one report of
    /// "Report" / "ReportKey". "GUID" and "SearchController_SearchGroup" filter every report as in
    /// Generator.
    /// </para>
    /// </summary>
    public static class ReportFileBuilder
    {
        public const string ReportListModelKey = "ReportList";
        public const string ReportKeyListModelKey = "ReportKeyList";
        public const string FileNameModelKey = "FileName";
        public const string FileBytesModelKey = "ReturnValue";

        private const string FileExtension = ".xlsx";
        private const int MaxSheetNameLength = 31;

        public static void BuildExportFile(ModelState modelState, UserPrivileges coreUser)
        {
            BuildExportFile(modelState, coreUser, 0);
        }

        /// <summary>
        /// maxRowsPerReport above 0 writes that many rows of each report at most (0: all rows).
        /// </summary>
        public static void BuildExportFile(ModelState modelState, UserPrivileges coreUser, int maxRowsPerReport)
        {
            List<Report> reports = ResolveReports(modelState);
            object recordGuid = modelState.HashTable[Generator.RecordGuidModelKey];
            var searchGroup = modelState.HashTable[Generator.SearchGroupModelKey] as Unique.Utilities.Search.Group;

            var document = new Document();
            foreach (Report report in reports)
            {
                DataSet data = Generator.LoadData(report, recordGuid, searchGroup, maxRowsPerReport);
                WriteSheet(document, SheetName(document, report), data.Tables[0]);
            }

            using (var stream = new MemoryStream())
            {
                document.Save(stream);
                modelState.HashTable[FileBytesModelKey] = stream.ToArray();
            }
            modelState.HashTable[FileNameModelKey] = FileName(reports);
        }

        private static List<Report> ResolveReports(ModelState modelState)
        {
            var reports = new List<Report>();
            var reportList = modelState.HashTable[ReportListModelKey] as IEnumerable;
            var keyList = modelState.HashTable[ReportKeyListModelKey] as IEnumerable;
            if (reportList != null && !(reportList is string))
            {
                foreach (object item in reportList)
                    reports.Add(Generator.ResolveReport(item, null));
            }
            else if (keyList != null && !(keyList is string))
            {
                foreach (object key in keyList)
                    reports.Add(Generator.ResolveReport(null, key));
            }
            else
            {
                reports.Add(Generator.ResolveReport(modelState.HashTable[Generator.ReportModelKey], modelState.HashTable[Generator.ReportKeyModelKey]));
            }

            if (!reports.Any())
                throw new ApplicationException("No reports were selected for the export file.");
            return reports;
        }

        private static void WriteSheet(Document document, string sheetName, DataTable table)
        {
            WorkSheet sheet = document.AddSheet(sheetName, null);
            sheet.AddRow();
            foreach (DataColumn column in table.Columns)
                sheet.AddCell(column.Caption, CellStyles.Header);
            sheet.FinishRow();

            foreach (DataRow row in table.Rows)
            {
                sheet.AddRow();
                foreach (DataColumn column in table.Columns)
                    ExportCell.DoExport(sheet, new ExportDataRowColumn(row, column), null);
                sheet.FinishRow();
            }
        }

        /// <summary>
        /// The report's caption (or key) as Excel takes a sheet name: the characters it refuses
        /// replaced, at most 31 characters, numbered when the workbook has the name already.
        /// </summary>
        private static string SheetName(Document document, Report report)
        {
            string name = !string.IsNullOrEmpty(report.Caption) ? report.Caption : (report.Key ?? string.Empty);
            foreach (char refused in new[] { ':', '\\', '/', '?', '*', '[', ']' })
                name = name.Replace(refused, '_');
            if (name.Length > MaxSheetNameLength)
                name = name.Substring(0, MaxSheetNameLength);

            string candidate = name;
            int number = 1;
            while (string.IsNullOrEmpty(candidate) || document.WorkSheets.Any(s => string.Equals(s.Name, candidate, StringComparison.OrdinalIgnoreCase)))
            {
                number++;
                string suffix = " (" + number.ToString() + ")";
                candidate = (name.Length + suffix.Length > MaxSheetNameLength ? name.Substring(0, MaxSheetNameLength - suffix.Length) : name) + suffix;
            }
            return candidate;
        }

        /// <summary>The single report's caption, or "Custom Reports" for a group, as a file name.</summary>
        private static string FileName(List<Report> reports)
        {
            string name = reports.Count == 1 && !string.IsNullOrEmpty(reports[0].Caption) ? reports[0].Caption : "Custom Reports";
            foreach (char refused in Path.GetInvalidFileNameChars())
                name = name.Replace(refused, '_');
            return name + FileExtension;
        }
    }
}
