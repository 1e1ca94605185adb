namespace Unique.DTO.Table.WorkFlowWorkCenterAttachmentDef
{
    /// <summary>
    /// 資料結構定義
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// 資料結構(檢視, 資料表)名稱
        /// </summary>
        public  const string TableOrViewName = "WorkFlowWorkCenterAttachmentDef";

        /// <summary>
        /// 欄位:GUID, 資料型態:uniqueidentifier(36)
        /// </summary>
        public  const string FdGUID = "GUID";

        /// <summary>
        /// 欄位:WorkFlowWorkCenterAssocGUID, 資料型態:uniqueidentifier(36)
        /// </summary>
        public  const string FdWorkFlowWorkCenterAssocGUID = "WorkFlowWorkCenterAssocGUID";

        /// <summary>
        /// 欄位:SchemaKey, 資料型態:varchar(50)
        /// </summary>
        public  const string FdSchemaKey = "SchemaKey";

        /// <summary>
        /// 欄位:Caption, 資料型態:nvarchar(100)
        /// </summary>
        public  const string FdCaption = "Caption";

        /// <summary>
        /// 欄位:Require, 資料型態:bit(1)
        /// </summary>
        public  const string FdRequire = "Require";

        /// <summary>
        /// 欄位:Available, 資料型態:bit(1)
        /// </summary>
        public  const string FdAvailable = "Available";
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
            // Must match SchemaDef.TableOrViewName and the TableName attribute on DTOBasic. The
            // three copies are kept in step by hand.
            return "WorkFlowWorkCenterAttachmentDef";
        }

        /// <summary>
        /// 欄位名稱:GUID, 資料型態:uniqueidentifier(36), 欄位說明:GUID
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string columnName = "GUID";

            if (includeTableName)
            {
                // FnGUID(true) returns "WorkFlowWorkCenterAttachmentDef.GUID". The prefix keeps
                // GUID unambiguous in joins, since the association tables also have a GUID column.
                columnName = "WorkFlowWorkCenterAttachmentDef" + "."+columnName;
            }

            return columnName;
        }

        /// <summary>
        /// 欄位名稱:WorkFlowWorkCenterAssocGUID, 資料型態:uniqueidentifier(36), 欄位說明:工作中心站點 GUID
        /// </summary>
        public string FnWorkFlowWorkCenterAssocGUID(bool includeTableName = false)
        {
            // Part of the three-column primary key, together with GUID and SchemaKey.
            string columnName = "WorkFlowWorkCenterAssocGUID";

            if (includeTableName)
            {
                columnName = "WorkFlowWorkCenterAttachmentDef" + "."+columnName;
            }

            return columnName;
        }

        /// <summary>
        /// 欄位名稱:SchemaKey, 資料型態:varchar(50), 欄位說明:如 ExternalSystemCustomData.Id, ExternalSystemCustomData.value, ExternalSystemCustomData.guid 依此類推
        /// </summary>
        public string FnSchemaKey(bool includeTableName = false)
        {
            // SchemaKey is a varchar(50) key column. The dotted keys it holds must fit in 50
            // characters, and Compare matches them exactly, case included.
            string columnName = "SchemaKey";

            if (includeTableName)
            {
                columnName = "WorkFlowWorkCenterAttachmentDef" + "."+columnName;
            }

            return columnName;
        }

        /// <summary>
        /// 欄位名稱:Caption, 資料型態:nvarchar(100), 欄位說明:外掛表單的標題
        /// </summary>
        public string FnCaption(bool includeTableName = false)
        {
            // Caption is nvarchar, unlike SchemaKey, so it can hold any Unicode text up to 100
            // characters.
            string columnName = "Caption";

            if (includeTableName)
            {
                columnName = "WorkFlowWorkCenterAttachmentDef" + "."+columnName;
            }

            return columnName;
        }

        /// <summary>
        /// 欄位名稱:Require, 資料型態:bit(1), 欄位說明:是否必填
        /// </summary>
        public string FnRequire(bool includeTableName = false)
        {
            // Require and Available are nullable bits. DTOBasic keeps them as bool?, so null stays
            // distinct from false.
            string columnName = "Require";

            if (includeTableName)
            {
                columnName = "WorkFlowWorkCenterAttachmentDef" + "."+columnName;
            }

            return columnName;
        }

        /// <summary>
        /// 欄位名稱:Available, 資料型態:bit(1), 欄位說明:此欄位是否要設定在客戶端, (Voice APP, Work APP)。
        /// </summary>
        public string FnAvailable(bool includeTableName = false)
        {
            string columnName = "Available";

            if (includeTableName)
            {
                columnName = "WorkFlowWorkCenterAttachmentDef" + "."+columnName;
            }

            return columnName;
        }
    }
}
