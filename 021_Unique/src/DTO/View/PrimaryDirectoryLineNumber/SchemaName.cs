/*
 * Returns the PrimaryDirectoryLineNumber view name and column names. Each method qualifies its
 * column with "PrimaryDirectoryLineNumber." only on a true flag.
 */
namespace Unique.DTO.View.PrimaryDirectoryLineNumber {

    /// <summary>
    /// 屬性資料行名稱
    /// </summary>
    public class SchemaName {
        /// <summary>
        /// 資料表或檢視表名稱
        /// </summary>
        public string TableOrViewName() {
            return "PrimaryDirectoryLineNumber";
        }

        /// <summary>
        /// GUID
        /// </summary>
        public string FnGUID(bool includeTableName = false) {
            string xstrName  = "GUID";
            if (includeTableName) {
                // For example, FnGUID(true) returns "PrimaryDirectoryLineNumber.GUID", which is
                // distinct from the same column qualified for PrimaryDirectoryLineListing.
                xstrName = "PrimaryDirectoryLineNumber." + xstrName;
            }

            return xstrName;
        }

        /// <summary>
        /// Directory Number
        /// </summary>
        public string FnDirectoryNumber(bool includeTableName = false) {
            string xstrName  = "Directory_Number";
            if (includeTableName) {
                xstrName = "PrimaryDirectoryLineNumber." + xstrName;
            }

            return xstrName;
        }


    }
}
