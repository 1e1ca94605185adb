/*
 * Reports whether two ReportDetailTables rows agree on all four columns. It checks the Guids first
 * and the strings by case-sensitive value.
 */
namespace Unique.DTO.Table.ReportDetailTables
{
    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if (first.GUID != second.GUID)
				return false;
			else if (first.ReportDetailGUID != second.ReportDetailGUID)
				return false;
			else if (first.Table != second.Table)
				return false;
			else if (first.DisplayName != second.DisplayName)
				return false;
			else
				return true;
		}
    }
}
