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

        /// <summary>
        /// The first sub-model (searched depth first through the models' ModelList) whose DataSet
        /// holds the table; Nothing when none does, unless throwIfMissing.
        /// </summary>
        public static ModelState GetSubModelByTable(ModelState modelState, string tableName, bool throwIfMissing)
        {
            ModelState found = FindSubModelByTable(modelState, tableName);
            if (found == null && throwIfMissing)
            {
                throw new System.ApplicationException("No loaded data holds the table " + tableName + ".");
            }
            return found;
        }

        private static ModelState FindSubModelByTable(ModelState modelState, string tableName)
        {
            if (modelState == null || !modelState.HasModelList()) return null;
            foreach (object item in modelState.ModelList())
            {
                ModelState child = item as ModelState;
                if (child == null) continue;
                var ds = child.HashTable["DataSet"] as DataSet;
                if (ds != null && ds.Tables.Contains(tableName)) return child;
                ModelState deeper = FindSubModelByTable(child, tableName);
                if (deeper != null) return deeper;
            }
            return null;
        }
    }
}
