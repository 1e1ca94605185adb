// This file is generated from the table database
namespace Unique.DTO.Table.SystemUserMonitor
{
    public class Compare
    {

        /// <summary>
        /// Compares the six data columns and returns false at the first difference. VersionStamp is
        /// not checked, so rows that differ only in it still match. LastActivityTime compares ticks
        /// and ignores DateTimeKind.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {

            if( first.GUID != second.GUID) return false;
            if( first.WindowGUID != second.WindowGUID) return false;
            if( first.RecordType != second.RecordType) return false;
            if( first.LookupKey != second.LookupKey) return false;
            if( first.FieldName != second.FieldName) return false;
            if( first.LastActivityTime != second.LastActivityTime) return false;
            return true;
        }
    }
}
