/*
 * Names the WorkOrderAssetReservation table and its five columns in two forms. SchemaDef holds
 * constants for places that need a compile-time string, and SchemaName has methods that return the
 * same names at run time, optionally qualified with the table name. Each SchemaName method repeats
 * the table name as its own literal instead of reading SchemaDef.TableOrViewName. Renaming the
 * table therefore means editing the constant and every method.
 */
namespace Unique.DTO.Table.WorkOrderAssetReservation
{
    /// <summary>
    /// 資料結構定義
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// 資料結構(檢視, 資料表)名稱
        /// </summary>
        public  const string TableOrViewName = "WorkOrderAssetReservation";

        /// <summary>
        /// 欄位:WorkOrderGUID, 資料型態:uniqueidentifier(36)
        /// </summary>
        public  const string FdWorkOrderGUID = "WorkOrderGUID";

        /// <summary>
        /// 欄位:AssetGUID, 資料型態:uniqueidentifier(36)
        /// </summary>
        public  const string FdAssetGUID = "AssetGUID";

        /// <summary>
        /// 欄位:AssetType, 資料型態:varchar(50)
        /// </summary>
        public  const string FdAssetType = "AssetType";

        /// <summary>
        /// 欄位:TempReservation, 資料型態:bit(1)
        /// </summary>
        public  const string FdTempReservation = "TempReservation";

        /// <summary>
        /// 欄位:ReservedTime, 資料型態:datetime(8)
        /// </summary>
        public  const string FdReservedTime = "ReservedTime";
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
            // Must match SchemaDef.TableOrViewName and the literal used in each column method
            // below.
            return "WorkOrderAssetReservation";
        }

        /// <summary>
        /// 欄位名稱:WorkOrderGUID, 資料型態:uniqueidentifier(36), 欄位說明:工單GUID
        /// </summary>
        public string FnWorkOrderGUID(bool includeTableName = false)
        {
            // The bare column name is what callers get when includeTableName is left at its
            // default of false, so FnWorkOrderGUID() returns "WorkOrderGUID".
            string columnName = "WorkOrderGUID";

            // Qualification happens only on request, so the same name works both in single-table
            // statements and where columns need the table prefix.
            if (includeTableName)
            {
                // Prefixes the table name and a dot, with no brackets or quotes.
                // FnWorkOrderGUID(true) returns "WorkOrderAssetReservation.WorkOrderGUID".
                columnName = "WorkOrderAssetReservation" + "."+columnName;
            }

            return columnName;
        }

        /// <summary>
        /// 欄位名稱:AssetGUID, 資料型態:uniqueidentifier(36), 欄位說明:資產GUID
        /// </summary>
        public string FnAssetGUID(bool includeTableName = false)
        {
            string columnName = "AssetGUID";

            if (includeTableName)
            {
                columnName = "WorkOrderAssetReservation" + "."+columnName;
            }

            return columnName;
        }

        /// <summary>
        /// 欄位名稱:AssetType, 資料型態:varchar(50), 欄位說明:Ex: Vehicle、Equipment
        /// </summary>
        public string FnAssetType(bool includeTableName = false)
        {
            // FnAssetType() returns "AssetType", and FnAssetType(true) returns
            // "WorkOrderAssetReservation.AssetType".
            string columnName = "AssetType";

            if (includeTableName)
            {
                columnName = "WorkOrderAssetReservation" + "."+columnName;
            }

            return columnName;
        }

        /// <summary>
        /// 欄位名稱:TempReservation, 資料型態:bit(1), 欄位說明:是否為暫存, 設定此欄位後系統會刪除目前工單所有暫存註記
        /// </summary>
        public string FnTempReservation(bool includeTableName = false)
        {
            // FnTempReservation(true) yields "WorkOrderAssetReservation.TempReservation".
            string columnName = "TempReservation";

            if (includeTableName)
            {
                columnName = "WorkOrderAssetReservation" + "."+columnName;
            }

            return columnName;
        }

        /// <summary>
        /// 欄位名稱:ReservedTime, 資料型態:datetime(8), 欄位說明:預約時間
        /// </summary>
        public string FnReservedTime(bool includeTableName = false)
        {
            // The string matches SchemaDef.FdReservedTime and the Column attributes on
            // DTOBasic.ReservedTime, so all three must change together.
            string columnName = "ReservedTime";

            if (includeTableName)
            {
                columnName = "WorkOrderAssetReservation" + "."+columnName;
            }

            // Never returns null. The result is always either the bare name or the table-qualified
            // name.
            return columnName;
        }
    }
}
