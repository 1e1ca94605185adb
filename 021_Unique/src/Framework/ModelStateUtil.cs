using System.Data;
using Unique.Utilities;

namespace Unique.Framework
{
    /// <summary>Reads the data a ModelState carries under "DataSet".</summary>
    public static class ModelStateUtil
    {
        /// <summary>
        /// The table of the model's DataSet named tableName, or its first table when no name is
        /// given; Nothing when the model holds no DataSet or no such table.
        /// </summary>
        public static DataTable GetDataTableFromModelState(ModelState modelState, string tableName = null)
        {
            var ds = modelState?.HashTable["DataSet"] as DataSet;
            if (ds == null || ds.Tables.Count == 0) return null;
            if (string.IsNullOrEmpty(tableName)) return ds.Tables[0];
            return ds.Tables.Contains(tableName) ? ds.Tables[tableName] : null;
        }
    }
}
