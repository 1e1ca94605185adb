/*
 * Names the AccountsWithLastBillDate view and its three columns as constants, and wraps each
 * column in a SchemaName method that can qualify it with the view name for use in SQL.
 */
using System.Data.SqlTypes;

using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities;


namespace Unique.DTO.View.AccountsWithLastBillDate
{
    /// <summary>
    /// Represents names of columns in database table.
    /// </summary>
    public class SchemaDef
    {
		public const string TableOrViewName = "AccountsWithLastBillDate";
		public const string FdGUID = "GUID";
		public const string FdAccountType = "Account_Type";
		/// <summary>
		/// Keep the underscores: this string is the actual column name, while FnLastBillToDate
		/// leaves them out.
		/// </summary>
		public const string FdLastBillToDate = "Last_Bill_To_Date";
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
		
		/// <summary>
		/// Qualification joins the view name and the column with a dot and adds no brackets or
		/// quotes.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdGUID;
			if (includeTableName)
			{
				fieldName = $"{SchemaDef.TableOrViewName}.{fieldName}";
			}
			return fieldName;
		}
		public string FnAccountType(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdAccountType;
			if (includeTableName)
			{
				fieldName = $"{SchemaDef.TableOrViewName}.{fieldName}";
			}
			return fieldName;
		}
		/// <summary>
		/// FnLastBillToDate(true) returns AccountsWithLastBillDate.Last_Bill_To_Date; false returns
		/// Last_Bill_To_Date.
		/// </summary>
		public string FnLastBillToDate(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdLastBillToDate;
			if (includeTableName)
			{
				fieldName = $"{SchemaDef.TableOrViewName}.{fieldName}";
			}
			return fieldName;
		}
    }
}
