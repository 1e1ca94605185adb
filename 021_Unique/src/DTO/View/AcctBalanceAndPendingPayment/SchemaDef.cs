/*
 * Holds the AcctBalanceAndPendingPayment view name and its thirteen column names as constants,
 * which DTOBasic passes to its Column attributes. SchemaName exposes one method per column that
 * returns the name either bare or qualified as view.column. The two classes share no state besides
 * these constants, so the names in DTOBasic's mapping and the names in SQL built through
 * SchemaName always agree.
 */
using System.Data.SqlTypes;

using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities;


namespace Unique.DTO.View.AcctBalanceAndPendingPayment
{
    /// <summary>
    /// Represents names of columns in database table.
    /// </summary>
    public class SchemaDef
    {
		/// <summary>
		/// Changing this value renames the view for the DTO's TableName and TableOrView attributes
		/// and for every SchemaName result at once.
		/// </summary>
		public const string TableOrViewName = "AcctBalanceAndPendingPayment";
		/// <summary>
		/// Most column names here use underscores while the matching property and method names do
		/// not, e.g. Account_Number against AccountNumber.
		/// </summary>
		public const string FdAccountNumber = "Account_Number";
		public const string FdBillingAccountGUID = "BillingAccountGUID";
		public const string FdBilledHistoryGUID = "BilledHistoryGUID";
		public const string FdDueDate = "Due_Date";
		public const string FdStatementBalance = "Statement_Balance";
		public const string FdPreviousBalance = "Previous_Balance";
		/// <summary>
		/// Total_Pending_Payment_Amount is also the column name AcctTotalPaymentAdjustment uses, so
		/// a join of the two views needs the qualified form to tell them apart.
		/// </summary>
		public const string FdTotalPendingPaymentAmount = "Total_Pending_Payment_Amount";
		public const string FdTotalCharges = "Total_Charges";
		public const string FdTotalPayment = "Total_Payment";
		public const string FdTotalAdjustmentCharge = "Total_Adjustment_Charge";
		public const string FdLastBillSent = "Last_Bill_Sent";
		public const string FdAmountPastDue = "Amount_Past_Due";
		/// <summary>
		/// Because these are const, their values are compiled into each assembly that reads them,
		/// and consuming assemblies must be rebuilt after a change.
		/// </summary>
		public const string FdBalanceAfterPendingPayments = "Balance_After_Pending_Payments";
    }

    /// <summary>
    /// Contains methods that returns table or view name and name of columns in database table.
    /// </summary>
    public class SchemaName
    {
	    /// <summary>
	    /// Returns the bare view name with no schema or delimiters, ready to concatenate into SQL.
	    /// </summary>
	    public string TableOrViewName()
	    {
		    return SchemaDef.TableOrViewName;
	    }
		
		/// <summary>
		/// includeTableName defaults to false, so FnAccountNumber() returns Account_Number, while
		/// FnAccountNumber(true) returns AcctBalanceAndPendingPayment.Account_Number.
		/// </summary>
		public string FnAccountNumber(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdAccountNumber;
			if (includeTableName)
			{
				fieldName = $"{SchemaDef.TableOrViewName}.{fieldName}";
			}
			return fieldName;
		}
		/// <summary>
		/// The prefix is always SchemaDef.TableOrViewName, not an alias; a query that aliases the
		/// view cannot use the qualified form.
		/// </summary>
		public string FnBillingAccountGUID(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdBillingAccountGUID;
			if (includeTableName)
			{
				fieldName = $"{SchemaDef.TableOrViewName}.{fieldName}";
			}
			return fieldName;
		}
		public string FnBilledHistoryGUID(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdBilledHistoryGUID;
			if (includeTableName)
			{
				fieldName = $"{SchemaDef.TableOrViewName}.{fieldName}";
			}
			return fieldName;
		}
		/// <summary>
		/// FnDueDate(true) gives AcctBalanceAndPendingPayment.Due_Date, because the qualified form
		/// is only the view name, a dot and the column.
		/// </summary>
		public string FnDueDate(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdDueDate;
			if (includeTableName)
			{
				fieldName = $"{SchemaDef.TableOrViewName}.{fieldName}";
			}
			return fieldName;
		}
		public string FnStatementBalance(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdStatementBalance;
			if (includeTableName)
			{
				fieldName = $"{SchemaDef.TableOrViewName}.{fieldName}";
			}
			return fieldName;
		}
		public string FnPreviousBalance(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdPreviousBalance;
			if (includeTableName)
			{
				fieldName = $"{SchemaDef.TableOrViewName}.{fieldName}";
			}
			return fieldName;
		}
		/// <summary>
		/// This name is shared with another view's column, which is where passing true matters.
		/// </summary>
		public string FnTotalPendingPaymentAmount(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdTotalPendingPaymentAmount;
			if (includeTableName)
			{
				fieldName = $"{SchemaDef.TableOrViewName}.{fieldName}";
			}
			return fieldName;
		}
		public string FnTotalCharges(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdTotalCharges;
			if (includeTableName)
			{
				fieldName = $"{SchemaDef.TableOrViewName}.{fieldName}";
			}
			return fieldName;
		}
		public string FnTotalPayment(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdTotalPayment;
			if (includeTableName)
			{
				fieldName = $"{SchemaDef.TableOrViewName}.{fieldName}";
			}
			return fieldName;
		}
		public string FnTotalAdjustmentCharge(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdTotalAdjustmentCharge;
			if (includeTableName)
			{
				fieldName = $"{SchemaDef.TableOrViewName}.{fieldName}";
			}
			return fieldName;
		}
		public string FnLastBillSent(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdLastBillSent;
			if (includeTableName)
			{
				fieldName = $"{SchemaDef.TableOrViewName}.{fieldName}";
			}
			return fieldName;
		}
		public string FnAmountPastDue(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdAmountPastDue;
			if (includeTableName)
			{
				fieldName = $"{SchemaDef.TableOrViewName}.{fieldName}";
			}
			return fieldName;
		}
		/// <summary>
		/// Last of the per-column methods; a new column needs a SchemaDef constant and a method in
		/// this same form.
		/// </summary>
		public string FnBalanceAfterPendingPayments(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdBalanceAfterPendingPayments;
			if (includeTableName)
			{
				fieldName = $"{SchemaDef.TableOrViewName}.{fieldName}";
			}
			return fieldName;
		}
    }
}
