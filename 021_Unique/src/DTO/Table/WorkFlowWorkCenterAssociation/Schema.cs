namespace Unique.DTO.Table.WorkFlowWorkCenterAssociation
{
    /// <summary>
    /// 資料結構定義
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// 資料結構(檢視, 資料表)名稱
        /// </summary>
        public  const string TableOrViewName = "WorkFlowWorkCenterAssociation";

        /// <summary>
        /// 欄位:GUID, 資料型態:uniqueidentifier(36)
        /// </summary>
        public  const string FdGUID = "GUID";

        /// <summary>
        /// 欄位:WorkFlowGUID, 資料型態:uniqueidentifier(36)
        /// </summary>
        public  const string FdWorkFlowGUID = "WorkFlowGUID";

        /// <summary>
        /// 欄位:WorkCenterGUID, 資料型態:uniqueidentifier(36)
        /// </summary>
        public  const string FdWorkCenterGUID = "WorkCenterGUID";

        /// <summary>
        /// 欄位:Time_Frame, 資料型態:int(4)
        /// </summary>
        public  const string FdTimeFrame = "Time_Frame";

        /// <summary>
        /// 欄位:Optional_Stop, 資料型態:bit(1)
        /// </summary>
        public  const string FdOptionalStop = "Optional_Stop";

        /// <summary>
        /// 欄位:PositionInTimeFrame, 資料型態:int(4)
        /// </summary>
        public  const string FdPositionInTimeFrame = "PositionInTimeFrame";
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
            // This table and WorkFlowWorkCenterAssoc have near-identical columns under different
            // names: Time_Frame and Optional_Stop here, TimeFrame and OptionalStop there. Use the
            // Fn methods of the matching SchemaName, never the other table's.
            return "WorkFlowWorkCenterAssociation";
        }

        /// <summary>
        /// 欄位名稱:GUID, 資料型態:uniqueidentifier(36), 欄位說明:GUID
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string columnName = "GUID";

            if (includeTableName)
            {
                // FnGUID(true) gives "WorkFlowWorkCenterAssociation.GUID". The prefix is plain
                // text, with no brackets or schema name.
                columnName = "WorkFlowWorkCenterAssociation" + "."+columnName;
            }

            return columnName;
        }

        /// <summary>
        /// 欄位名稱:WorkFlowGUID, 資料型態:uniqueidentifier(36), 欄位說明:士點 GUID
        /// </summary>
        public string FnWorkFlowGUID(bool includeTableName = false)
        {
            // Together with WorkCenterGUID and Time_Frame, this forms the primary key on DTOBasic.
            string columnName = "WorkFlowGUID";

            if (includeTableName)
            {
                columnName = "WorkFlowWorkCenterAssociation" + "."+columnName;
            }

            return columnName;
        }

        /// <summary>
        /// 欄位名稱:WorkCenterGUID, 資料型態:uniqueidentifier(36), 欄位說明:工作中心 GUID
        /// </summary>
        public string FnWorkCenterGUID(bool includeTableName = false)
        {
            string columnName = "WorkCenterGUID";

            if (includeTableName)
            {
                columnName = "WorkFlowWorkCenterAssociation" + "."+columnName;
            }

            return columnName;
        }

        /// <summary>
        /// 欄位名稱:Time_Frame, 資料型態:int(4), 欄位說明:執行順序
        /// </summary>
        public string FnTimeFrame(bool includeTableName = false)
        {
            // The SQL name has an underscore, Time_Frame, while the property is TimeFrame. Queries
            // must use this string.
            string columnName = "Time_Frame";

            if (includeTableName)
            {
                columnName = "WorkFlowWorkCenterAssociation" + "."+columnName;
            }

            return columnName;
        }

        /// <summary>
        /// 欄位名稱:Optional_Stop, 資料型態:bit(1), 欄位說明:選用站點
        /// </summary>
        public string FnOptionalStop(bool includeTableName = false)
        {
            string columnName = "Optional_Stop";

            if (includeTableName)
            {
                columnName = "WorkFlowWorkCenterAssociation" + "."+columnName;
            }

            return columnName;
        }

        /// <summary>
        /// 欄位名稱:PositionInTimeFrame, 資料型態:int(4), 欄位說明:同一 Time Frame 中 Order By 順序
        /// </summary>
        public string FnPositionInTimeFrame(bool includeTableName = false)
        {
            // Example: stops with Time_Frame 2 and positions 0 and 1 sort in that order, after
            // every stop with Time_Frame 1.
            string columnName = "PositionInTimeFrame";

            if (includeTableName)
            {
                columnName = "WorkFlowWorkCenterAssociation" + "."+columnName;
            }

            return columnName;
        }
    }
}
