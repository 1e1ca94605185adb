/*
 * Builds column-name strings for the PrimaryBtnNumberOnConfSet view. Each Fn method returns its
 * literal, prefixed with the view name and a dot only when includeTableName is true. The class
 * holds no state. Its literals duplicate SchemaDef and the DTOBasic attributes and must be kept
 * identical to them.
 */
namespace Unique.DTO.View.PrimaryBtnNumberOnConfSet {

    /// <summary>
    /// 屬性資料行名稱
    /// </summary>
    public class SchemaName {
        /// <summary>
        /// 資料表或檢視表名稱
        /// </summary>
        public string TableOrViewName() {
            return "PrimaryBtnNumberOnConfSet";
        }

        /// <summary>
        /// Set GUID
        /// </summary>
        public string FnSetGUID(bool includeTableName = false) {
            // Example: FnSetGUID(true) returns "PrimaryBtnNumberOnConfSet.SetGUID", and
            // FnSetGUID() returns "SetGUID".
            string xstrName  = "SetGUID";
            if (includeTableName) {
                xstrName = "PrimaryBtnNumberOnConfSet." + xstrName;
            }

            return xstrName;
        }

        /// <summary>
        /// Possible Button Number
        /// </summary>
        public string FnPossibleButtonNumber(bool includeTableName = false) {
            string xstrName  = "Possible_Button_Number";
            if (includeTableName) {
                xstrName = "PrimaryBtnNumberOnConfSet." + xstrName;
            }

            return xstrName;
        }

        /// <summary>
        /// Primary Number Button
        /// </summary>
        public string FnPrimaryNumberButton(bool includeTableName = false) {
            // The column is Primary_Number_Button, whose word order differs from
            // Possible_Button_Number. Copy the exact text rather than following the pattern.
            string xstrName  = "Primary_Number_Button";
            if (includeTableName) {
                xstrName = "PrimaryBtnNumberOnConfSet." + xstrName;
            }

            return xstrName;
        }

        /// <summary>
        /// Button Number
        /// </summary>
        public string FnButtonNumber(bool includeTableName = false) {
            string xstrName  = "Button_Number";
            if (includeTableName) {
                xstrName = "PrimaryBtnNumberOnConfSet." + xstrName;
            }

            return xstrName;
        }

        /// <summary>
        /// Button Channel
        /// </summary>
        public string FnButtonChannel(bool includeTableName = false) {
            string xstrName  = "Button_Channel";
            if (includeTableName) {
                xstrName = "PrimaryBtnNumberOnConfSet." + xstrName;
            }

            return xstrName;
        }


    }
}
