using System;
using System.Data;

namespace Unique.Framework.BulkImport
{
    /// <summary>
    /// What a bulk import reads into: the reference data of the records it fills (a DataSet whose
    /// first table's visible columns are the system fields a sheet column can go to) and the
    /// local file that keeps the user's import templates and files for this kind of import.
    /// The import window fills in the source the user chose (a sheet of a file, or a report and
    /// its search) and the template, then asks for the upload to start (StartUpload) or gives up
    /// (CancelUpload).
    /// </summary>
    public class DataImportSourceHelper
    {
        /// <summary>The reference data: its first table's columns are the fields offered.</summary>
        public DataSet Template { get; set; }

        /// <summary>The name of the local JSON file with the templates and files used.</summary>
        public string ConfigFileName { get; set; }

        /// <summary>The file whose rows are imported (an import from a file).</summary>
        public string FileName { get; set; }

        /// <summary>The zero-based sheet of FileName that is imported.</summary>
        public short SheetNumber { get; set; }

        /// <summary>The report whose rows are imported (an import from a report).</summary>
        public string ReportKey { get; set; }

        /// <summary>The menu the report belongs to.</summary>
        public string MenuKey { get; set; }

        /// <summary>The search that picks the report's rows.</summary>
        public string SearchText { get; set; }

        /// <summary>
        /// The template the user chose: how the source's columns go to the system fields, the
        /// translations and masks (the import window's template model; the upload keeps it as JSON).
        /// </summary>
        public object ImportTemplate { get; set; }

        /// <summary>Raised when the user has chosen the source and template and starts the upload.</summary>
        public event EventHandler StartUpload;

        /// <summary>Raised when the user gives up the import before or during the upload.</summary>
        public event EventHandler CancelUpload;

        /// <summary>Raises StartUpload.</summary>
        public void RequestStartUpload()
        {
            StartUpload?.Invoke(this, EventArgs.Empty);
        }

        /// <summary>Raises CancelUpload.</summary>
        public void RequestCancelUpload()
        {
            CancelUpload?.Invoke(this, EventArgs.Empty);
        }
    }
}
