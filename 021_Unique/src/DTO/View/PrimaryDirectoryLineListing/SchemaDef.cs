namespace Unique.DTO.View.PrimaryDirectoryLineListing {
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
        public const string TableOrViewName = "PrimaryDirectoryLineListing";

            /// <summary>
        /// GUID
        /// </summary>
        public const string FdGUID = "GUID";

            /// <summary>
        /// Directory Number
        /// </summary>
        public const string FdDirectoryNumber = "Directory_Number";


    }
}
