
// 単一表ユーティリティクラスを合成した DTO ソースです

namespace Unique.DTO.Table.CiscoMediaResourceGroupList
{
   public class Compare
    {
        /// <summary>
        /// Compares the three properties in order and stops at the first difference.
        /// MediaResourceGroupList is compared as one whole string, case-sensitively. A null
        /// argument throws.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
			if (first.GUID != second.GUID)
				return false;
			if (first.SwitchGUID != second.SwitchGUID)
				return false;
			if (first.MediaResourceGroupList != second.MediaResourceGroupList)
				return false;
            return true;  
        }
    }    // end of Compare
}
