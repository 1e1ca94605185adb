// This file is generated from the table database
namespace Unique.DTO.Table.SystemSettingFeature
{
    /// <summary>
    /// Column-name constants for SystemSettingFeature. The const values are compiled into callers,
    /// so a rename needs them rebuilt. Property names drop the underscores but keep the lower-case
    /// "for", so "Required_Value_for_Feature" is RequiredValueforFeature.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Gets a field string.  For use with Field Lookup FindXXX subs "SystemSettingFeature"
        /// </summary>
        public const string TableOrViewName = "SystemSettingFeature";

        /// <summary>
        /// Gets a field string.  For use with Field Lookup FindXXX subs "GUID"
        /// </summary>
        public const string FdGUID = "GUID";

        /// <summary>
        /// Gets a field string.  For use with Field Lookup FindXXX subs "Feature_Related_Setting"
        /// </summary>
        public const string FdFeatureRelatedSetting = "Feature_Related_Setting";

        /// <summary>
        /// Gets a field string.  For use with Field Lookup FindXXX subs "Feature_Name"
        /// </summary>
        public const string FdFeatureName = "Feature_Name";

        /// <summary>
        /// Gets a field string.  For use with Field Lookup FindXXX subs "Required_Value_for_Feature"
        /// </summary>
        public const string FdRequiredValueforFeature = "Required_Value_for_Feature";

        /// <summary>
        /// Gets a field string.  For use with Field Lookup FindXXX subs "Suggested_Value_for_Feature"
        /// </summary>
        public const string FdSuggestedValueforFeature = "Suggested_Value_for_Feature";

        /// <summary>
        /// Gets a field string.  For use with Field Lookup FindXXX subs "Reason_Included_for_Feature"
        /// </summary>
        public const string FdReasonIncludedforFeature = "Reason_Included_for_Feature";
    }
}
