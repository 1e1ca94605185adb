

/*
 * Decides whether two button rows are identical by comparing all six mapped columns, including
 * ButtonNumber and the Unassigned flag, returning false at the first mismatch; status text
 * compares case-sensitively.
 */
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.CiscoButton
{
	public class Compare
	{
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if (first.GUID != second.GUID) return false;
			if (first.ButtonNumber != second.ButtonNumber) return false;
			if (first.CiscoPhoneGUID != second.CiscoPhoneGUID) return false;
			if (first.CiscoDirectoryGUID != second.CiscoDirectoryGUID) return false;
			if (first.LineRegistrationStatus != second.LineRegistrationStatus) return false;
			if (first.Unassigned != second.Unassigned) return false;
			
			return true;
		}
	}
}
