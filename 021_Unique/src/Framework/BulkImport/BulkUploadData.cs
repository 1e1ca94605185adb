using System;
using System.Collections.Generic;
using System.Data;
using Newtonsoft.Json;
using Unique.Utilities;

namespace Unique.Framework.BulkImport
{
    /// <summary>
    /// One bulk upload as the client sends it to the server ("BulkImportRecord.INSERT", under
    /// "CustomDTOValue"), batch after batch: the project it fills, where the rows come from (a
    /// sheet of a file, or a report and its search), the template (as JSON), the settings the user
    /// edited for the import and the rows of the current batch. The server hands the object back
    /// in the model state, with a progress note for the next batch.
    /// </summary>
    [Serializable]
    public class BulkUploadData
    {
        /// <summary>The bulk import project the rows are uploaded to.</summary>
        public Unique.DTO.Table.BulkImportProject.DTOBasic Project { get; set; }

        /// <summary>The file whose rows are uploaded (an upload from a file).</summary>
        public string FileName { get; set; }

        /// <summary>The zero-based sheet of FileName.</summary>
        public short SheetNumber { get; set; }

        /// <summary>The report whose rows are uploaded (an upload from a report).</summary>
        public string ReportKey { get; set; }

        /// <summary>The menu of the report.</summary>
        public string MenuKey { get; set; }

        /// <summary>The search that picks the report's rows.</summary>
        public string SearchText { get; set; }

        /// <summary>True when the rows come from a report.</summary>
        public bool IsFromReport { get { return !string.IsNullOrEmpty(ReportKey); } }

        /// <summary>True when the rows come from a sheet of a file.</summary>
        public bool IsFromFile { get { return !IsFromReport && !string.IsNullOrEmpty(FileName); } }

        /// <summary>The template the user chose, as JSON (see SetTemplate).</summary>
        public string TemplateJson { get; set; }

        /// <summary>The rows of the current batch: each row's cells joined by tabs (XLSXReader.ReadRow).</summary>
        public List<string> Row { get; set; }

        /// <summary>A note the server adds to the progress shown for the next batch.</summary>
        public string AddedProgressMessage { get; set; }

        /// <summary>The import-specific settings the user edited (copies of the settings' tables).</summary>
        public DataSet Settings { get; set; }

        /// <summary>A new upload to the project from the source the user chose.</summary>
        public static BulkUploadData StartNew(Unique.DTO.Table.BulkImportProject.DTOBasic project, DataImportSourceHelper source)
        {
            var data = new BulkUploadData { Project = project, Row = new List<string>(), AddedProgressMessage = string.Empty };
            if (source != null)
            {
                data.FileName = source.FileName;
                data.SheetNumber = source.SheetNumber;
                data.ReportKey = source.ReportKey;
                data.MenuKey = source.MenuKey;
                data.SearchText = source.SearchText;
                data.SetTemplate(source.ImportTemplate);
            }
            return data;
        }

        /// <summary>Keeps the template the user chose as JSON (Nothing: none).</summary>
        public void SetTemplate(object template)
        {
            TemplateJson = template == null ? null : JsonConvert.SerializeObject(template);
        }

        /// <summary>
        /// Keeps the import-specific settings: a copy of every table of the model's DataSet and of
        /// its sub-models' DataSets (the first table of a name wins). Nothing keeps none.
        /// </summary>
        public void SetDTOFromModel(ModelState model)
        {
            if (model == null)
            {
                Settings = null;
                return;
            }
            var settings = new DataSet("Settings");
            AddTables(settings, model);
            Settings = settings;
        }

        private static void AddTables(DataSet settings, ModelState model)
        {
            var ds = model.HashTable["DataSet"] as DataSet;
            if (ds != null)
            {
                foreach (DataTable table in ds.Tables)
                {
                    if (!settings.Tables.Contains(table.TableName)) settings.Tables.Add(table.Copy());
                }
            }
            if (!model.HasModelList()) return;
            foreach (object item in model.ModelList())
            {
                var child = item as ModelState;
                if (child != null) AddTables(settings, child);
            }
        }
    }
}
