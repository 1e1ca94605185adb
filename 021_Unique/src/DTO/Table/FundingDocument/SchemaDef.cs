/*
 * Holds the FundingDocument table name and its two column names as constants.
 */
namespace Unique.DTO.Table.FundingDocument
{

	public class SchemaDef
	{
		public const string TableOrViewName = "FundingDocument";
		public const string FdGUID = "GUID";
		public const string FdBillingAccountFundingGUID = "BillingAccountFundingGUID";

	}
}
