/*
 * Decides whether two PortImport rows hold the same data by testing all seven properties for
 * equality and stopping at the first difference.
 */
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.PortImport
{
	public class Compare
	{		
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			// Compare the PK first
			if (first.GUID != second.GUID)
				return false;
			if (first.SwitchGUID != second.SwitchGUID)
				return false;
			if (first.PortName != second.PortName)
				return false;
			if (first.CardType != second.CardType)
				return false;
			if (first.CardName != second.CardName)
				return false;
			if (first.StartOption != second.StartOption)
				return false;
			// Two rows that differ only in Status, say 1 and 2, pass every earlier check and fail
			// here.
			if (first.Status != second.Status)
				return false;

			return true;
		}
	}
}
