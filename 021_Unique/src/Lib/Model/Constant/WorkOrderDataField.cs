/*
 * Records the name WorkOrderDataField in TableName and its eighteen field names twice: once as the
 * Fields array and once as constants in the nested Field class, both in the same order. Callers
 * can take the whole list from Fields or a single name from Field, so a name added or renamed in
 * one place must change in the other too.
 */
namespace Unique.Lib.Model.Constant
{
    public static class WorkOrderDataField
    {
        public const string TableName = "WorkOrderDataField";
        /// <summary>
        /// A single shared array: readonly stops the reference being reassigned, not its elements
        /// being written, so any caller that overwrites an entry changes it for all users.
        /// </summary>
        public static readonly string[] Fields = new[] { "GUID", "OrderGUID", "OrderWorkCenterGUID", "FieldGUID", "FieldPosition", "DisplayName", "db_Table_Name", "Standard_Field_Name", "Value", "ExtendedValue", "IsOptional", "IsComponent", "Mask", "Minimum_Length", "Maximum_Length", "Is_Drop_Down", "Is_Currency", "Custom_Field_Help" };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string OrderGUID = "OrderGUID";
            public const string OrderWorkCenterGUID = "OrderWorkCenterGUID";
            public const string FieldGUID = "FieldGUID";
            public const string FieldPosition = "FieldPosition";
            public const string DisplayName = "DisplayName";
            public const string db_Table_Name = "db_Table_Name";
            public const string Standard_Field_Name = "Standard_Field_Name";
            public const string Value = "Value";
            public const string ExtendedValue = "ExtendedValue";
            public const string IsOptional = "IsOptional";
            public const string IsComponent = "IsComponent";
            public const string Mask = "Mask";
            public const string Minimum_Length = "Minimum_Length";
            public const string Maximum_Length = "Maximum_Length";
            public const string Is_Drop_Down = "Is_Drop_Down";
            public const string Is_Currency = "Is_Currency";
            public const string Custom_Field_Help = "Custom_Field_Help";
        }
    }
}
