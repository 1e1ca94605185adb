
/*
 * Decides whether two WorkFlowWorkCenterAttachmentDef records hold the same values by comparing
 * all six of their mapped properties.
 */
namespace Unique.DTO.Table.WorkFlowWorkCenterAttachmentDef
{

    /// <summary>
    /// 比較器
    /// </summary>
    public class Compare
    {
        /// <summary>
        /// 是否相同
        /// </summary>
        /// <param name="first">比較對象1</param>
        /// <param name="second">比較對象2</param>
        /// <returns></returns>
        public static bool IsMatch(DTOBasic first ,DTOBasic second)
        {
            // Returns false at the first difference. SchemaKey and Caption compare as strings by
            // value and case, so "Id" and "id" differ. Require and Available are nullable, so null
            // matches only null.
            if (first.GUID != second.GUID) return false; if (first.WorkFlowWorkCenterAssocGUID != second.WorkFlowWorkCenterAssocGUID) return false; if (first.SchemaKey != second.SchemaKey) return false; if (first.Caption != second.Caption) return false; if (first.Require != second.Require) return false; if (first.Available != second.Available) return false; return true;
        }            
        
    }
}
