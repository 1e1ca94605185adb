using System;
using System.Collections.Generic;
using System.Linq;
using Newtonsoft.Json.Linq;
using ImportStatus = Unique.DTO.Table.BulkImportFile.ImportStatus;

namespace Unique.Framework.BulkImport.RecordType
{
    /// <summary>
    /// What the save managers of a bulk upload share: a row's status, the row being saved and the
    /// mappings of the template the user chose (BulkUploadData.TemplateJson).
    /// </summary>
    public class BulkUploadManager
    {
        /// <summary>The import status (BulkImportFile.ImportStatus) a row is saved with when it cannot be imported.</summary>
        public enum BulkImportStatusEnum
        {
            Error = ImportStatus.Failed
        }

        /// <summary>
        /// One uploaded row: its cells (the row's text split at tabs), the value of the cell being
        /// saved into a field, and the notes on its fields, which go to the record's
        /// ImportProcessNotes.
        /// </summary>
        public class BulkRowData
        {
            private readonly List<string> m_notes = new List<string>();

            public BulkRowData(string row)
            {
                Cells = (row ?? string.Empty).Split('\t');
            }

            public string[] Cells { get; private set; }

            /// <summary>The (translated) value of the cell that goes to the field being set.</summary>
            public string CellValue { get; set; }

            public bool HasNotes { get { return m_notes.Count > 0; } }

            public void AddToNote(string fieldName, string note)
            {
                m_notes.Add(fieldName + ": " + note);
            }

            public string Notes { get { return string.Join(Environment.NewLine, m_notes); } }
        }

        /// <summary>
        /// One mapping of the template: the column (zero-based) whose cells go to the field
        /// FieldName, and the values the template translates on the way.
        /// </summary>
        public class BulkImportAssociationViewModel
        {
            public int ColumnIndex { get; set; }
            public string FieldName { get; set; }
            public Dictionary<string, string> Translations { get; } = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);

            /// <summary>The cell's value, or the template's translation of it.</summary>
            public string ValueOf(BulkRowData row)
            {
                string cell = ColumnIndex < row.Cells.Length ? row.Cells[ColumnIndex].Trim() : string.Empty;
                string translated;
                return Translations.TryGetValue(cell, out translated) ? translated : cell;
            }

            /// <summary>
            /// The mappings of a template as the bulk import screen keeps it (AssociationList of
            /// ReportField.ColumnIndex to SystemField.FieldName, TranslationList of SourceValue to
            /// TranslatedValue by the same column and field); mappings without a column or field are
            /// skipped.
            /// </summary>
            public static List<BulkImportAssociationViewModel> FromTemplate(string templateJson)
            {
                var result = new List<BulkImportAssociationViewModel>();
                if (string.IsNullOrEmpty(templateJson)) return result;
                JObject template = JObject.Parse(templateJson);
                foreach (JToken item in template["AssociationList"] ?? new JArray())
                {
                    int? column = (int?)item.SelectToken("ReportField.ColumnIndex");
                    string field = (string)item.SelectToken("SystemField.FieldName");
                    if (!column.HasValue || string.IsNullOrEmpty(field)) continue;
                    result.Add(new BulkImportAssociationViewModel { ColumnIndex = column.Value, FieldName = field });
                }
                foreach (JToken item in template["TranslationList"] ?? new JArray())
                {
                    int? column = (int?)item.SelectToken("ReportField.ColumnIndex");
                    string field = (string)item.SelectToken("SystemField.FieldName");
                    string source = (string)item["SourceValue"] ?? string.Empty;
                    foreach (var assoc in result.Where(a => a.ColumnIndex == column && a.FieldName == field))
                    {
                        assoc.Translations[source] = (string)item["TranslatedValue"];
                    }
                }
                return result;
            }
        }
    }
}
