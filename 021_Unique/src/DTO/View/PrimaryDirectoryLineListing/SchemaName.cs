/*
 * Gives the PrimaryDirectoryLineListing view name and its two column names as strings. The view
 * prefix is added only when includeTableName is true, and the default is false.
 */
namespace Unique.DTO.View.PrimaryDirectoryLineListing {

    /// <summary>
    /// 屬性資料行名稱
    /// </summary>
    public class SchemaName {
        /// <summary>
        /// 資料表或檢視表名稱
        /// </summary>
        public string TableOrViewName() {
            return "PrimaryDirectoryLineListing";
        }

        /// <summary>
        /// GUID
        /// </summary>
        public string FnGUID(bool includeTableName = false) {
            string xstrName  = "GUID";
            if (includeTableName) {
                // Worked example: FnDirectoryNumber(true) gives
                // "PrimaryDirectoryLineListing.Directory_Number", while FnGUID() gives "GUID".
                xstrName = "PrimaryDirectoryLineListing." + xstrName;
            }

            return xstrName;
        }

        /// <summary>
        /// Directory Number
        /// </summary>
        public string FnDirectoryNumber(bool includeTableName = false) {
            string xstrName  = "Directory_Number";
            if (includeTableName) {
                xstrName = "PrimaryDirectoryLineListing." + xstrName;
            }

            return xstrName;
        }


    }
}
