
/*
 * Decides whether two WorkFlowWorkCenterAssociation records hold the same values by comparing all
 * six of their mapped properties.
 */
namespace Unique.DTO.Table.WorkFlowWorkCenterAssociation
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
            // Stops at the first mismatch. OptionalStop is nullable, so null matches only null,
            // and a null argument throws when its GUID is read.
            if (first.GUID != second.GUID) return false; if (first.WorkFlowGUID != second.WorkFlowGUID) return false; if (first.WorkCenterGUID != second.WorkCenterGUID) return false; if (first.TimeFrame != second.TimeFrame) return false; if (first.OptionalStop != second.OptionalStop) return false; if (first.PositionInTimeFrame != second.PositionInTimeFrame) return false; return true;
        }            
        
    }
}
