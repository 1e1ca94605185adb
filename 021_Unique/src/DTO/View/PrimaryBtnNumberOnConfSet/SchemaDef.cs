namespace Unique.DTO.View.PrimaryBtnNumberOnConfSet {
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
        public const string TableOrViewName = "PrimaryBtnNumberOnConfSet";

            /// <summary>
        /// Set GUID
        /// </summary>
        public const string FdSetGUID = "SetGUID";

            /// <summary>
        /// Possible Button Number
        /// </summary>
        public const string FdPossibleButtonNumber = "Possible_Button_Number";

            /// <summary>
        /// Primary Number Button
        /// </summary>
        public const string FdPrimaryNumberButton = "Primary_Number_Button";

            /// <summary>
        /// Button Number
        /// </summary>
        public const string FdButtonNumber = "Button_Number";

            /// <summary>
        /// Button Channel
        /// </summary>
        public const string FdButtonChannel = "Button_Channel";


    }
}
