
namespace Unique.DTO.Table.WorkOrderCategory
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
            // Strings are compared ordinally and case-sensitively, and two null categories match.
            // A null argument throws.
            if (first.GUID != second.GUID) return false; if (first.WorkOrderCategory != second.WorkOrderCategory) return false; return true;
        }            
        
    }
}
