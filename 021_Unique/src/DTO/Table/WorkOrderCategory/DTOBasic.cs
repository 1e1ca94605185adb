/*
 * Holds one WorkOrderCategory row. Its key is the category string, stored in the
 * Work_Order_Category column and exposed as the WorkOrderCategory property. GUID satisfies
 * GUIDField but is not part of the key.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO;

using Unique.Lib.NPoco;

namespace Unique.DTO.Table.WorkOrderCategory
{
    /// <summary>
    /// 資料結構Metadata定義
    /// </summary>
    [Serializable]    
    [TableOrView("WorkOrderCategory")]
    [TableName("WorkOrderCategory")]
    [Unique.Lib.NPoco.PrimaryKey("Work_Order_Category")]            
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
        /// 欄位名稱:Work_Order_Category, 說明:工單類型
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("Work_Order_Category")]
        [Unique.Lib.NPoco.Column("Work_Order_Category")]
        public string WorkOrderCategory { get; set; }

        /// <summary>
        /// 複製
        /// </summary>
        /// <returns></returns>
        public DTOBasic Copy()
        {
            // Makes a shallow copy. Both properties are a value type or an immutable string, so
            // the copy is independent.
            return (DTOBasic)this.MemberwiseClone();
        }
    }
}
