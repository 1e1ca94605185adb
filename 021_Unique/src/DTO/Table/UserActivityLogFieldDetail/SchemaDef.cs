#pragma warning disable 1591

namespace Unique.DTO.Table.UserActivityLogFieldDetail 
{
    /* 
       HomeMade Class Generator.
       This auto-generated class is a wrapper for provide field name without hardcoded it.
    */
    public class SchemaDef
    {
        /// <summary>
        /// Each constant must match the database column name. Underscored names such as "Old_Value"
        /// lose the underscore in the constant name, e.g. FdOldValue. Consts are copied into
        /// callers, so a change needs callers rebuilt.
        /// </summary>
        public const string TableOrViewName = "UserActivityLogFieldDetail";
        public const string FdGUID = "GUID";
        public const string FdUserActivityLogGUID = "UserActivityLogGUID";
        public const string FdUserActivityLogPrimaryRecordGUID = "UserActivityLogPrimaryRecordGUID";
        public const string FdRecordGUID = "RecordGUID";
        public const string FdFieldCustomizationGUID = "FieldCustomizationGUID";
        public const string FdOldValue = "Old_Value";
        public const string FdNewValue = "New_Value";
        public const string FdOldObject = "Old_Object";
    }

}
