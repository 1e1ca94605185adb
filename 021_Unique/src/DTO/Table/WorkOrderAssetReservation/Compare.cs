
/*
 * Decides whether two WorkOrderAssetReservation records hold the same values by checking all five
 * properties, key columns first.
 */
namespace Unique.DTO.Table.WorkOrderAssetReservation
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
        /// <returns>True:相同, False:不相同</returns>
        public static bool IsMatch(DTOBasic first ,DTOBasic second)
        {
            // The two key columns are compared before the other fields.
            if (first.WorkOrderGUID != second.WorkOrderGUID)
            {
                return false;
            }

            if (first.AssetGUID != second.AssetGUID)
            {
                return false;
            }

            if (first.AssetType != second.AssetType)
            {
                return false;
            }

            if (first.TempReservation != second.TempReservation)
            {
                return false;
            }

            // DateTime equality compares ticks only, so two times with equal ticks but a different
            // Kind still count as equal.
            if (first.ReservedTime != second.ReservedTime)
            {
                return false;
            }

            // Reached only when all five checks pass.
            return true;
        }            
        
    }
}
