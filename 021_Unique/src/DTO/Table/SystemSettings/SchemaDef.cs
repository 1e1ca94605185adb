// This file is generated from the table database
namespace Unique.DTO.Table.SystemSettings
{
    /// <summary>
    /// Column-name constants for SystemSettings. Because they are const, they are compiled into
    /// callers, which must be rebuilt after a rename. Underscored column names map to property
    /// names without underscores, for example "Min_Number_Value" is MinNumberValue, and SQL must
    /// use the column name.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Gets a field string.  For use with Field Lookup FindXXX subs "SystemSettings"
        /// </summary>
        public const string TableOrViewName = "SystemSettings";

        /// <summary>
        /// Gets a field string.  For use with Field Lookup FindXXX subs "GUID"
        /// </summary>
        public const string FdGUID = "GUID";

        /// <summary>
        /// Gets a field string.  For use with Field Lookup FindXXX subs "Setting_Name"
        /// </summary>
        public const string FdSettingName = "Setting_Name";

        /// <summary>
        /// Gets a field string.  For use with Field Lookup FindXXX subs "Setting_Value"
        /// </summary>
        public const string FdSettingValue = "Setting_Value";

        /// <summary>
        /// Gets a field string.  For use with Field Lookup FindXXX subs "Category"
        /// </summary>
        public const string FdCategory = "Category";

        /// <summary>
        /// Gets a field string.  For use with Field Lookup FindXXX subs "System_Setting_Description"
        /// </summary>
        public const string FdSystemSettingDescription = "System_Setting_Description";

        /// <summary>
        /// Gets a field string.  For use with Field Lookup FindXXX subs "Data_Type"
        /// </summary>
        public const string FdDataType = "Data_Type";

        /// <summary>
        /// Gets a field string.  For use with Field Lookup FindXXX subs "Min_Number_Value"
        /// </summary>
        public const string FdMinNumberValue = "Min_Number_Value";

        /// <summary>
        /// Gets a field string.  For use with Field Lookup FindXXX subs "Max_Number_Value"
        /// </summary>
        public const string FdMaxNumberValue = "Max_Number_Value";
    }
}
