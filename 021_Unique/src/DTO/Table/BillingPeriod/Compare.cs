/*
 * Checks whether two billing period records hold the same value in every mapped field, returning
 * false at the first difference.
 */
using Unique.Utilities;

namespace Unique.DTO.Table.BillingPeriod
{
    public class Compare
    {
        /// <summary>
        /// The nullable dates and the fiscal year GUID compare equal when both are null. A null
        /// argument throws NullReferenceException.
        /// </summary>
        public static bool IsMatch(Unique.DTO.Table.BillingPeriod.DTOBasic first,
                                   Unique.DTO.Table.BillingPeriod.DTOBasic second)
        {
	        if(first.GUID != second.GUID)
		        return false;
	        if(first.BillingStartDate != second.BillingStartDate)
		        return false;
	        if(first.BillingEndDate != second.BillingEndDate)
		        return false;
	        if(first.FiscalYearGUID != second.FiscalYearGUID)
		        return false;
	        if(first.EmailRequestDate != second.EmailRequestDate)
		        return false;
	        if(first.EmailSentDate != second.EmailSentDate)
		        return false;
            
	        return true;
        }
    }
}
