
// 単一表ユーティリティクラスを合成した DTO ソースです

namespace Unique.DTO.Table.CiscoLocation
{
   public class Compare
    {
        /// <summary>
        /// Returns true only when GUID, SwitchGUID and Location all match. Location is compared
        /// case-sensitively, and a null argument throws.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
			if (first.GUID != second.GUID)
				return false;
			if (first.SwitchGUID != second.SwitchGUID)
				return false;
			if (first.Location != second.Location)
				return false;
            return true;  
        }
    }    // end of Compare
}
