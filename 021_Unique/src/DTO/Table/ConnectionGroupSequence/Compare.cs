/*
 * Tests two ConnectionGroupSequence rows for equal values across the key and all eight other
 * columns, stopping at the first difference.
 */
using Unique.DTO.Table.ConnectionGroupSequence;
using System;

namespace Unique.DTO.Table.ConnectionGroupSequence
{
    public class Compare
    {

        public static Boolean IsMatch(DTOBasic first, DTOBasic second)
        {
            // Both arguments must be non-null. The Guid? and double? fields use lifted comparison:
            // two nulls match, but a null against a value does not. Doubles must be exactly equal,
            // so 1.0 and 1.0000001 count as different.
            if (first.GUID != second.GUID)
                return false;
            else if (first.ConnectionGroupTerminalRunGUID != second.ConnectionGroupTerminalRunGUID)
                return false;
            else if (first.SequenceinRun != second.SequenceinRun)
                return false;
            else if (first.SiteGUID != second.SiteGUID)
                return false;
            else if (first.BuildingGUID != second.BuildingGUID)
                return false;
            else if (first.TerminalGUID != second.TerminalGUID)
                return false;
            else if (first.Latitude != second.Latitude)
                return false;
            else if (first.Longitude != second.Longitude)
                return false;
            else if (first.Elevation != second.Elevation)
                return false;
            else
                return true;

        }
    }
}
