
// 単一表ユーティリティクラスを合成した DTO ソースです

namespace Unique.DTO.Table.CiscoGeolocation
{
   public class Compare
    {
        /// <summary>
        /// Returns false at the first property that differs. GeoLocation is compared by ordinal
        /// string value, so a null equals only another null. A null argument throws.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
			if (first.GUID != second.GUID)
				return false;
			if (first.SwitchGUID != second.SwitchGUID)
				return false;
			if (first.GeoLocation != second.GeoLocation)
				return false;
            return true;  
        }
    }    // end of Compare
}
