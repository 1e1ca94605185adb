/*
 * Compares two RMSubscribers rows field by field and returns false at the first Guid that differs.
 */
namespace Unique.DTO.Table.RMSubscribers
{
    public class Compare
    {
        /// <summary>
        /// If either argument is null, reading its GUID throws NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if (first.GUID != second.GUID)
				return false;
			else if (first.RMGuid != second.RMGuid)
				return false;
			else if (first.SubscriberGUID != second.SubscriberGUID)
				return false;
			else
				return true;
		}
    }
}
