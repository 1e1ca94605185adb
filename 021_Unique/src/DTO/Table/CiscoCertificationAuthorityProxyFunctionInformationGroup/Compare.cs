

/*
 * Decides whether two rows are identical by comparing all eleven mapped columns, returning false
 * at the first mismatch.
 */
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.CiscoCertificationAuthorityProxyFunctionInformationGroup
{
	public class Compare
	{
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if (first.GUID != second.GUID) return false;
			if (first.CiscoPhoneGuid != second.CiscoPhoneGuid) return false;
			if (first.CertificationOperationGuid != second.CertificationOperationGuid) return false;
			// The four optional GUID links compare as Nullable<Guid>: two nulls match, while null
			// against any value, Guid.Empty included, does not.
			if (first.AuthenticationModeGuid != second.AuthenticationModeGuid) return false;
			if (first.AuthenticationString != second.AuthenticationString) return false;
			if (first.KeyOrder != second.KeyOrder) return false;
			if (first.RSAKeySizeGuid != second.RSAKeySizeGuid) return false;
			if (first.ECKeySizeGuid != second.ECKeySizeGuid) return false;
			if (first.OperationCompletesBy != second.OperationCompletesBy) return false;
			if (first.CertificateOperationStatus != second.CertificateOperationStatus) return false;
			// Note and the other text columns compare ordinally and case-sensitively; a null
			// string and an empty one count as different.
			if (first.Note != second.Note) return false;
			
			return true;
		}
	}
}
