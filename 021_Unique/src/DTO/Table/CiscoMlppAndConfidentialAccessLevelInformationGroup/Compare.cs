
// 単一表ユーティリティクラスを合成した DTO ソースです

namespace Unique.DTO.Table.CiscoMlppAndConfidentialAccessLevelInformationGroup
{
   public class Compare
    {
        /// <summary>
        /// Compares all seven properties and returns false at the first mismatch. Nullable fields
        /// compare as lifted values: null equals null, but null differs from Guid.Empty or 0, so a
        /// null MlppDomainGuid does not match Guid.Empty. A null argument throws.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
			if (first.GUID != second.GUID)
				return false;
			if (first.CiscoPhoneGuid != second.CiscoPhoneGuid)
				return false;
			if (first.MlppDomainGuid != second.MlppDomainGuid)
				return false;
			if (first.MlppIndicationGuid != second.MlppIndicationGuid)
				return false;
			if (first.MlppPreemptionGuid != second.MlppPreemptionGuid)
				return false;
			if (first.ConfidentialAccessMode != second.ConfidentialAccessMode)
				return false;
			if (first.ConfidentialAccessLevelGuid != second.ConfidentialAccessLevelGuid)
				return false;
            return true;  
        }
    }    // end of Compare
}
