// This file is generated from the table database
namespace Unique.DTO.Table.SystemRelatedRecord
{
    /// <summary>
    /// Returns the table and column names from instance methods; Query passes this type to
    /// InstanceTableQuery as a type argument.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "SystemRelatedRecord";
        }

        public string FnParentRecordGUID(bool includeTableName = false)
        {
            string columnName = "ParentRecordGUID";
            // When true, the name is qualified with the table name and a dot, so
            // FnParentRecordGUID(true) gives "SystemRelatedRecord.ParentRecordGUID". Neither part
            // is quoted.
            if (includeTableName)
            {
                columnName = "SystemRelatedRecord." + columnName;
            }
            return columnName;
        }

        public string FnChildRecordGUID(bool includeTableName = false)
        {
            string columnName = "ChildRecordGUID";
            if (includeTableName)
            {
                columnName = "SystemRelatedRecord." + columnName;
            }
            return columnName;
        }
    }
}
