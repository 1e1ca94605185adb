/*
 * Holds the AcctPaymentsAndAdjustments view name and its three column names as constants, and
 * SchemaName returns each column either bare or qualified as view.column.
 */
using System.Data.SqlTypes;

using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities;


namespace Unique.DTO.View.AcctPaymentsAndAdjustments
{
    /// <summary>
    /// Represents names of columns in database table.
    /// </summary>
    public class SchemaDef
    {
		public const string TableOrViewName = "AcctPaymentsAndAdjustments";
		public const string FdBillingAccountGUID = "BillingAccountGUID";
		/// <summary>
		/// Received_Date is the real column spelling; the property is ReceivedDate.
		/// </summary>
		public const string FdReceivedDate = "Received_Date";
		public const string FdAmountReceived = "Amount_Received";
    }

    /// <summary>
    /// Contains methods that returns table or view name and name of columns in database table.
    /// </summary>
    public class SchemaName
    {
	    /// <summary>
	    /// Returns the same constant the DTO's table attributes use, with no schema or quoting.
	    /// </summary>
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
		/// <summary>
		/// FnReceivedDate(true) returns AcctPaymentsAndAdjustments.Received_Date; the default false
		/// returns Received_Date.
		/// </summary>
		public string FnReceivedDate(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdReceivedDate;
			if (includeTableName)
			{
				fieldName = $"{SchemaDef.TableOrViewName}.{fieldName}";
			}
			return fieldName;
		}
		/// <summary>
		/// Same pattern: passing true only prepends the view name and a dot.
		/// </summary>
		public string FnAmountReceived(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdAmountReceived;
			if (includeTableName)
			{
				fieldName = $"{SchemaDef.TableOrViewName}.{fieldName}";
			}
			return fieldName;
		}
    }
}
