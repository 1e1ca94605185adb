namespace Unique.DTO.View.RecordLockList {
    using Unique.CoreBase.DTO;
    using Unique.Utilities.DTO.Reflection;
    using Unique.Lib.NPoco;

    /// <summary>
    /// 資料表結構
    /// </summary>
    public class SchemaDef {
        /// <summary>
        /// 資料表或檢視表名稱
        /// </summary>
        public const string TableOrViewName = "RecordLockList";

            /// <summary>
        /// GUID
        /// </summary>
        public const string FdGUID = "GUID";

            /// <summary>
        /// Display or Table Name
        /// </summary>
        public const string FdDisplayorTableName = "Display_or_Table_Name";

            /// <summary>
        /// User GUID
        /// </summary>
        public const string FdUserGUID = "UserGUID";

            /// <summary>
        /// User Name
        /// </summary>
        public const string FdUserName = "User_Name";

            /// <summary>
        /// First Name
        /// </summary>
        public const string FdFirstName = "First_Name";

            /// <summary>
        /// Last Name
        /// </summary>
        public const string FdLastName = "Last_Name";

            /// <summary>
        /// Open Date
        /// </summary>
        public const string FdOpenDate = "Open_Date";

            /// <summary>
        /// Open Time
        /// </summary>
        public const string FdOpenTime = "Open_Time";


    }
}
