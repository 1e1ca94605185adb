

/*
 * Decides whether two rows are identical by comparing key, switch GUID and operation text,
 * returning false at the first difference.
 */
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.CiscoCertificateOperation
{
	public class Compare
	{
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if (first.GUID != second.GUID) return false;
			if (first.SwitchGUID != second.SwitchGUID) return false;
			if (first.CertificateOperation != second.CertificateOperation) return false;
			
			return true;
		}
	}
}
