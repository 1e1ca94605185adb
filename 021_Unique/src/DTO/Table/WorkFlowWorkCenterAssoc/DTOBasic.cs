/*
 * Holds one row of WorkFlowWorkCenterAssoc, mapped twice: once through the
 * Unique.Utilities.DTO.Reflection attributes and once through the Unique.Lib.NPoco attributes.
 * Renaming a column therefore means changing both Column attributes on that property. The
 * composite key is named in the class-level PrimaryKey string and again by the per-property
 * PrimaryKey marks on TimeFrame, WorkCenterGUID and WorkFlowGUID, and the two lists have to stay
 * in step. GUID satisfies GUIDField but is not part of that key. TimeFrame and PositionInTimeFrame
 * are bytes, so each holds only 0 to 255.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO;

using Unique.Lib.NPoco;

namespace Unique.DTO.Table.WorkFlowWorkCenterAssoc
{
    /// <summary>
    /// 資料結構Metadata定義
    /// </summary>
    [Serializable]    
    [TableOrView("WorkFlowWorkCenterAssoc")]
    [TableName("WorkFlowWorkCenterAssoc")]
    [Unique.Lib.NPoco.PrimaryKey("TimeFrame,WorkCenterGUID,WorkFlowGUID")]            
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {    
        /// <summary>
        /// 欄位名稱:GUID, 說明:GUID
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }

        /// <summary>
        /// 欄位名稱:WorkFlowGUID, 說明:士點 GUID
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("WorkFlowGUID")]
        [Unique.Lib.NPoco.Column("WorkFlowGUID")]
        public Guid WorkFlowGUID { get; set; }

        /// <summary>
        /// 欄位名稱:WorkCenterGUID, 說明:工作中心 GUID
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("WorkCenterGUID")]
        [Unique.Lib.NPoco.Column("WorkCenterGUID")]
        public Guid WorkCenterGUID { get; set; }

        /// <summary>
        /// 欄位名稱:MetadataKey, 說明:作站點Key
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("MetadataKey")]
        [Unique.Lib.NPoco.Column("MetadataKey")]
        public string MetadataKey { get; set; }

        /// <summary>
        /// 欄位名稱:TimeFrame, 說明:執行順序
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("TimeFrame")]
        [Unique.Lib.NPoco.Column("TimeFrame")]
        public byte TimeFrame { get; set; }

        /// <summary>
        /// 欄位名稱:OptionalStop, 說明:選用站點
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("OptionalStop")]
        [Unique.Lib.NPoco.Column("OptionalStop")]
        public bool? OptionalStop { get; set; }

        /// <summary>
        /// 欄位名稱:PositionInTimeFrame, 說明:同一 Time Frame 中 Order By 順序
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("PositionInTimeFrame")]
        [Unique.Lib.NPoco.Column("PositionInTimeFrame")]
        public byte PositionInTimeFrame { get; set; }

        /// <summary>
        /// 複製
        /// </summary>
        /// <returns></returns>
        public DTOBasic Copy()
        {
            // Makes a shallow copy. Every property is a value type, a nullable value type or an
            // immutable string, so setting a property on the copy never changes the original.
            return (DTOBasic)this.MemberwiseClone();
        }
    }
}
