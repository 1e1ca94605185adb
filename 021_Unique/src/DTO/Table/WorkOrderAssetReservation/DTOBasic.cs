/*
 * Holds one asset reservation row keyed by the WorkOrderGUID and AssetGUID pair. Unlike the other
 * rows here, it does not implement GUIDField and has no GUID property. TempReservation is a plain
 * bool and ReservedTime a plain DateTime, so a new instance starts at false and DateTime.MinValue
 * instead of null.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO;

using Unique.Lib.NPoco;

namespace Unique.DTO.Table.WorkOrderAssetReservation
{
    /// <summary>
    /// 資料結構Metadata定義
    /// </summary>
    [Serializable]    
    [TableOrView("WorkOrderAssetReservation")]
    [TableName("WorkOrderAssetReservation")]
    [Unique.Lib.NPoco.PrimaryKey("AssetGUID,WorkOrderGUID")]            
    [ExplicitColumns]
    public class DTOBasic : IDTOBase
    {    
        /// <summary>
        /// 欄位名稱:WorkOrderGUID, 說明:工單GUID
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("WorkOrderGUID")]
        [Unique.Lib.NPoco.Column("WorkOrderGUID")]
        public Guid WorkOrderGUID { get; set; }

        /// <summary>
        /// 欄位名稱:AssetGUID, 說明:資產GUID
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("AssetGUID")]
        [Unique.Lib.NPoco.Column("AssetGUID")]
        public Guid AssetGUID { get; set; }

        /// <summary>
        /// 欄位名稱:AssetType, 說明:Ex: Vehicle、Equipment
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("AssetType")]
        [Unique.Lib.NPoco.Column("AssetType")]
        public string AssetType { get; set; }

        /// <summary>
        /// 欄位名稱:TempReservation, 說明:是否為暫存, 設定此欄位後系統會刪除目前工單所有暫存註記
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("TempReservation")]
        [Unique.Lib.NPoco.Column("TempReservation")]
        public bool TempReservation { get; set; }

        /// <summary>
        /// 欄位名稱:ReservedTime, 說明:預約時間
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("ReservedTime")]
        [Unique.Lib.NPoco.Column("ReservedTime")]
        public DateTime ReservedTime { get; set; }

        /// <summary>
        /// 複製
        /// </summary>
        /// <returns></returns>
        public DTOBasic Copy()
        {
            // Makes a shallow copy. The only reference-typed property is an immutable string, so
            // edits to the copy never reach the original.
            return (DTOBasic)this.MemberwiseClone();
        }
    }
}
