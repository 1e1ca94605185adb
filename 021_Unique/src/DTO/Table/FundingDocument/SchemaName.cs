/*
 * Returns the FundingDocument table and column names from instance methods, optionally
 * table-qualified; for example, FnGUID(true) gives "FundingDocument.GUID".
 */
namespace Unique.DTO.Table.FundingDocument
{
	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "FundingDocument";
		}


		public string FnGUID(bool includeTableName=false)
		{
			var value = "GUID";

			if (includeTableName)
			{
				value = "FundingDocument."+value;
			}
			return value;
		}


		public string FnBillingAccountFundingGUID(bool includeTableName=false)
		{
			var value = "BillingAccountFundingGUID";

			if (includeTableName)
			{
				value = "FundingDocument."+value;
			}
			return value;
		}

	}
}
