// This file is generated from the table database
namespace Unique.DTO.Table.SystemRelatedRecord
{
    public class Compare
    {

        /// <summary>
        /// Compares only the two key columns, so a match means the same link.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {

            if( first.ParentRecordGUID != second.ParentRecordGUID) return false;
            if( first.ChildRecordGUID != second.ChildRecordGUID) return false;
            return true;
        }
    }
}
