/*
 * Names a four-column table with no GUID column that joins a VirtualButtonGUID to a CodeGUID with
 * activator and indicator columns.
 */
namespace Unique.Lib.Model.Constant; 

public static class SetTypeVirtualButtonFeature {
    #region Constants

    public const string TableName = "SetTypeVirtualButtonFeature";

    public static class Field {
        public const string VirtualButtonGUID = "VirtualButtonGUID";
        /// <summary>
        /// The value is "CodeGUID" in upper case, while the SetTypeGroupAllowed classes use
        /// "CodeGuid"; ordinal string comparison treats the two as different.
        /// </summary>
        public const string CodeGUID = "CodeGUID";
        public const string Allow_As_Activator = "Allow_As_Activator";
        public const string Allow_As_Indicator = "Allow_As_Indicator";
    }

    public static readonly string[] Fields = {
        Field.VirtualButtonGUID,
        Field.CodeGUID,
        Field.Allow_As_Activator,
        Field.Allow_As_Indicator
    };

    #endregion
}
