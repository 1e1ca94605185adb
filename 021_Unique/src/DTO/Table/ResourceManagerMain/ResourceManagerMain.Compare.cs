/*
 * Returns true only when two ResourceManagerMain rows share GUID, ResourceManager and JobTitle,
 * with strings compared case-sensitively.
 */
namespace Unique.DTO.Table.ResourceManagerMain
{
    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if (first.GUID != second.GUID)
				return false;
			else if (first.ResourceManager != second.ResourceManager)
				return false;
			else if (first.JobTitle != second.JobTitle)
				return false;
			else
				return true;
		}
    }
}
