using System.Data.SqlTypes;

using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities;


namespace Unique.DTO.View.AcctTotalPaymentAdjustment
{
    /// <summary>
    /// Represents names of columns in database table.
    /// </summary>
    public class SchemaDef
    {
		/// <summary>
		/// This view has no GUID column, so BillingAccountGUID is the only identifier it exposes.
		/// </summary>
		public const string TableOrViewName = "AcctTotalPaymentAdjustment";
		public const string FdBillingAccountGUID = "BillingAccountGUID";
		/// <summary>
		/// The same column name appears in AcctBalanceAndPendingPayment.
		/// </summary>
		public const string FdTotalPendingPaymentAmount = "Total_Pending_Payment_Amount";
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
		
		public string FnBillingAccountGUID(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdBillingAccountGUID;
			if (includeTableName)
			{
				fieldName = $"{SchemaDef.TableOrViewName}.{fieldName}";
			}
			return fieldName;
		}
		public string FnTotalPendingPaymentAmount(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdTotalPendingPaymentAmount;
			if (includeTableName)
			{
				// Example: FnTotalPendingPaymentAmount(true) returns
				// "AcctTotalPaymentAdjustment.Total_Pending_Payment_Amount".
				fieldName = $"{SchemaDef.TableOrViewName}.{fieldName}";
			}
			return fieldName;
		}
    }
}
