/*
 * Decides whether two section rows hold identical values in every column, key included, and
 * returns false at the first column that differs.
 */
namespace Unique.DTO.Table.BillingReportConfigurationSection
{
	public class Compare
	{
		/// <summary>
		/// Both arguments must be non-null, since each check reads their properties. Strings
		/// compare ordinally, with a null matching only a null. Nullable columns match when both
		/// are null or both hold equal values.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if(first.GUID != second.GUID)
				return false;
			if(first.ReportConfigurationGUID != second.ReportConfigurationGUID)
				return false;
			if( !(first.Position == second.Position))
				return false;
			if( !(first.ElementType == second.ElementType))
				return false;
			if( ((int?)first.ElementDataField) != ((int?)second.ElementDataField))
				return false;
			if(first.Text != second.Text)
				return false;
			if( !(first.TextAndDataOutputOption == second.TextAndDataOutputOption))
				return false;
			if(first.FontName != second.FontName)
				return false;
			if( ((float?)first.FontSize) != ((float?)second.FontSize))
				return false;
			if( ((int?)first.FontStyle) != ((int?)second.FontStyle))
				return false;
			if(first.BeginIncludeDate != second.BeginIncludeDate)
				return false;
			if(first.EndIncludeDate != second.EndIncludeDate)
				return false;
			if(first.IncludeForBillingCycleGUID != second.IncludeForBillingCycleGUID)
				return false;
			return true;
		}
	}
}
