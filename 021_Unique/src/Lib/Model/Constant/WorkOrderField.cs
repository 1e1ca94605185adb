/*
 * Holds the name WorkOrderField and eight field names, kept both in the ordered Fields array and
 * as Field constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class WorkOrderField
    {
        public const string TableName = "WorkOrderField";
        public static readonly string[] Fields = new[] { "GUID", "OrderGUID", "Table_Name", "Standard_Field_Name", "Value", "ExtendedValue", "IsOptional", "IsComponent" };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string OrderGUID = "OrderGUID";
            /// <summary>
            /// Spelled Table_Name here, while WorkOrderDataField uses db_Table_Name. The two
            /// strings are distinct, and nothing here maps one to the other.
            /// </summary>
            public const string Table_Name = "Table_Name";
            public const string Standard_Field_Name = "Standard_Field_Name";
            public const string Value = "Value";
            public const string ExtendedValue = "ExtendedValue";
            public const string IsOptional = "IsOptional";
            public const string IsComponent = "IsComponent";
        }
    }
}
