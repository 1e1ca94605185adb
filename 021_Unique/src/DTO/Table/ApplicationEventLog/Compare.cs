/*
 * Decides whether two ApplicationEventLog rows hold equal values across all nine mapped
 * properties, returning false at the first that differs. Strings compare ordinally and
 * case-sensitively, and two null strings count as equal.
 */
namespace Unique.DTO.Table.ApplicationEventLog
{
    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
                return false;
            if (first.ApplicationName != second.ApplicationName)
                return false;
            // DateTime inequality compares ticks only and ignores Kind.
            if (first.LogDateandTime != second.LogDateandTime)
                return false;
            if (first.Message != second.Message)
                return false;
            if (first.Description != second.Description)
                return false;
            if (first.LocationIdentifier != second.LocationIdentifier)
                return false;
            if (first.AdditionalInformation != second.AdditionalInformation)
                return false;
            if (first.ErrorDetail != second.ErrorDetail)
                return false;
            // LogLevel is a byte, so this is a plain numeric comparison.
            if (first.LogLevel != second.LogLevel)
                return false;
            return true;
        }
    }
}
