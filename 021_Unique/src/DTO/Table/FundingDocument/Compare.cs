/*
 * Decides whether two FundingDocument rows match by comparing the GUID key and then
 * BillingAccountFundingGUID, both as Guid values.
 */
using Unique.DTO.Table.FundingDocument;


namespace Unique.DTO.Table.FundingDocument
{
	public class Compare
	{
public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            else if (first.BillingAccountFundingGUID != second.BillingAccountFundingGUID) return false;

            else return true;
        }
	}

}
