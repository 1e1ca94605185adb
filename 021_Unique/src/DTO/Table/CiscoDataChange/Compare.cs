/*
 * Compares two Cisco_Data_Change rows across all seven mapped properties and returns false at the
 * first that differs.
 */
namespace Unique.DTO.Table.CiscoDataChange
{
    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
            {
                return false;
            }

            if (first.SwitchGuid != second.SwitchGuid)
            {
                return false;
            }

            // DateTime inequality compares ticks only and ignores Kind, so a UTC and a local value
            // with equal ticks count as the same.
            if (first.LastUpdateDate != second.LastUpdateDate)
            {
                return false;
            }

            // The id fields are strings, so a null and an empty string are treated as different.
            if (first.QueueId != second.QueueId)
            {
                return false;
            }

            if (first.FirstChangeId != second.FirstChangeId)
            {
                return false;
            }

            if (first.LastChangeId != second.LastChangeId)
            {
                return false;
            }

            if (first.NextStartChangeId != second.NextStartChangeId)
            {
                return false;
            }

            return true;
        }
    }
}
