/*
 * Decides whether two ConnectionGroupRun rows hold identical values by comparing the key and all
 * five data columns of DTOBasic.
 */
using Unique.DTO.Table.ConnectionGroupRun;
using System;

namespace Unique.DTO.Table.ConnectionGroupRun
{
    public class Compare
    {

        public static Boolean IsMatch(DTOBasic first, DTOBasic second)
        {
            // The checks stop at the first field that differs, and both arguments must be
            // non-null. The identifier uses C# string equality, which is case-sensitive and treats
            // two nulls as equal.
            if (first.GUID != second.GUID)
                return false;
            else if (first.ConnectionGroupGUID != second.ConnectionGroupGUID)
                return false;
            else if (first.ConnectionGroupRunNumber != second.ConnectionGroupRunNumber)
                return false;
            else if (first.ConnectionGroupRunIdentifier != second.ConnectionGroupRunIdentifier)
                return false;
            else if (first.StartPathNumber != second.StartPathNumber)
                return false;
            else if (first.EndPathNumber != second.EndPathNumber)
                return false;
            else
                return true;

        }
    }
}
