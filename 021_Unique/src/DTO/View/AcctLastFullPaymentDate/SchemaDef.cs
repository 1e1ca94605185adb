using System.Data.SqlTypes;

using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities;


namespace Unique.DTO.View.AcctLastFullPaymentDate
{
    /// <summary>
    /// Represents names of columns in database table.
    /// </summary>
    public class SchemaDef
    {
		/// <summary>
		/// The view name is also the prefix used by every Fn helper below, so changing it changes
		/// all qualified names.
		/// </summary>
		public const string TableOrViewName = "AcctLastFullPaymentDate";
		public const string FdBillingAccountGUID = "BillingAccountGUID";
		public const string FdLastFullPaymentDate = "Last_Full_Payment_Date";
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
		public string FnLastFullPaymentDate(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdLastFullPaymentDate;
			if (includeTableName)
			{
				// Example: FnLastFullPaymentDate(true) returns
				// "AcctLastFullPaymentDate.Last_Full_Payment_Date". The default returns the bare
				// name.
				fieldName = $"{SchemaDef.TableOrViewName}.{fieldName}";
			}
			return fieldName;
		}
    }
}
