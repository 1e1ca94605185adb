/*
 * Tests two ReportTemplateBandField rows for equality across all six columns, stopping at the
 * first difference.
 */
namespace Unique.DTO.Table.ReportTemplateBandField
{
    public class Compare
    {
        /// <summary>
        /// If either argument is null, the first GUID read throws NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if (first.GUID != second.GUID)
				return false;
			else if (first.ReportTemplateBandGUID != second.ReportTemplateBandGUID)
				return false;
			else if (first.FieldName != second.FieldName)
				return false;
			else if (first.Position != second.Position)
				return false;
			else if (first.Caption != second.Caption)
				return false;
			else if (first.Visible != second.Visible)
				return false;
			else
				return true;
		}
    }
}
