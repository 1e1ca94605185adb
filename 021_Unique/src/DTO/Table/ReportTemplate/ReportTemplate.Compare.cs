/*
 * Decides whether two ReportTemplate rows are equal in all seven columns, returning false at the
 * first mismatch.
 */
namespace Unique.DTO.Table.ReportTemplate
{
    public class Compare
    {
        /// <summary>
        /// Strings compare by case-sensitive value, and the Guid and byte compare by value; a null
        /// argument throws NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if (first.GUID != second.GUID)
				return false;
			else if (first.ReportName != second.ReportName)
				return false;
			else if (first.HeadingText != second.HeadingText)
				return false;
			else if (first.PrimaryActionKey != second.PrimaryActionKey)
				return false;
			else if (first.MenuKey != second.MenuKey)
				return false;
			else if (first.ViewKey != second.ViewKey)
				return false;
			else if (first.ReportType != second.ReportType)
				return false;
			else
				return true;
		}
    }
}
