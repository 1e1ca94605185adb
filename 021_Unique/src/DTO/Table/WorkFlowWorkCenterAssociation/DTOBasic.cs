/*
 * Holds one row of WorkFlowWorkCenterAssociation, mapped through both the
 * Unique.Utilities.DTO.Reflection and the Unique.Lib.NPoco attribute sets. Some column names
 * differ from the property names: TimeFrame reads Time_Frame and OptionalStop reads Optional_Stop.
 * For that reason the class-level PrimaryKey string says "Time_Frame", while the per-property key
 * marks sit on TimeFrame, WorkCenterGUID and WorkFlowGUID. GUID satisfies GUIDField but is outside
 * the key.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO;

using Unique.Lib.NPoco;

namespace Unique.DTO.Table.WorkFlowWorkCenterAssociation
{
    /// <summary>
    /// 資料結構Metadata定義
    /// </summary>
    [Serializable]    
    [TableOrView("WorkFlowWorkCenterAssociation")]
    [TableName("WorkFlowWorkCenterAssociation")]
    [Unique.Lib.NPoco.PrimaryKey("Time_Frame,WorkCenterGUID,WorkFlowGUID")]            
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
        /// 欄位名稱:Time_Frame, 說明:執行順序
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("Time_Frame")]
        [Unique.Lib.NPoco.Column("Time_Frame")]
        public byte TimeFrame { get; set; }

        /// <summary>
        /// 欄位名稱:Optional_Stop, 說明:選用站點
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Optional_Stop")]
        [Unique.Lib.NPoco.Column("Optional_Stop")]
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
            // Makes a shallow copy. All properties are value types or nullable value types, so the
            // copy is fully independent of the original.
            return (DTOBasic)this.MemberwiseClone();
        }
    }
}
