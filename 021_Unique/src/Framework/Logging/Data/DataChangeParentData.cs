/*
 * Pairs a DataRow with an included or excluded flag, which the three factory methods set. GetValue
 * reads a field so that rows marked deleted still return their data.
 */
using System.Data;

namespace Unique.Framework.Logging.Data
{
    public class DataChangeParentData
    {
        public DataRow DataRow { get; set; }
        public bool Included { get; set; }

        public static DataChangeParentData NewIncluded(DataRow drData)
        {
            return NewInstance(drData, true);
        }
        public static DataChangeParentData NewExcluded(DataRow drData)
        {
            return NewInstance(drData, false);
        }
        public static DataChangeParentData NewInstance(DataRow drData, bool p_included)
        {
            DataChangeParentData newInst = new DataChangeParentData();
            newInst.DataRow = drData;
            newInst.Included = p_included;
            return newInst;
        }

        public object GetValue(string fieldName)
        {
            // A deleted DataRow throws when its current version is read, so the Original version
            // is used for deleted rows.
            if (DataRow.RowState == DataRowState.Deleted)
            {
                return DataRow[fieldName, DataRowVersion.Original];
            }
            else
            {
                return DataRow[fieldName];
            }
        }
    }
}
