/*
 * Decides whether two ReportTemplateBand rows agree on ten of their eleven columns.
 * InitialLoadModel is not checked, so rows that differ only in it count as a match.
 */
namespace Unique.DTO.Table.ReportTemplateBand
{
    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			// Nullable Guids compare as equal when both are null and unequal when only one is;
			// strings compare by case-sensitive value.
			if (first.GUID != second.GUID)
				return false;
			else if (first.ReportTemplateGUID != second.ReportTemplateGUID)
				return false;
			else if (first.BandIndex != second.BandIndex)
				return false;
			else if (first.BandCaption != second.BandCaption)
				return false;
			else if (first.ParentBandGUID != second.ParentBandGUID)
				return false;
			else if (first.ActionKey != second.ActionKey)
				return false;
			else if (first.TableName != second.TableName)
				return false;
			else if (first.SearchText != second.SearchText)
				return false;
			else if (first.SortOrder != second.SortOrder)
				return false;
			else if (first.SearchByChildBand != second.SearchByChildBand)
				return false;
			else
				return true;
		}
    }
}
