// MetaGenerated
using Unique.Meta;
using Unique.DTO.NonTable;
namespace Unique.DTO.Table.WorkPackageFields
{
    /// <summary>
    /// Returns WorkPackageFields column names, either bare or prefixed with "WorkPackageFields."
    /// when includeTableName is true. The names match the Column attributes on DTOBasic, and this
    /// class is the type argument that Query.GetHelper passes to InstanceTableQuery.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Return the name of the table on view
        /// </summary>
        public string TableOrViewName()
        {
            // This literal is repeated in the prefix of every Fn method, so the table name lives
            // in more than one place.
            return "WorkPackageFields";
        }
        public string FnGUID(bool includeTableName = false)
        {
            // FnGUID() gives "GUID"; FnGUID(true) gives "WorkPackageFields.GUID".
            var val = "GUID";
            if (includeTableName)
                val = "WorkPackageFields" + "." + val;
            return val;
        }
        public string FnWorkOrderPackageGUID(bool includeTableName = false)
        {
            var val = "WorkOrderPackageGUID";
            if (includeTableName)
                val = "WorkPackageFields" + "." + val;
            return val;
        }
        public string FnDisplayName(bool includeTableName = false)
        {
            // The column name keeps its underscore while the matching DTOBasic property,
            // DisplayName, does not; FnDisplayName(true) gives "WorkPackageFields.Display_Name".
            var val = "Display_Name";
            if (includeTableName)
                val = "WorkPackageFields" + "." + val;
            return val;
        }
        public string FnFieldName(bool includeTableName = false)
        {
            var val = "Field_Name";
            if (includeTableName)
                val = "WorkPackageFields" + "." + val;
            return val;
        }
        public string FnCustomFieldName(bool includeTableName = false)
        {
            var val = "Custom_Field_Name";
            if (includeTableName)
                val = "WorkPackageFields" + "." + val;
            return val;
        }
        public string FnValue(bool includeTableName = false)
        {
            // The name is returned unquoted even when qualified, giving "WorkPackageFields.Value".
            var val = "Value";
            if (includeTableName)
                val = "WorkPackageFields" + "." + val;
            return val;
        }
        public string FnExtendedValue(bool includeTableName = false)
        {
            var val = "ExtendedValue";
            if (includeTableName)
                val = "WorkPackageFields" + "." + val;
            return val;
        }
        public string FnEncryptedData(bool includeTableName = false)
        {
            // Names the column behind the byte[] property DTOBasic.EncryptedData, which
            // Compare.IsMatch does not check.
            var val = "EncryptedData";
            if (includeTableName)
                val = "WorkPackageFields" + "." + val;
            return val;
        }
        public string FnRelatedGUID(bool includeTableName = false)
        {
            var val = "RelatedGUID";
            if (includeTableName)
                val = "WorkPackageFields" + "." + val;
            return val;
        }
        public string FnDataType(bool includeTableName = false)
        {
            var val = "DataType";
            if (includeTableName)
                val = "WorkPackageFields" + "." + val;
            return val;
        }
        public string FnWorkFlowCustomFieldGUID(bool includeTableName = false)
        {
            // FnWorkFlowCustomFieldGUID(true) gives "WorkPackageFields.WorkFlowCustomFieldGUID".
            var val = "WorkFlowCustomFieldGUID";
            if (includeTableName)
                val = "WorkPackageFields" + "." + val;
            return val;
        }
    }
}
