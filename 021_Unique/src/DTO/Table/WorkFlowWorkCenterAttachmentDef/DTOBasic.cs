/*
 * Holds one attachment-definition row, mapped through both the Reflection and the NPoco attribute
 * sets. Its key has three columns: GUID, WorkFlowWorkCenterAssocGUID and SchemaKey. Each is marked
 * PrimaryKey on its property and listed in the class-level string. Unlike the association rows,
 * GUID here is itself part of the key. Require and Available are bool?, so each can be true, false
 * or null.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO;

using Unique.Lib.NPoco;

namespace Unique.DTO.Table.WorkFlowWorkCenterAttachmentDef
{
    /// <summary>
    /// 資料結構Metadata定義
    /// </summary>
    [Serializable]    
    [TableOrView("WorkFlowWorkCenterAttachmentDef")]
    [TableName("WorkFlowWorkCenterAttachmentDef")]
    [Unique.Lib.NPoco.PrimaryKey("GUID,SchemaKey,WorkFlowWorkCenterAssocGUID")]            
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {    
        /// <summary>
        /// 欄位名稱:GUID, 說明:GUID
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }

        /// <summary>
        /// 欄位名稱:WorkFlowWorkCenterAssocGUID, 說明:工作中心站點 GUID
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("WorkFlowWorkCenterAssocGUID")]
        [Unique.Lib.NPoco.Column("WorkFlowWorkCenterAssocGUID")]
        public Guid WorkFlowWorkCenterAssocGUID { get; set; }

        /// <summary>
        /// 欄位名稱:SchemaKey, 說明:如 ExternalSystemCustomData.Id, ExternalSystemCustomData.value, ExternalSystemCustomData.guid 依此類推
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("SchemaKey")]
        [Unique.Lib.NPoco.Column("SchemaKey")]
        public string SchemaKey { get; set; }

        /// <summary>
        /// 欄位名稱:Caption, 說明:外掛表單的標題
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Caption")]
        [Unique.Lib.NPoco.Column("Caption")]
        public string Caption { get; set; }

        /// <summary>
        /// 欄位名稱:Require, 說明:是否必填
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Require")]
        [Unique.Lib.NPoco.Column("Require")]
        public bool? Require { get; set; }

        /// <summary>
        /// 欄位名稱:Available, 說明:此欄位是否要設定在客戶端, (Voice APP, Work APP)。
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Available")]
        [Unique.Lib.NPoco.Column("Available")]
        public bool? Available { get; set; }

        /// <summary>
        /// 複製
        /// </summary>
        /// <returns></returns>
        public DTOBasic Copy()
        {
            // Makes a shallow copy. The strings are immutable and the rest are value types, so the
            // copy and the original never share changeable state.
            return (DTOBasic)this.MemberwiseClone();
        }
    }
}
