
// 単一表ユーティリティクラスを合成した DTO ソースです

namespace Unique.DTO.Table.CiscoKeySize
{
   public class Compare
    {
        /// <summary>
        /// Stops at the first differing field. KeySize is compared as text, so "2048" and " 2048"
        /// do not match. A null argument throws.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
			if (first.GUID != second.GUID)
				return false;
			if (first.SwitchGUID != second.SwitchGUID)
				return false;
			if (first.KeySize != second.KeySize)
				return false;
            return true;  
        }
    }    // end of Compare
}
