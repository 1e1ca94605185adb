/*
 * Returns the RecordLockList view name and its eight column names. Each Fn method qualifies its
 * literal with "RecordLockList." only when includeTableName is true. The literals must stay equal
 * to SchemaDef and to the DTOBasic attributes.
 */
namespace Unique.DTO.View.RecordLockList {

    /// <summary>
    /// 屬性資料行名稱
    /// </summary>
    public class SchemaName {
        /// <summary>
        /// 資料表或檢視表名稱
        /// </summary>
        public string TableOrViewName() {
            return "RecordLockList";
        }

        /// <summary>
        /// GUID
        /// </summary>
        public string FnGUID(bool includeTableName = false) {
            // Example: FnGUID(true) gives "RecordLockList.GUID", and FnGUID() gives "GUID".
            string xstrName  = "GUID";
            if (includeTableName) {
                xstrName = "RecordLockList." + xstrName;
            }

            return xstrName;
        }

        /// <summary>
        /// Display or Table Name
        /// </summary>
        public string FnDisplayorTableName(bool includeTableName = false) {
            // Returns "Display_or_Table_Name" with a lower-case "or"; identifiers that are
            // compared case-sensitively need this exact text.
            string xstrName  = "Display_or_Table_Name";
            if (includeTableName) {
                xstrName = "RecordLockList." + xstrName;
            }

            return xstrName;
        }

        /// <summary>
        /// User GUID
        /// </summary>
        public string FnUserGUID(bool includeTableName = false) {
            // UserGUID has no underscores, although the neighbouring User_Name does.
            string xstrName  = "UserGUID";
            if (includeTableName) {
                xstrName = "RecordLockList." + xstrName;
            }

            return xstrName;
        }

        /// <summary>
        /// User Name
        /// </summary>
        public string FnUserName(bool includeTableName = false) {
            // User_Name, First_Name and Last_Name also exist in
            // PreventiveMaintenanceJobSubscribers, so qualify them whenever both views are used
            // together.
            string xstrName  = "User_Name";
            if (includeTableName) {
                xstrName = "RecordLockList." + xstrName;
            }

            return xstrName;
        }

        /// <summary>
        /// First Name
        /// </summary>
        public string FnFirstName(bool includeTableName = false) {
            string xstrName  = "First_Name";
            if (includeTableName) {
                xstrName = "RecordLockList." + xstrName;
            }

            return xstrName;
        }

        /// <summary>
        /// Last Name
        /// </summary>
        public string FnLastName(bool includeTableName = false) {
            string xstrName  = "Last_Name";
            if (includeTableName) {
                xstrName = "RecordLockList." + xstrName;
            }

            return xstrName;
        }

        /// <summary>
        /// Open Date
        /// </summary>
        public string FnOpenDate(bool includeTableName = false) {
            // Open_Date and Open_Time are separate columns; the qualified form is
            // "RecordLockList.Open_Date".
            string xstrName  = "Open_Date";
            if (includeTableName) {
                xstrName = "RecordLockList." + xstrName;
            }

            return xstrName;
        }

        /// <summary>
        /// Open Time
        /// </summary>
        public string FnOpenTime(bool includeTableName = false) {
            // Last Fn method of the class; like the others, it is unqualified by default.
            string xstrName  = "Open_Time";
            if (includeTableName) {
                xstrName = "RecordLockList." + xstrName;
            }

            return xstrName;
        }


    }
}
