using System.Data;

namespace Unique.Framework.BulkImport
{
    /// <summary>
    /// What a bulk import reads into: the reference data of the records it fills (a DataSet whose
    /// first table's visible columns are the system fields a sheet column can go to) and the
    /// local file that keeps the user's import templates and files for this kind of import.
    /// </summary>
    public class DataImportSourceHelper
    {
        /// <summary>The reference data: its first table's columns are the fields offered.</summary>
        public DataSet Template { get; set; }

        /// <summary>The name of the local JSON file with the templates and files used.</summary>
        public string ConfigFileName { get; set; }
    }
}
