namespace Unique.DTO.Table.WorkFlowTimeFrameAssoc
{
    /// <summary>
    /// 資料結構定義
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// 資料結構(檢視, 資料表)名稱
        /// </summary>
        public  const string TableOrViewName = "WorkFlowTimeFrameAssoc";

        /// <summary>
        /// 欄位:GUID, 資料型態:uniqueidentifier(36)
        /// </summary>
        public  const string FdGUID = "GUID";

        /// <summary>
        /// 欄位:WorkFlowGUID, 資料型態:uniqueidentifier(36)
        /// </summary>
        public  const string FdWorkFlowGUID = "WorkFlowGUID";

        /// <summary>
        /// 欄位:Time_Frame, 資料型態:int(4)
        /// </summary>
        public  const string FdTimeFrame = "Time_Frame";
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
            // This table holds only GUID, WorkFlowGUID and Time_Frame. These names must match the
            // SchemaDef constants above, which are kept separately.
            return "WorkFlowTimeFrameAssoc";
        }

        /// <summary>
        /// 欄位名稱:GUID, 資料型態:uniqueidentifier(36), 欄位說明:GUID
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string columnName = "GUID";

            if (includeTableName)
            {
                columnName = "WorkFlowTimeFrameAssoc" + "."+columnName;
            }

            return columnName;
        }

        /// <summary>
        /// 欄位名稱:WorkFlowGUID, 資料型態:uniqueidentifier(36), 欄位說明:工作站點 GUID
        /// </summary>
        public string FnWorkFlowGUID(bool includeTableName = false)
        {
            string columnName = "WorkFlowGUID";

            if (includeTableName)
            {
                columnName = "WorkFlowTimeFrameAssoc" + "."+columnName;
            }

            return columnName;
        }

        /// <summary>
        /// 欄位名稱:Time_Frame, 資料型態:int(4), 欄位說明:執行順序
        /// </summary>
        public string FnTimeFrame(bool includeTableName = false)
        {
            // Spelled Time_Frame with an underscore, as in WorkFlowWorkCenterAssociation and
            // unlike TimeFrame in WorkFlowWorkCenterAssoc. Joins between these tables need the
            // right spelling on each side.
            string columnName = "Time_Frame";

            if (includeTableName)
            {
                // FnTimeFrame(true) gives "WorkFlowTimeFrameAssoc.Time_Frame", which keeps joined
                // columns apart.
                columnName = "WorkFlowTimeFrameAssoc" + "."+columnName;
            }

            return columnName;
        }
    }
}
