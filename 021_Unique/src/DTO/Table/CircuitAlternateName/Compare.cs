/*
 * IsMatch compares GUID, CircuitGUID, AlternateName and Description. It includes GUID even though
 * GUID is not part of this table's key.
 */
namespace Unique.DTO.Table.CircuitAlternateName
{
    public class Compare
	{
        public static bool IsMatch(DTOBasic first, DTOBasic second)	{
			if (first.GUID != second.GUID) return false;
			if (first.CircuitGUID != second.CircuitGUID) return false;
			if (first.AlternateName != second.AlternateName) return false;
			if (first.Description != second.Description) return false;
			return true;
		}
    } // Compare
} // namespace
