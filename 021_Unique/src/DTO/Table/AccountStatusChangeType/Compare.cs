/*
 * Two account status change rows match only when GUID and status-change text are both ordinally
 * equal.
 */
using System;

namespace Unique.DTO.Table.AccountStatusChangeType
{
    public class Compare
    {
		public static Boolean IsMatch(DTOBasic first, DTOBasic second)
        {
			if (first.GUID != second.GUID) return false;
			 if (first.StatusChangeType != second.StatusChangeType) return false;
            return true;
        }
    }
}
