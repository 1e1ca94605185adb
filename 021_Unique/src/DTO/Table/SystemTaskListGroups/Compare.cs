// This file is generated from the table database
namespace Unique.DTO.Table.SystemTaskListGroups
{
    public class Compare
    {

        /// <summary>
        /// Returns true when GUID and name are equal. The name comparison is ordinal and
        /// case-sensitive.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {

            if( first.GUID != second.GUID) return false;
            if( first.TaskGroupName != second.TaskGroupName) return false;
            return true;
        }
    }
}
