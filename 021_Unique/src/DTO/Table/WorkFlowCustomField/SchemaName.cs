/*
 * Gives the WorkFlowCustomField table name and its four column names as strings for building
 * queries, and Query.GetHelper supplies this type to InstanceTableQuery. Each Fn method returns
 * the bare column name unless includeTableName is true. In that case it prefixes the table name
 * and a dot, so FnGroupName(true) gives WorkFlowCustomField.Group_Name. Nothing is quoted.
 */
namespace Unique.DTO.Table.WorkFlowCustomField
{
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "WorkFlowCustomField";
        }

        public string FnGUID(bool includeTableName = false)
        {
            string result = "GUID";
            if (includeTableName) { result = "WorkFlowCustomField." + result; }
            return result;
        }

        public string FnGroupName(bool includeTableName = false)
        {
            string result = "Group_Name";
            if (includeTableName) { result = "WorkFlowCustomField." + result; }
            return result;
        }

        public string FnFieldName(bool includeTableName = false)
        {
            string result = "Field_Name";
            if (includeTableName) { result = "WorkFlowCustomField." + result; }
            return result;
        }

        public string FnFieldType(bool includeTableName = false)
        {
            string result = "Field_Type";
            if (includeTableName) { result = "WorkFlowCustomField." + result; }
            return result;
        }

    }
}
