using System.Data.SqlTypes;

using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities;


namespace Unique.DTO.View.AcctLastBillProcessed
{
    /// <summary>
    /// Represents names of columns in database table.
    /// </summary>
    public class SchemaDef
    {
		/// <summary>
		/// Both columns are GUIDs, but neither is named GUID, so DTOBasic for this view does not
		/// implement GUIDField.
		/// </summary>
		public const string TableOrViewName = "AcctLastBillProcessed";
		public const string FdBilledHistoryGUID = "BilledHistoryGUID";
		public const string FdBillingAccountGUID = "BillingAccountGUID";
    }

    /// <summary>
    /// Contains methods that returns table or view name and name of columns in database table.
    /// </summary>
    public class SchemaName
    {
	    public string TableOrViewName()
	    {
		    return SchemaDef.TableOrViewName;
	    }
		
		public string FnBilledHistoryGUID(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdBilledHistoryGUID;
			if (includeTableName)
			{
				// Example: FnBilledHistoryGUID(true) returns
				// "AcctLastBillProcessed.BilledHistoryGUID". The same column exists in
				// AcctBalanceAndPendingPayment, so qualify it when both are joined.
				fieldName = $"{SchemaDef.TableOrViewName}.{fieldName}";
			}
			return fieldName;
		}
		public string FnBillingAccountGUID(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdBillingAccountGUID;
			if (includeTableName)
			{
				fieldName = $"{SchemaDef.TableOrViewName}.{fieldName}";
			}
			return fieldName;
		}
    }
}
