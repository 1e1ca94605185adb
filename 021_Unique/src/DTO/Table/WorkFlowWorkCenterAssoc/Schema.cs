namespace Unique.DTO.Table.WorkFlowWorkCenterAssoc
{
    /// <summary>
    /// 資料結構定義
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// 資料結構(檢視, 資料表)名稱
        /// </summary>
        public  const string TableOrViewName = "WorkFlowWorkCenterAssoc";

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
        /// 欄位:MetadataKey, 資料型態:varchar(200)
        /// </summary>
        public  const string FdMetadataKey = "MetadataKey";

        /// <summary>
        /// 欄位:TimeFrame, 資料型態:tinyint(1)
        /// </summary>
        public  const string FdTimeFrame = "TimeFrame";

        /// <summary>
        /// 欄位:OptionalStop, 資料型態:bit(1)
        /// </summary>
        public  const string FdOptionalStop = "OptionalStop";

        /// <summary>
        /// 欄位:PositionInTimeFrame, 資料型態:tinyint(1)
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
            // Unlike WorkFlowWorkCenterAssociation, this table names its columns TimeFrame and
            // OptionalStop without underscores, and it adds MetadataKey. The Fn methods of the two
            // SchemaName classes are not interchangeable.
            return "WorkFlowWorkCenterAssoc";
        }

        /// <summary>
        /// 欄位名稱:GUID, 資料型態:uniqueidentifier(36), 欄位說明:GUID
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string columnName = "GUID";

            if (includeTableName)
            {
                // FnGUID(true) gives "WorkFlowWorkCenterAssoc.GUID". The prefix is needed when
                // joining tables that also have a GUID column.
                columnName = "WorkFlowWorkCenterAssoc" + "."+columnName;
            }

            return columnName;
        }

        /// <summary>
        /// 欄位名稱:WorkFlowGUID, 資料型態:uniqueidentifier(36), 欄位說明:士點 GUID
        /// </summary>
        public string FnWorkFlowGUID(bool includeTableName = false)
        {
            string columnName = "WorkFlowGUID";

            if (includeTableName)
            {
                columnName = "WorkFlowWorkCenterAssoc" + "."+columnName;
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
                columnName = "WorkFlowWorkCenterAssoc" + "."+columnName;
            }

            return columnName;
        }

        /// <summary>
        /// 欄位名稱:MetadataKey, 資料型態:varchar(200), 欄位說明:作站點Key
        /// </summary>
        public string FnMetadataKey(bool includeTableName = false)
        {
            // MetadataKey is varchar(200) and is not in the primary key on DTOBasic, so that key
            // does not stop two rows from sharing a value.
            string columnName = "MetadataKey";

            if (includeTableName)
            {
                columnName = "WorkFlowWorkCenterAssoc" + "."+columnName;
            }

            return columnName;
        }

        /// <summary>
        /// 欄位名稱:TimeFrame, 資料型態:tinyint(1), 欄位說明:執行順序
        /// </summary>
        public string FnTimeFrame(bool includeTableName = false)
        {
            // The column is tinyint and DTOBasic holds it as a byte, so its range is 0 to 255.
            string columnName = "TimeFrame";

            if (includeTableName)
            {
                columnName = "WorkFlowWorkCenterAssoc" + "."+columnName;
            }

            return columnName;
        }

        /// <summary>
        /// 欄位名稱:OptionalStop, 資料型態:bit(1), 欄位說明:選用站點
        /// </summary>
        public string FnOptionalStop(bool includeTableName = false)
        {
            // This bit column maps to bool? on DTOBasic, so a null here stays null rather than
            // becoming false.
            string columnName = "OptionalStop";

            if (includeTableName)
            {
                columnName = "WorkFlowWorkCenterAssoc" + "."+columnName;
            }

            return columnName;
        }

        /// <summary>
        /// 欄位名稱:PositionInTimeFrame, 資料型態:tinyint(1), 欄位說明:同一 Time Frame 中 Order By 順序
        /// </summary>
        public string FnPositionInTimeFrame(bool includeTableName = false)
        {
            // Also tinyint, range 0 to 255. Example: rows with TimeFrame 1 and positions 0, 1 and
            // 2 sort before any row with TimeFrame 2.
            string columnName = "PositionInTimeFrame";

            if (includeTableName)
            {
                columnName = "WorkFlowWorkCenterAssoc" + "."+columnName;
            }

            return columnName;
        }
    }
}
