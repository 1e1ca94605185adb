
// 単一表ユーティリティクラスを合成した DTO ソースです

namespace Unique.DTO.Table.CiscoGatewayUnitData
{
   public class Compare
    {
        /// <summary>
        /// Compares the properties in declaration order and returns false at the first difference.
        /// Strings are compared by ordinal value, so null and "" differ, and a null SubUnitIndex
        /// equals only another null. If either argument is null, a NullReferenceException is
        /// thrown.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
			if (first.GUID != second.GUID)
				return false;
			if (first.CiscoGatewayGuid != second.CiscoGatewayGuid)
				return false;
			if (first.UnitIndex != second.UnitIndex)
				return false;
			if (first.UnitProductName != second.UnitProductName)
				return false;
			if (first.SubUnitIndex != second.SubUnitIndex)
				return false;
			if (first.SubunitProductName != second.SubunitProductName)
				return false;
			if (first.SubunitBeginningPort != second.SubunitBeginningPort)
				return false;
            return true;  
        }
    }    // end of Compare
}
