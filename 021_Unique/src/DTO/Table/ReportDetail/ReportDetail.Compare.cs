/*
 * Decides whether two ReportDetail rows hold identical values. It checks GUID, then the four
 * string columns, and stops at the first difference.
 */
namespace Unique.DTO.Table.ReportDetail
{
    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			// String != compares contents ordinally and case-sensitively, so "a" and "A" differ; a
			// null argument throws here.
			if (first.GUID != second.GUID)
				return false;
			else if (first.ReportName != second.ReportName)
				return false;
			else if (first.SqlBody != second.SqlBody)
				return false;
			else if (first.SqlSelect != second.SqlSelect)
				return false;
			else if (first.ColumnDefs != second.ColumnDefs)
				return false;
			else
				return true;
		}
    }
}
