namespace Unique.DTO.Table.WorkOrderCategory
{
    /// <summary>
    /// 資料結構定義
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// 資料結構(檢視, 資料表)名稱
        /// </summary>
        public  const string TableOrViewName = "WorkOrderCategory";

        /// <summary>
        /// 欄位:GUID, 資料型態:uniqueidentifier(36)
        /// </summary>
        public  const string FdGUID = "GUID";

        /// <summary>
        /// 欄位:Work_Order_Category, 資料型態:varchar(50)
        /// </summary>
        public  const string FdWorkOrderCategory = "Work_Order_Category";
    }

    /// <summary>
    /// 資料結構Metadata定義
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// 資料結構(檢視, 資料表)名稱
        /// </summary>
        public string TableOrViewName()
        {
            // Must equal SchemaDef.TableOrViewName and the TableName attribute on DTOBasic.
            // Nothing ties these copies together.
            return "WorkOrderCategory";
        }

        /// <summary>
        /// 欄位名稱:GUID, 資料型態:uniqueidentifier(36), 欄位說明:GUID
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string columnName = "GUID";

            if (includeTableName)
            {
                // With includeTableName true this yields "WorkOrderCategory.GUID". No brackets or
                // quoting are added, so the text goes into SQL as is.
                columnName = "WorkOrderCategory" + "."+columnName;
            }

            return columnName;
        }

        /// <summary>
        /// 欄位名稱:Work_Order_Category, 資料型態:varchar(50), 欄位說明:工單類型
        /// </summary>
        public string FnWorkOrderCategory(bool includeTableName = false)
        {
            // The column keeps its underscores while the property is WorkOrderCategory, so SQL
            // text must use this name.
            string columnName = "Work_Order_Category";

            if (includeTableName)
            {
                columnName = "WorkOrderCategory" + "."+columnName;
            }

            return columnName;
        }
    }
}
